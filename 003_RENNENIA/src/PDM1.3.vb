' Builds a new data location for the program: it creates the folder tree under a given path, then
' seeds it from the current database found at NetworkDrive. MakeNewDataPath first creates the
' fixed folders and the folders of enabled optional features. It then copies help files, *.PSW
' files and configuration files into the new CONFIG folder, asking the user before copying
' part-number, document, custom-attribute, change-order, category and supplier data. Most files
' already at the destination are left alone, so a rerun fills gaps; help files and dblist.dat are
' copied on every run. When no supplier files are found in the current database, three sample
' supplier records are written instead.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO

Partial Module PDM1
    ''' <summary>
    ''' Seeds the folder at datapath from the database at NetworkDrive. Every folder constant and
    ''' file name is appended straight onto datapath with no separator added, so datapath must
    ''' already end with a backslash; otherwise the names run together into sibling folders.
    ''' </summary>
    Sub MakeNewDataPath(ByRef datapath As String)
        Dim kPath, plist, fn, fname As String
        Dim answer As MsgBoxResult
        Dim frec As Integer
        Dim pn, supplierpn, datadir As String
        ' With this in force, any failed directory creation, copy, delete or attribute change is
        ' skipped and the next statement runs. The caller gets no error back, and the routine
        ' always reaches the cursor reset at the end.
        On Error Resume Next
        ' The wait cursor is set and DoEvents is called so the cursor change is painted before the
        ' long run of blocking file work starts.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        ' In debug mode, shows the source database and the destination so the two can be checked
        ' before anything is created.
        If debugmode Then MsgBox("Source: " & NetworkDrive & ", dest: " & datapath)
        ' My.Computer.FileSystem.CreateDirectory also creates any missing parent folders. Each
        ' check below therefore only avoids a needless call, and the order of the folders does not
        ' matter.
        If Not Directory.Exists(datapath) Then
            My.Computer.FileSystem.CreateDirectory(datapath)
        End If
        If Not Directory.Exists(datapath & BOMPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & BOMPath)
        End If
        If Not Directory.Exists(datapath & "CONFIG\") Then
            My.Computer.FileSystem.CreateDirectory(datapath & "CONFIG\")
        End If
        If Not Directory.Exists(datapath & AssignPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & AssignPath)
        End If
        If Not Directory.Exists(datapath & CategoryPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & CategoryPath)
        End If
        If Not Directory.Exists(datapath & CompliancePath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & CompliancePath)
        End If
        If Not Directory.Exists(datapath & LoginPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & LoginPath)
        End If
        If Not Directory.Exists(datapath & LogPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & LogPath)
        End If
        If Not Directory.Exists(datapath & NotifPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & NotifPath)
        End If
        If Not Directory.Exists(datapath & ConfigCurrentPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & ConfigCurrentPath)
        End If
        If Not Directory.Exists(datapath & HelpPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & HelpPath)
        End If
        If Not Directory.Exists(datapath & ConfigHistoryPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & ConfigHistoryPath)
        End If
        If Not Directory.Exists(datapath & ECOPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & ECOPath)
        End If
        If Not Directory.Exists(datapath & ECOApprovalPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & ECOApprovalPath)
        End If
        If Not Directory.Exists(datapath & ECRPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & ECRPath)
        End If
        If Not Directory.Exists(datapath & TempPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & TempPath)
        End If
        If Not Directory.Exists(datapath & PartsPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & PartsPath)
        End If
        If Not Directory.Exists(datapath & PNCustAttribPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & PNCustAttribPath)
        End If
        If Not Directory.Exists(datapath & PNDatasheetPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & PNDatasheetPath)
        End If
        If Not Directory.Exists(datapath & PNSupplyPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & PNSupplyPath)
        End If
        If Not Directory.Exists(datapath & PNSupplyDocPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & PNSupplyDocPath)
        End If
        If Not Directory.Exists(datapath & WatchPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & WatchPath)
        End If
        If Not Directory.Exists(datapath & SupplyPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & SupplyPath)
        End If
        If Not Directory.Exists(datapath & SupplyDocPath) Then
            My.Computer.FileSystem.CreateDirectory(datapath & SupplyDocPath)
        End If
        ' The folders below are created only when the matching feature flag is set. A path made
        ' while a feature was off will lack those folders until this routine runs again with the
        ' flag on.
        If SALES_ENTRY Then
            If Not Directory.Exists(datapath & OrderPath) Then
                My.Computer.FileSystem.CreateDirectory(datapath & OrderPath)
            End If
            If Not Directory.Exists(datapath & OrderHistoryPath) Then
                My.Computer.FileSystem.CreateDirectory(datapath & OrderHistoryPath)
            End If
        End If
        If RMA_ACCESS Then
            If Not Directory.Exists(datapath & TrackPath) Then
                My.Computer.FileSystem.CreateDirectory(datapath & TrackPath)
            End If
            If Not Directory.Exists(datapath & FailAnalPath) Then
                My.Computer.FileSystem.CreateDirectory(datapath & FailAnalPath)
            End If
            If Not Directory.Exists(datapath & UpgradePath) Then
                My.Computer.FileSystem.CreateDirectory(datapath & UpgradePath)
            End If
        End If
        If WORK_MGR Then
            If Not Directory.Exists(datapath & SchedulePath) Then
                My.Computer.FileSystem.CreateDirectory(datapath & SchedulePath)
            End If
            If Not Directory.Exists(datapath & ScheduleHistoryPath) Then
                My.Computer.FileSystem.CreateDirectory(datapath & ScheduleHistoryPath)
            End If
        End If
        If SHIP_LOG Then
            If Not Directory.Exists(datapath & ShiplogPath) Then
                My.Computer.FileSystem.CreateDirectory(datapath & ShiplogPath)
            End If
        End If
        If PRODCONFIG_VIEW Then
            If Not Directory.Exists(datapath & ProdConfigPath) Then
                My.Computer.FileSystem.CreateDirectory(datapath & ProdConfigPath)
            End If
        End If
        ' Help files are copied with FileCopy and no existence check, so each run replaces the
        ' help files at the destination with the local ones.
        For Each kPath In My.Computer.FileSystem.GetFiles(LocalDataPath, FileIO.SearchOption.SearchTopLevelOnly, "help\*.*")
            FileCopy(kPath, datapath & HelpPath & getfilefrompath(kPath))
        Next kPath

        ' Only *.PSW files missing at the destination are copied, so existing ones are kept. The
        ' path is uppercased before the name is taken, so the copy is stored under an uppercase
        ' name, for example abc.psw becomes ABC.PSW.
        For Each plist In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\", FileIO.SearchOption.SearchTopLevelOnly, "*.PSW")
            plist = VB.UCase(plist)
            fname = getfilefrompath(plist)
            If Not File.Exists(datapath & "CONFIG\" & fname) Then
                FileCopy(plist, datapath & "CONFIG\" & fname)
                ' SetAttr replaces the file's attributes with Hidden alone, so the copy ends up
                ' hidden whatever attributes the source had.
                SetAttr(datapath & "CONFIG\" & fname, VB.FileAttribute.Hidden)
            End If
        Next plist

        'PN.CFG
        If File.Exists(NetworkDrive & "CONFIG\PN.CFG") And Not File.Exists(datapath & "CONFIG\PN.CFG") Then
            ' The prompt appears only when the current database has the file and the new path does
            ' not. On a path that already has PN.CFG, the user is not asked again.
            answer = MsgBox("Copy Part Number configuration from current database?", MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.Yes Then
                FileCopy(NetworkDrive & "CONFIG\PN.CFG", datapath & "CONFIG\PN.CFG")
            End If
        End If
        'DOCS.CFG
        If File.Exists(NetworkDrive & "CONFIG\DOCS.CFG") And Not File.Exists(datapath & "CONFIG\DOCS.CFG") Then
            answer = MsgBox("Copy Documents configuration from current database?", MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.Yes Then
                FileCopy(NetworkDrive & "CONFIG\DOCS.CFG", datapath & "CONFIG\DOCS.CFG")
                ' After DOCS.CFG is copied, its lines are loaded into the hidden list on frmNull
                ' and scanned, so every document folder the configuration names also exists under
                ' the new path.
                LoadfiletoList(datapath & "CONFIG\DOCS.CFG", frmNull.lstFile)
                For frec = 0 To frmNull.lstFile.Items.Count - 1
                    pn = frmNull.lstFile.Items(frec).ToString
                    ' Takes the text after "primary path=" or "secondary path=". Any other line
                    ' yields an empty name and is skipped. If a line holds both keys, only the
                    ' primary one is used.
                    If InStr(pn, "primary path=") > 0 Then
                        supplierpn = "primary path="
                        pn = GetRightOf(pn, supplierpn)
                    ElseIf InStr(pn, "secondary path=") > 0 Then
                        supplierpn = "secondary path="
                        pn = GetRightOf(pn, supplierpn)
                    Else
                        pn = ""
                    End If
                    ' A bare "\" means no folder, and one trailing backslash is removed. For
                    ' example "primary path=DOCS\DRAWINGS\" gives DOCS\DRAWINGS, and datapath &
                    ' "DOCS\DRAWINGS" is created, parents included.
                    If pn = "\" Then pn = ""
                    If pn <> "" Then If Right(pn, 1) = "\" Then pn = Left(pn, Len(pn) - 1)
                    If pn <> "" Then
                        If Not Directory.Exists(datapath & pn) Then
                            System.IO.Directory.CreateDirectory(datapath & pn)
                        End If
                    End If
                Next frec
            End If
        End If
        ' ASS.CFG is copied without asking. If it is still missing afterwards, because the source
        ' lacked it or the copy failed, the block below writes a five-line default instead.
        If File.Exists(NetworkDrive & "CONFIG\ASS.CFG") And Not File.Exists(datapath & "CONFIG\ASS.CFG") Then
            FileCopy(NetworkDrive & "CONFIG\ASS.CFG", datapath & "CONFIG\ASS.CFG")
        End If
        If Not File.Exists(datapath & "CONFIG\ASS.CFG") Then
            ' The first write passes False and the four that follow pass True, the same pattern
            ' used for each supplier record file further down.
            WriteFileLine(datapath & "CONFIG\ASS.CFG", "NOASSALLEDIT", False)
            WriteFileLine(datapath & "CONFIG\ASS.CFG", "AUTOASSIGN=TRUE", True)
            WriteFileLine(datapath & "CONFIG\ASS.CFG", "EXPORTSEPREV=FALSE", True)
            WriteFileLine(datapath & "CONFIG\ASS.CFG", "SHOWTREESTATCOLOR=TRUE", True)
            WriteFileLine(datapath & "CONFIG\ASS.CFG", "DEFAULTSTATUS=OK", True)
        End If
        'CUSTPNATT.CFG
        If File.Exists(NetworkDrive & "CONFIG\CUSTPNATT.CFG") And Not File.Exists(datapath & "CONFIG\CUSTPNATT.CFG") Then
            answer = MsgBox("Copy Part Number custom attributes from current database?", MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.Yes Then
                FileCopy(NetworkDrive & "CONFIG\CUSTPNATT.CFG", datapath & "CONFIG\CUSTPNATT.CFG")
            End If
        End If
        If File.Exists(NetworkDrive & "CONFIG\ECOS.CFG") And Not File.Exists(datapath & "CONFIG\ECOS.CFG") Then
            answer = MsgBox("Copy " & CmpnyECOname & " signoff groups from current database?", MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.Yes Then
                FileCopy(NetworkDrive & "CONFIG\ECOS.CFG", datapath & "CONFIG\ECOS.CFG")
            End If
        End If
        If File.Exists(NetworkDrive & "CONFIG\ECOS1.CFG") And Not File.Exists(datapath & "CONFIG\ECOS1.CFG") Then
            answer = MsgBox("Copy " & CmpnyECOname & " 'prioirty classes' and 'effects of changes' from current database?", MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.Yes Then
                FileCopy(NetworkDrive & "CONFIG\ECOS1.CFG", datapath & "CONFIG\ECOS1.CFG")
            End If
        End If
        ' ORG, REG, SRCCD, STAT2, EMAIL2 and BOM configuration files are copied without a prompt,
        ' and only when the new path does not already have them.
        If File.Exists(NetworkDrive & "CONFIG\ORG.CFG") And Not File.Exists(datapath & "CONFIG\ORG.CFG") Then
            FileCopy(NetworkDrive & "CONFIG\ORG.CFG", datapath & "CONFIG\ORG.CFG")
        End If
        If File.Exists(NetworkDrive & "CONFIG\REG.CFG") And Not File.Exists(datapath & "CONFIG\REG.CFG") Then
            FileCopy(NetworkDrive & "CONFIG\REG.CFG", datapath & "CONFIG\REG.CFG")
        End If
        If File.Exists(NetworkDrive & "CONFIG\SRCCD.CFG") And Not File.Exists(datapath & "CONFIG\SRCCD.CFG") Then
            FileCopy(NetworkDrive & "CONFIG\SRCCD.CFG", datapath & "CONFIG\SRCCD.CFG")
        End If
        If File.Exists(NetworkDrive & "CONFIG\STAT2.CFG") And Not File.Exists(datapath & "CONFIG\STAT2.CFG") Then
            FileCopy(NetworkDrive & "CONFIG\STAT2.CFG", datapath & "CONFIG\STAT2.CFG")
        End If
        If File.Exists(NetworkDrive & "CONFIG\EMAIL2.CFG") And Not File.Exists(datapath & "CONFIG\EMAIL2.CFG") Then
            FileCopy(NetworkDrive & "CONFIG\EMAIL2.CFG", datapath & "CONFIG\EMAIL2.CFG")
        End If
        If File.Exists(NetworkDrive & "CONFIG\BOM.CFG") And Not File.Exists(datapath & "CONFIG\BOM.CFG") Then
            FileCopy(NetworkDrive & "CONFIG\BOM.CFG", datapath & "CONFIG\BOM.CFG")
        End If
        ' Runs after the CONFIG copies above, so the CONFIG folder is already populated when it is
        ' called.
        MakeNewFilecvt1File(datapath)
        If File.Exists(NetworkDrive & "CONFIG\CAT.CFG") And Not File.Exists(datapath & "CONFIG\CAT.CFG") Then
            answer = MsgBox("Copy Product Categories from current database?", MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.Yes Then
                FileCopy(NetworkDrive & "CONFIG\CAT.CFG", datapath & "CONFIG\CAT.CFG")
                ' Before the network category lists are copied, every *.TXT file in the new
                ' category folder is deleted, so the copied CAT.CFG is matched by the current
                ' database's category lists and not by leftovers.
                For Each fn In My.Computer.FileSystem.GetFiles(datapath & CategoryPath, FileIO.SearchOption.SearchTopLevelOnly, "*.TXT")
                    Kill(fn)
                Next fn
                For Each fn In My.Computer.FileSystem.GetFiles(NetworkDrive & CategoryPath, FileIO.SearchOption.SearchTopLevelOnly, "*.TXT")
                    fname = getfilefrompath(fn)
                    ' The folder was just emptied, so this check only keeps a file whose deletion
                    ' failed and was skipped under On Error Resume Next.
                    If Not File.Exists(datapath & CategoryPath & fname) Then
                        FileCopy(fn, datapath & CategoryPath & fname)
                    End If
                Next fn
            End If
        End If
        ' Unlike the other configuration files, dblist.dat has no existence check on the
        ' destination. FileCopy overwrites it with the current database's copy on every run.
        If File.Exists(NetworkDrive & "CONFIG\dblist.dat") Then
            FileCopy(NetworkDrive & "CONFIG\dblist.dat", datapath & "CONFIG\dblist.dat")
        End If
        'SUPPLIERS (manufacturers and distributors)
        datadir = NetworkDrive & "Suppliers\*.DAT"
        ' The supplier branch depends on whether fdir returns anything for Suppliers\*.DAT in the
        ' current database. If it does, the user may copy the .DAT files that are missing at the
        ' new path. If it returns an empty string, the sample records below are written whether or
        ' not the new path already has supplier files.
        If fdir(datadir) <> "" Then
            answer = MsgBox("Copy Supplier data from current database?", MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.Yes Then
                ' The supplier files are listed from the SupplyPath folder, while the test above
                ' and the sample records below use the literal Suppliers folder name.
                For Each plist In My.Computer.FileSystem.GetFiles(NetworkDrive & SupplyPath, FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
                    fname = getfilefrompath(plist)
                    If Not File.Exists(datapath & SupplyPath & fname) Then
                        FileCopy(plist, datapath & SupplyPath & fname)
                    End If
                Next plist
            End If
        Else
            'if empty write new default files
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Type=Distributor", False)
            ' Each sample record is a key=value text file with the same field set: type, name, two
            ' address lines, city, state, country, postcode, website, two contact blocks of
            ' salutation, names, title, email and three phone numbers, then notes. Empty values
            ' are still written, so every key is present in the file.
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Name=Generic Distributors", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Add1=123 Anylane Ln.", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Add2=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "City=Anyburg", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "State=MN", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Country=USA", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "PostCode=00000", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Website=www.gendists.com", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Sal1=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "FirstName1=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "LastName1=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Title1=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Email1=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "WorkPhone1=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "CellPhone1=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "FAX1=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Sal2=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "FirstName2=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "LastName2=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Title2=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Email2=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "WorkPhone2=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "CellPhone2=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "FAX2=", True)
            WriteFileLine(datapath & "Suppliers\0001.DAT", "Notes=", True)
            'manufacturer
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Type=Manufacturer", False)
            ' Second sample record, with the same keys in the same order as 0001.DAT and Type set
            ' to Manufacturer, so code that reads suppliers sees one of each supplier type.
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Name=Acme Manufacturing", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Add1=124 Anystreet St.", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Add2=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "City=Anycity", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "State=MA", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Country=USA", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "PostCode=00000", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Website=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Sal1=Ms.", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "FirstName1=Sandy", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "LastName1=Anyone", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Title1=Support Engineer", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Email1=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "WorkPhone1=888-555-1212", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "CellPhone1=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "FAX1=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Sal2=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "FirstName2=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "LastName2=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Title2=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Email2=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "WorkPhone2=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "CellPhone2=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "FAX2=", True)
            WriteFileLine(datapath & "Suppliers\0002.DAT", "Notes=", True)
            'manufacturer rep
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Type=Mfg Rep.", False)
            ' Third sample record, with the same layout and Type set to Mfg Rep., completing the
            ' three sample supplier types written when the current database has no supplier files.
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Name=Generic Mfg. Rep", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Add1=123 Anyroad Rd.", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Add2=", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "City=Anytown", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "State=MA", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Country=USA", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "PostCode=00000", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Website=", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Sal1=Mr.", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "FirstName1=John", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "LastName1=Anyone", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Title1=Sales Rep.", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Email1=JAnyone@GenericMfgRep.com", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "WorkPhone1=888-555-1212", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "CellPhone1=", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "FAX1=", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Sal2=", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "FirstName2=", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "LastName2=", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Title2=", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Email2=", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "WorkPhone2=", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "CellPhone2=", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "FAX2=", True)
            WriteFileLine(datapath & "Suppliers\0003.DAT", "Notes=", True)
        End If

        ' Reached even after failed steps because of On Error Resume Next, so the wait cursor set
        ' at the start is always reset.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
End Module
