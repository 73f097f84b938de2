Option Strict Off
Option Explicit On
Partial Module PDM1
	
	

	'GENERAL CONSTANTS
	'*****************************************************************************************************
	' String containing Electronic Engineering Supplier ID's and part numbers with middle 6 digits
	'#### are single digits 0-9 or any A-Z
	Public Const middlepnform As String = "####" 'form for suppliers and electronics
	
	'*****************************************************************************************************
	' Administration access based on Level 4 for the RENNENIA TRUSTEE and administrators


    ''' <summary>
    ''' Each sign-off flag is a single distinct bit (2 ^ 8 = 256, 2 ^ 9 = 512, 2 ^ 10 = 1024, 2 ^ 11
    ''' = 2048, 2 ^ 12 = 4096), none equal to ADMINISTER = 16; keep any new flag a distinct power of
    ''' two.
    ''' </summary>
    'GLOBAL VARIABLES
    '*****************************************************************************************************
    ' Used for Function SystemParameter to locate documents
    ' If NetX is utilized a format similar to this is used:
    ' Z:\CN\
    ' Leave space at the end if Drive Manager is not used with
    ' the format of name_CN\>
    ' ;.;<Z:> = Spaces forced! May use TAB (chr(9)) as a delimiter for VB 5
    ' IF this is used here, ensure it is constant for Access 97 and other
    ' programs !!puts a delimiter between parameters!!
    '*****************************************************************************************************
    ' Used for Function SystemParameter to locate Suppliers and others
    Public Const SupplyPath As String = "Suppliers\"    '\ is a must
    '*****************************************************************************************************
    
    Public HelpID As String
	
	''' <summary>
	''' These integers are read only by saveini in this module and are assigned nowhere here. Each
	''' size or position field is stored under its name with "Form" inserted (PDMHeight becomes
	''' "PDMFormHeight"), while column fields keep their own name (DOCcol0 stays "DOCcol0").
	''' </summary>
	Public PDMHeight As Integer
	Public PDMWidth As Integer
	Public PDMTop As Integer
	Public PDMLeft As Integer
	Public InUseTop As Integer 'in use header
	Public InUseLeft As Integer 'in use header
	Public DOCHeight As Integer
	Public DOCWidth As Integer
	Public DOCTop As Integer
	Public DOCLeft As Integer
	Public DOCCenter As Integer
	Public DOCPNCenter As Integer
	Public DOCcol0 As Integer
	Public DOCcol1 As Integer
	Public DOCcol2 As Integer
	Public DOCcol3 As Integer
	
	Public DOCPcol0 As Integer
	Public DOCXcol0 As Integer
	Public PartPcol0 As Integer
	Public PartXcol0 As Integer
	Public BOMHeight As Integer
	Public BOMWidth As Integer
	Public BOMTop As Integer
	Public BOMLeft As Integer
	Public BOMCenter As Integer
	Public BOMcol0 As Integer
	Public BOMcol1 As Integer
	Public BOMcol2 As Integer
	Public BOMcol3 As Integer
	
	
	Public BOMPcol0 As Integer
	Public BOMXcol0 As Integer
	Public ECRcol0 As Integer
	Public ECRcol1 As Integer
	Public ECRcol2 As Integer
	Public WHRcol0 As Integer
	Public PFXcol0 As Integer
	Public PDMNcol0 As Integer
	Public PDMNcol1 As Integer
	Public PDMNcol2 As Integer
	Public PDMNcol3 As Integer
	Public PDMNcol4 As Integer
	Public PARTHeight As Integer
	Public PARTWidth As Integer
	Public PARTTop As Integer
	Public PARTLeft As Integer
	Public PARTFrame As Integer
	Public WRKHeight As Integer
	Public WRKWidth As Integer
	Public WRKTop As Integer
	Public WRKLeft As Integer
	Public MyECOHeight As Integer
	Public MyECOWidth As Integer
	Public MyECOTop As Integer
	Public MyECOLeft As Integer
	Public ECRHeight As Integer
	Public ECRWidth As Integer
	Public ECRTop As Integer
	Public ECRLeft As Integer
	Public ECOrespHeight As Integer
	Public ECOrespWidth As Integer
	Public ECOrespTop As Integer
	Public ECOrespLeft As Integer
	

    ''' <summary>
    ''' Makes one RegSetValue call per layout field, all under the same key. Str puts a leading
    ''' space before a non-negative number and Trim removes it, so 480 gives " 480" and is stored as
    ''' "480", while -15 is stored as "-15".
    ''' </summary>
    Public Sub saveini()

        ' If a write fails, that value is skipped and the remaining writes still run, so a partial
        ' save gives the caller no signal.
        On Error Resume Next

        ' The key path is written out in every call, so moving the settings means changing each of
        ' these lines alike.
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMFormHeight", Trim(Str(PDMHeight)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMFormWidth", Trim(Str(PDMWidth)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMFormTop", Trim(Str(PDMTop)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMFormLeft", Trim(Str(PDMLeft)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "InUseFormTop", Trim(Str(InUseTop)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "InUseFormLeft", Trim(Str(InUseLeft)))


        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCFormHeight", Trim(Str(DOCHeight)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCFormWidth", Trim(Str(DOCWidth)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCFormTop", Trim(Str(DOCTop)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCFormLeft", Trim(Str(DOCLeft)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCFormCenter", Trim(Str(DOCCenter)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCFormPNCenter", Trim(Str(DOCPNCenter)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCcol0", Trim(Str(DOCcol0)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCcol1", Trim(Str(DOCcol1)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCcol2", Trim(Str(DOCcol2)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCcol3", Trim(Str(DOCcol3)))

        ' Unlike the other DOC fields, these four names carry no "Form", so the registry value
        ' name is exactly the field name.
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCPcol0", Trim(Str(DOCPcol0)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCXcol0", Trim(Str(DOCXcol0)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PartPcol0", Trim(Str(PartPcol0)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PartXcol0", Trim(Str(PartXcol0)))

        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMFormHeight", Trim(Str(BOMHeight)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMFormWidth", Trim(Str(BOMWidth)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMFormTop", Trim(Str(BOMTop)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMFormLeft", Trim(Str(BOMLeft)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMFormCenter", Trim(Str(BOMCenter)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMcol0", Trim(Str(BOMcol0)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMcol1", Trim(Str(BOMcol1)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMcol2", Trim(Str(BOMcol2)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMcol3", Trim(Str(BOMcol3)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMPcol0", Trim(Str(BOMPcol0)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMXcol0", Trim(Str(BOMXcol0)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRcol0", Trim(Str(ECRcol0)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRcol1", Trim(Str(ECRcol1)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRcol2", Trim(Str(ECRcol2)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "WHRcol0", Trim(Str(WHRcol0)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PFXcol0", Trim(Str(PFXcol0)))

        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PARTFormHeight", Trim(Str(PARTHeight)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PARTFormWidth", Trim(Str(PARTWidth)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PARTFormTop", Trim(Str(PARTTop)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PARTFormLeft", Trim(Str(PARTLeft)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PARTFormFrame", Trim(Str(PARTFrame)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "WRKFormHeight", Trim(Str(WRKHeight)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "WRKFormWidth", Trim(Str(WRKWidth)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "WRKFormTop", Trim(Str(WRKTop)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "WRKFormLeft", Trim(Str(WRKLeft)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "MyECOFormHeight", Trim(Str(MyECOHeight)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "MyECOFormWidth", Trim(Str(MyECOWidth)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "MyECOFormTop", Trim(Str(MyECOTop)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "MyECOFormLeft", Trim(Str(MyECOLeft)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRFormHeight", Trim(Str(ECRHeight)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRFormWidth", Trim(Str(ECRWidth)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRFormTop", Trim(Str(ECRTop)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRFormLeft", Trim(Str(ECRLeft)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECOrespFormHeight", Trim(Str(ECOrespHeight)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECOrespFormWidth", Trim(Str(ECOrespWidth)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECOrespFormTop", Trim(Str(ECOrespTop)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECOrespFormLeft", Trim(Str(ECOrespLeft)))

        ' These are the last values written, so a failure here leaves every earlier value already
        ' saved.
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMNcol0", Trim(Str(PDMNcol0)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMNcol1", Trim(Str(PDMNcol1)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMNcol2", Trim(Str(PDMNcol2)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMNcol3", Trim(Str(PDMNcol3)))
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMNcol4", Trim(Str(PDMNcol4)))

    End Sub

    '*************************************************************************************

    Sub LoadSuppliers(ByRef inlist As System.Windows.Forms.ListBox, ByRef sortbyID As Boolean)
        'Attempts to filesearch each supplier number
        'returns the supplier number and the company name to list or combo boxes

        Dim z As Integer
        ' name holds the upper-cased full path, fname the file name and tname the base name, which
        ' becomes the supplier ID.
        Dim name As String
        Dim tname As String
        Dim fname As String

        ' A failing step, such as a bad file read, is skipped instead of raised, so the caller
        ' gets whatever entries were added.
        On Error Resume Next

        ' Shows the wait cursor for the length of the folder scan; it is reset before the routine
        ' returns.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Clearing first means each call rebuilds the list from the folder and never appends to an
        ' earlier load.
        inlist.Items.Clear()

        ' Only files matching *.DAT directly in NetworkDrive & SupplyPath are scanned; subfolders
        ' are ignored.
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & SupplyPath, FileIO.SearchOption.SearchTopLevelOnly, New String() {"*.DAT"})

            ' Upper-casing the path means the tname used to rebuild the path below is upper-case,
            ' which a case-insensitive file system still resolves.
            name = UCase(foundFile)

            ' A path ending in "\SUPPLIERS\0123.DAT" gives fname "0123.DAT" and then tname "0123".
            fname = getfilefrompath(name)
            tname = GetFileWithoutExtension(fname)

            ' With Like, each # matches one digit, so only a four-digit base name passes: "0123"
            ' is kept, while "012A" and "01234" are skipped.
            If tname Like middlepnform Then 'find all supplier numbers that are in the Suppliers directory
                ' Each entry joins the ID and the file's "Name=" value with TB, with the ID first
                ' when sortbyID is True.
                If (sortbyID = True) Then
                    inlist.Items.Add(tname & TB & LoadFileStrParam("Name=", NetworkDrive & SupplyPath & tname & ".DAT"))
                Else
                    ' With sortbyID False the name comes first, so any ordering the list box
                    ' applies as items are added follows the name.
                    inlist.Items.Add(LoadFileStrParam("Name=", NetworkDrive & SupplyPath & tname & ".DAT") & TB & tname)
                End If 'sortbyID
            End If 'LIKE

        Next

        ' Rewrites each entry as GetLineArg argument 2 joined by TB to argument 1, which puts a
        ' name-first entry back into ID-first text. After this pass, entries in both branches read
        ' ID then name; only the order they were added in differs.
        If (sortbyID = False) Then 'lists are NOT sorted so sort it
            For z = 0 To inlist.Items.Count - 1
                Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemString(inlist, z, GetLineArg(inlist.Items.Item(z).ToString, 2) & TB & GetLineArg(inlist.Items.Item(z).ToString, 1))
            Next z
        End If 'sortbyID

        ' Restores the normal cursor; with errors suppressed, this line is still reached after a
        ' failed step.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

    End Sub

    ''' <summary>
    ''' Loads the whole supplier file into frmNull.lstFile, then looks up the tinfo parameter in
    ''' that list with LoadStrParam. inid must be the bare ID without folder or extension, since
    ''' both are added here.
    ''' </summary>
    Public Function GetSupplierInfo(ByRef inid As String, ByRef tinfo As String) As String

        On Error Resume Next

        ' lstFile is shared scratch space, so after the call it holds this supplier's file in
        ' place of anything loaded into it before.
        LoadfiletoList(NetworkDrive & SupplyPath & inid & ".DAT", My.Forms.frmNull.lstFile)
        GetSupplierInfo = LoadStrParam(tinfo, My.Forms.frmNull.lstFile)

        Exit Function

    End Function

    ''' <summary>
    ''' Reloads OPEN.ECO from the ECO folder under NetworkDrive into frmNull.lstOpenECOs and redraws
    ''' it, so code reading that list sees the current file.
    ''' </summary>
    Public Sub UpdateOpenECOList()

        On Error Resume Next

        LoadfiletoList(NetworkDrive & "ECO\OPEN.ECO", My.Forms.frmNull.lstOpenECOs)
        My.Forms.frmNull.lstOpenECOs.Refresh()

    End Sub
    Function MakeURL(ByRef URLin As String) As String

        On Error Resume Next

        Dim charpos As Integer
        Dim ch As String

        MakeURL = ""
        For charpos = 1 To Len(URLin)
            ch = Mid(URLin, charpos, 1)
            If ch = "\" Then ch = "/"
            MakeURL = MakeURL & ch
        Next charpos

        MakeURL = (QT & "file:///" & MakeURL & QT)

    End Function

    Sub LaunchAdminHelp()

        On Error Resume Next

        Dim helpexec As String

        ' FindExec is given the help page itself, and an empty result ends the routine with
        ' nothing launched.
        helpexec = FindExec(LocalDataPath & "help\nvpdmhlp.htm")
        If helpexec = "" Then Exit Sub

        ' An empty HelpID opens the page at its top; otherwise "#" & HelpID sends the browser to
        ' that anchor.
        If HelpID = "" Then 'no help given, start at the top
            Shell(helpexec & " " & MakeURL(LocalDataPath & "help\nvpdmhlp.htm"), AppWinStyle.NormalFocus)
        Else
            Shell(helpexec & " " & MakeURL(LocalDataPath & "help\nvpdmhlp.htm#" & HelpID), AppWinStyle.NormalFocus)
        End If

        ' DoEvents lets this application handle pending window messages right after the program is
        ' started.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Works like LaunchAdminHelp but opens the user help page.
    ''' </summary>
    Sub LaunchUserHelp()

        On Error Resume Next

        Dim helpexec As String

        helpexec = FindExec(LocalDataPath & "help\nvpdmhlpusr.htm")
        If helpexec = "" Then Exit Sub

        ' "#" & HelpID is always added, so an empty HelpID leaves the URL ending in a bare "#".
        Shell(helpexec & " " & MakeURL(LocalDataPath & "help\nvpdmhlpusr.htm#" & HelpID), AppWinStyle.NormalFocus)
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' The executable comes from infile's own association, and infile must be a full path because
    ''' MakeURL only swaps slashes and adds the prefix.
    ''' </summary>
    Sub LaunchHTM(ByRef infile As String)

        On Error Resume Next

        Dim helpexec As String

        helpexec = FindExec(infile)
        If helpexec = "" Then Exit Sub

        ' As in LaunchUserHelp, the anchor is added even when HelpID is empty.
        Shell(helpexec & " " & MakeURL(infile & "#" & HelpID), AppWinStyle.NormalFocus)
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' The executable is found from the admin help page, not from infile.
    ''' </summary>
    Sub LaunchWebsite(ByRef infile As String)

        On Error Resume Next

        Dim helpexec As String

        helpexec = FindExec(LocalDataPath & "help\nvpdmhlp.htm")
        If helpexec = "" Then Exit Sub

        ' infile is passed as given, without MakeURL, so the caller supplies a finished address
        ' and any quoting it needs.
        Shell(helpexec & " " & infile, AppWinStyle.NormalFocus)
        System.Windows.Forms.Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Returns True as soon as one check passes: ENG_MGR or ADMINISTER first, then any of the four
    ''' ECO sign-off flags. If IsUserAllowed throws, the result is False.
    ''' </summary>
    Public Function SignoffMember() As Boolean

        ' tests to see if THIS users is a member

        SignoffMember = False

        Try
            If IsUserAllowed(ENG_MGR) OrElse IsUserAllowed(ADMINISTER) Then
                SignoffMember = True
                Exit Function
            End If

            'use prototype ECO to test for membership
            If IsUserAllowed(ECO1_SIGNOFF) OrElse IsUserAllowed(ECO2_SIGNOFF) OrElse IsUserAllowed(ECO3_SIGNOFF) OrElse IsUserAllowed(ECO4_SIGNOFF) Then
                ' Holding any single one of the four sign-off flags is enough to count as a
                ' member.
                SignoffMember = True
                Exit Function
            End If
        Catch
            ' Sets False again inside the handler, so an exception raised partway through the
            ' checks cannot leave True behind.
            SignoffMember = False
        End Try

        Exit Function

    End Function

End Module
