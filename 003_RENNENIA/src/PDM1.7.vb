Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.IO

Partial Module PDM1
    Public Sub GlobalAssign()
        Dim newlocdrive As String
        Dim i, j, k As Integer
        Dim LTPformat As System.Globalization.DateTimeFormatInfo = Globalization.CultureInfo.CurrentCulture.DateTimeFormat

        ' Error handling here is resume-next for the whole routine: any statement that raises an
        ' error, whether a registry read, file copy, folder creation or config parse, is skipped
        ' and execution moves on, so later steps must tolerate globals left at their defaults.
        On Error Resume Next

        ' Command() returns the command-line argument text. It must equal InitCode exactly;
        ' otherwise the user is told and End terminates the process at once, before any global is
        ' set.
        If Command() <> InitCode Then
            MsgBox("Wrong PDM file serial number.  Ending program.")
            End
        End If

        ' Only the major OS version is kept. Below 6 the process is treated as elevated without
        ' checking. From 6 up, elevation means the current Windows identity is in the built-in
        ' Administrators role.
        systype = Environment.OSVersion.Version.Major
        If systype < 6 Then
            isElevated = True
        Else
            Dim principal As System.Security.Principal.WindowsPrincipal = _
                     New System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent)
            isElevated = principal.IsInRole( _
                     System.Security.Principal.WindowsBuiltInRole.Administrator)
        End If


        VersionText = "V" & GetRightOf(Application.ProductVersion, ".")
        LocalAppPath = UCase(My.Application.Info.DirectoryPath)
        ' On older systems data lives beside the executable. Otherwise it goes in a "PDMLynx"
        ' folder under the machine-wide CommonApplicationData folder, upper-cased like the
        ' application path.
        If systype < 6 Then
            LocalDataPath = LocalAppPath
        Else
            LocalDataPath = UCase(CStr(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)) & "\PDMLynx")
            ' The data folder is created only once, and only by an elevated process. Each created
            ' folder is given user modify rights if it lacks them, so non-admin users can later
            ' write there. Help and sample database folders are copied from the install folder
            ' when they exist. A non-elevated process that finds the folder missing calls
            ' restartprocess instead.
            If Not System.IO.Directory.Exists(LocalDataPath) Then
                If isElevated Then
                    System.IO.Directory.CreateDirectory(LocalDataPath)
                    If Not FolderHasUserModifyRights(LocalDataPath) Then
                        SetFolderPermissiontoUsersModify(LocalDataPath)
                    End If
                    System.IO.Directory.CreateDirectory(LocalDataPath & "\help")
                    If Not FolderHasUserModifyRights(LocalDataPath & "\help") Then
                        SetFolderPermissiontoUsersModify(LocalDataPath & "\help")
                    End If
                    If System.IO.Directory.Exists(LocalAppPath & "\help") Then CopyDir(LocalAppPath & "\help", LocalDataPath & "\help")
                    System.IO.Directory.CreateDirectory(LocalDataPath & "\SampleDB")
                    If Not FolderHasUserModifyRights(LocalDataPath & "\SampleDB") Then
                        SetFolderPermissiontoUsersModify(LocalDataPath & "\SampleDB")
                    End If
                    If System.IO.Directory.Exists(LocalAppPath & "\SampleDB") Then CopyDir(LocalAppPath & "\SampleDB", LocalDataPath & "\SampleDB")
                Else
                    restartprocess("This computer's local data folders used for PDMLynx need to be updated.")
                End If
            End If
        End If
        ' Both paths are given a trailing backslash here, because later code appends file names
        ' directly, such as LocalDataPath & "tempstrt.exe".
        If Right(LocalDataPath, 1) <> "\" Then LocalDataPath = LocalDataPath & "\"
        If Right(LocalAppPath, 1) <> "\" Then LocalAppPath = LocalAppPath & "\"
        ' A data path starting with "\\" is a UNC network path; the program refuses to run from
        ' there and ends.
        If Left(LocalDataPath, 2) = "\\" Then
            MsgBox("Can't run PDMLynx from network.  Install program on Workstation.")
            End
        End If
        ' GetPathRoot takes the drive root, e.g. "C:\PROGRAMDATA\PDMLYNX\" gives "C:\". An empty
        ' root means no drive letter could be found, and the program ends.
        LocalDrive = Path.GetPathRoot(LocalDataPath)
        If LocalDrive = "" Then
            MsgBox("Can't resolve local drive letter.  Install program on Workstation.")
            End
        End If


        ' An empty language setting falls back to "en", which keeps the default UI culture. Any
        ' other value becomes the thread's UI culture. If the name is not a valid culture, the
        ' error is skipped and the UI culture stays unchanged.
        SetLanguage = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "Language")
        If SetLanguage = "" Then
            SetLanguage = "en"
        ElseIf SetLanguage <> "en" Then
            Dim ci As Globalization.CultureInfo = New Globalization.CultureInfo(SetLanguage, True)
            Threading.Thread.CurrentThread.CurrentUICulture = ci
        End If

        ' The date pattern comes from CurrentCulture, captured at entry. The language choice above
        ' changes only CurrentUICulture, so it does not affect this pattern.
        IntlDateFormat = LTPformat.ShortDatePattern

        ' Machine name, user name and adapter identity are gathered before GetAuth, which takes
        ' the name and identity as inputs.
        computername = GetCompName()
        compusername = GetCompUserName()
        macident = GetMACs_AdaptInfo()
        CompAuth = GetAuth(computername, macident, False)
        CustCfg.PreNetworkDriveID()
        ' When the per-user data-folder setting is empty but a machine-wide one exists, the
        ' machine value is copied into the user's key. This is how a second user on the same
        ' workstation inherits the folder written at the end of this routine.
        If RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive") = "" Then
            If RegGetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Belvofen\rennenia", "NetworkDrive") <> "" Then RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive", RegGetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Belvofen\rennenia", "NetworkDrive"))
        End If
        If RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive") = "" Then
            ' Reading with a default of "-" tells a value that has never been created apart from
            ' one that exists but is empty. With no value at all, the user answers first-install
            ' questions that tick one of three startup options. With an empty value, the user may
            ' start setup or the program ends.
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive", "-").ToString = "-" Or My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive", "-") Is Nothing Then
                If MsgBox("Is this a first-time installation of PDMLynx for your entire organization?", vbYesNo) = MsgBoxResult.Yes Then
                    frmStartup.Check3.CheckState = CheckState.Checked
                Else
                    If MsgBox("Has this workstation ever been connected to an existing PDMLynx Database?", vbYesNo) = MsgBoxResult.Yes Then
                        frmStartup.Check1.CheckState = CheckState.Checked
                    Else
                        frmStartup.Check2.CheckState = CheckState.Checked
                    End If
                End If
            Else
                If MsgBox(My.Resources.cannotfind & " PDMLynx " & My.Resources.datafolder & ".  " & My.Resources.startsetupprocess, vbYesNo) = MsgBoxResult.Yes Then
                    frmStartup.Check1.CheckState = CheckState.Checked
                Else
                    End
                End If
            End If
            ' The startup form is shown modally, so the code continues only after setup has had a
            ' chance to write NetworkDrive to the registry.
            frmStartup.Command1.Enabled = True
            frmStartup.ShowDialog()
        End If

        ' NetworkDrive is read again after any setup dialog. Every config path below is built by
        ' appending "CONFIG\" directly to it, so it is expected to end with a backslash.
        NetworkDrive = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive")
        ' A "YES" ShowDBChoices setting shows the database chooser modally before DBName is read.
        ' This lets the chooser change which database name is picked up next.
        If RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "ShowDBChoices") = "YES" Then
            FRMDBSEL.ShowDialog()
        End If
        DBName = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "DBName")

        ' A data folder without a CONFIG subfolder sends the user back into setup with the
        ' existing-database option ticked.
        If Not System.IO.Directory.Exists(NetworkDrive & "CONFIG\") Then
            MsgBox("Cannot find the PDMLynx configuration directory within this database.  Starting setup window...")
            frmStartup.Check1.CheckState = CheckState.Checked
            frmStartup.Command1.Enabled = True
            frmStartup.ShowDialog()
        End If

        ' A local executable is refreshed when the copy in CONFIG\NVCURRENT has a different,
        ' nonzero update stamp. Val of the stamp string must be above 0, so an empty or
        ' non-numeric stamp never triggers a copy.
        If File.Exists(LocalAppPath & STARTEXEC) And File.Exists(NetworkDrive & "CONFIG\" & "NVCURRENT\pdmlynx.exe") Then
            Dim strCurrentVer As String
            Dim strNewVer As String
            strCurrentVer = GetFileDateUpdated(LocalAppPath & STARTEXEC)
            strNewVer = GetFileDateUpdated(NetworkDrive & "CONFIG\" & "NVCURRENT\pdmlynx.exe")
            If Val(strNewVer) > 0 And strNewVer <> strCurrentVer Then
                ' The swap keeps a backup. The current executable is copied to tempstrt.exe in the
                ' data folder, deleted, and replaced from the network. If the new file did not
                ' land, the backup is copied back. The backup is then removed. Without elevation,
                ' restartprocess is called instead.
                If isElevated Then
                    ' A one-second pause comes before the file operations start.
                    Threading.Thread.Sleep(1000)
                    If File.Exists(LocalDataPath & "tempstrt.exe") Then DeleteFile(LocalDataPath & "tempstrt.exe", False)
                    FileCopy(LocalAppPath & STARTEXEC, LocalDataPath & "tempstrt.exe")
                    If File.Exists(LocalDataPath & "tempstrt.exe") Then
                        DeleteFile(LocalAppPath & STARTEXEC, False)
                        FileCopy(NetworkDrive & "CONFIG\" & "NVCURRENT\pdmlynx.exe", LocalAppPath & STARTEXEC)
                        If Not File.Exists(LocalAppPath & STARTEXEC) Then FileCopy(LocalDataPath & "tempstrt.exe", LocalAppPath & STARTEXEC)
                        DeleteFile(LocalDataPath & "tempstrt.exe", False)
                    End If
                Else
                    restartprocess("PDMLynx startup program needs to be updated...")
                End If
            End If
        End If

        ' The history file is synced both ways. If the network has none, it is seeded from the
        ' local copy. Then, if the network copy is newer by modified time, it overwrites the local
        ' one. After a fresh seed the times normally match, so no copy back occurs.
        If File.Exists(NetworkDrive & "CONFIG\" & "NVCURRENT\rennenia.hst") = False And File.Exists(LocalDataPath & NVPDMHISTORYFILE) Then
            FileCopy(LocalDataPath & NVPDMHISTORYFILE, NetworkDrive & "CONFIG\" & "NVCURRENT\rennenia.hst")
        End If
        If GetFileDateModifiedLong(NetworkDrive & "CONFIG\" & "NVCURRENT\rennenia.hst") > GetFileDateModifiedLong(LocalDataPath & NVPDMHISTORYFILE) Then
            FileCopy(NetworkDrive & "CONFIG\" & "NVCURRENT\rennenia.hst", LocalDataPath & NVPDMHISTORYFILE)
        End If

        ' A data folder that is set but unreachable offers setup; declining ends the program.
        If NetworkDrive <> "" And Directory.Exists(NetworkDrive) = False Then
            If MsgBox(My.Resources.cannotfind & " PDMLynx " & My.Resources.datafolder & " '" & NetworkDrive & "'.  " & My.Resources.startsetupprocess, vbYesNo) = MsgBoxResult.Yes Then
                frmStartup.Check1.CheckState = CheckState.Checked
                frmStartup.Command1.Enabled = True
                frmStartup.ShowDialog()
            Else
                End
            End If
        End If

        ' An empty result from hdir for the user-password or workstation security file is treated
        ' as the file being missing, and setup is reopened.
        If hdir(NetworkDrive & "CONFIG\" & "PCHECK2.PSW") = "" Then
            MsgBox("Cannot find password security file.  Starting setup window...")
            frmStartup.Check1.CheckState = CheckState.Checked
            frmStartup.Command1.Enabled = True
            frmStartup.ShowDialog()
        End If

        If hdir(NetworkDrive & "CONFIG\" & "WRKSTN2.PSW") = "" Then
            MsgBox("Cannot find computer security file.  Starting setup window...")
            frmStartup.Check1.CheckState = CheckState.Checked
            frmStartup.Command1.Enabled = True
            frmStartup.ShowDialog()
        End If
        ' When the data folder has been moved, REROUTE.INI in the old CONFIG folder holds the new
        ' location on its first line, read trimmed and upper-cased. Any REROUTE.INI carried along
        ' to the new location is deleted so the new folder does not point onward. A differing
        ' location is written to both the user and machine registry keys.
        If File.Exists(NetworkDrive & "CONFIG\" & "REROUTE.INI") Then
            newlocdrive = UCase(Trim(getfirstline(NetworkDrive & "CONFIG\" & "REROUTE.INI")))
            If File.Exists(newlocdrive & "CONFIG\" & "REROUTE.INI") Then
                DeleteFile(newlocdrive & "CONFIG\" & "REROUTE.INI", False)
            End If
            System.Windows.Forms.Application.DoEvents()
            ' The comparison is case-insensitive because both sides are upper-cased. For example,
            ' "d:\data\" in the file and "D:\DATA\" in use count as the same and cause no move.
            If newlocdrive <> UCase(NetworkDrive) Then
                MsgBox("PDMLynx data folder has been moved.")
                RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive", newlocdrive)
                RegSetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Belvofen\rennenia", "NetworkDrive", newlocdrive)
                NetworkDrive = newlocdrive
            End If
        End If
        ' The final data folder is saved to the machine-wide key on every start. It is also
        ' recorded in OldNetDrive. The two CustCfg calls that follow run only after NetworkDrive
        ' is settled.
        OldNetDrive = NetworkDrive
        RegSetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Belvofen\rennenia", "NetworkDrive", NetworkDrive)
        CustCfg.UpdateDBConfigFiles()
        CustCfg.EstablishMinConfigs()

        ' Window sizes, positions and column widths come from the per-user forms subkey. Each is
        ' read independently, so one missing value does not affect the others.
        PDMHeight = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMFormHeight")
        PDMWidth = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMFormWidth")
        PDMTop = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMFormTop")
        PDMLeft = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMFormLeft")
        InUseTop = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "InUseFormTop")
        InUseLeft = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "InUseFormLeft")
        DOCHeight = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCFormHeight")
        DOCWidth = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCFormWidth")
        DOCTop = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCFormTop")
        DOCLeft = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCFormLeft")
        DOCCenter = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCFormCenter")
        DOCPNCenter = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCFormPNCenter")
        DOCcol0 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCcol0")
        DOCcol1 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCcol1")
        DOCcol2 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCcol2")
        DOCcol3 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCcol3")
        DOCPcol0 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCPcol0")
        DOCXcol0 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "DOCXcol0")
        PartPcol0 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PartPcol0")
        PartXcol0 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PartXcol0")
        BOMHeight = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMFormHeight")
        BOMWidth = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMFormWidth")
        BOMTop = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMFormTop")
        BOMLeft = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMFormLeft")
        BOMCenter = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMFormCenter")
        BOMcol0 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMcol0")
        BOMcol1 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMcol1")
        BOMcol2 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMcol2")
        BOMcol3 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMcol3")
        BOMPcol0 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMPcol0")
        BOMXcol0 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "BOMXcol0")
        ECRcol0 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRcol0")
        ECRcol1 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRcol1")
        ECRcol2 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRcol2")
        WHRcol0 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "WHRcol0")
        PFXcol0 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PFXcol0")
        PDMNcol0 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMNcol0")
        PDMNcol1 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMNcol1")
        PDMNcol2 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMNcol2")
        PDMNcol3 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMNcol3")
        PDMNcol4 = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMNcol4")
        PARTHeight = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PARTFormHeight")
        PARTWidth = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PARTFormWidth")
        PARTTop = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PARTFormTop")
        PARTLeft = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PARTFormLeft")
        PARTFrame = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PARTFormFrame")
        WRKHeight = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "WRKFormHeight")
        WRKWidth = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "WRKFormWidth")
        WRKTop = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "WRKFormTop")
        WRKLeft = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "WRKFormLeft")
        MyECOHeight = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "MyECOFormHeight")
        MyECOWidth = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "MyECOFormWidth")
        MyECOTop = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "MyECOFormTop")
        MyECOLeft = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "MyECOFormLeft")
        ECRHeight = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRFormHeight")
        ECRWidth = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRFormWidth")
        ECRTop = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRFormTop")
        ECRLeft = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECRFormLeft")
        ECOrespHeight = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECOrespFormHeight")
        ECOrespWidth = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECOrespFormWidth")
        ECOrespTop = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECOrespFormTop")
        ECOrespLeft = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "ECOrespFormLeft")
        LastExportPath = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath")
        LastImportPath = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastImportPath")
        NotifSortVal = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NotifSort")
        ' Column widths below 100 are raised to 100, so a missing or zeroed saved width still
        ' leaves a visible column. For example, a stored 0 becomes 100, while 250 is kept.
        If DOCcol0 < 100 Then DOCcol0 = 100
        If DOCcol1 < 100 Then DOCcol1 = 100
        If DOCcol2 < 100 Then DOCcol2 = 100
        If DOCcol3 < 100 Then DOCcol3 = 100
        If DOCPcol0 < 100 Then DOCPcol0 = 100
        If DOCXcol0 < 100 Then DOCXcol0 = 100
        If PartPcol0 < 100 Then PartPcol0 = 100
        If PartXcol0 < 100 Then PartXcol0 = 100
        If BOMcol0 < 100 Then BOMcol0 = 100
        If BOMcol1 < 100 Then BOMcol1 = 100
        If BOMcol2 < 100 Then BOMcol2 = 100
        If BOMcol3 < 100 Then BOMcol3 = 100
        If BOMPcol0 < 100 Then BOMPcol0 = 100
        If BOMXcol0 < 100 Then BOMXcol0 = 100
        If ECRcol0 < 100 Then ECRcol0 = 100
        If ECRcol1 < 100 Then ECRcol1 = 100
        If ECRcol2 < 100 Then ECRcol2 = 100
        If WHRcol0 < 100 Then WHRcol0 = 100
        If PFXcol0 < 100 Then PFXcol0 = 100


        ' LoadfiletoList fills the hidden frmNull.lstFile list, which is reused as a scratch
        ' buffer for each config file, and returns True on success. Each STAT2 line gives a status
        ' name as argument 1 and its color as argument 2.
        If LoadfiletoList(NetworkDrive & "CONFIG\" & "STAT2.CFG", frmNull.lstFile) Then
            For i = 0 To frmNull.lstFile.Items.Count - 1
                statlist(i) = GetLineArg(frmNull.lstFile.Items(i).ToString, 1)
                statcolor(i) = GetLineArg(frmNull.lstFile.Items(i).ToString, 2)
            Next i
            ' After the loop, i equals the line count, so an empty entry is written just past the
            ' last status as an end marker. With 3 lines, entries 0–2 are filled and statlist(3)
            ' is "".
            statlist(i) = ""
        End If
        ' Source codes and compliance codes are loaded one per line, with the same empty end
        ' marker after the last item.
        If LoadfiletoList(NetworkDrive & "CONFIG\" & "SRCCD.CFG", frmNull.lstFile) Then
            For i = 0 To frmNull.lstFile.Items.Count - 1
                SrcCodeList(i) = frmNull.lstFile.Items(i).ToString
            Next i
            SrcCodeList(i) = ""
        End If
        If LoadfiletoList(NetworkDrive & "CONFIG\" & "COMPL.CFG", frmNull.lstFile) Then
            For i = 0 To frmNull.lstFile.Items.Count - 1
                CompCodeList(i) = frmNull.lstFile.Items(i).ToString
            Next i
            CompCodeList(i) = ""
        End If
        If LoadfiletoList(NetworkDrive & "CONFIG\" & "ASS.CFG", frmNull.lstFile) Then
            NoAssNoEdit = False
            If frmNull.lstFile.Items(0).ToString = "NOASSNOEDIT" Then NoAssNoEdit = True
            AutoAssign = False
            If frmNull.lstFile.Items.Count > 1 Then
                If frmNull.lstFile.Items(1).ToString = "AUTOASSIGN=TRUE" Then AutoAssign = True
            End If
            ExportSepRev = False
            If frmNull.lstFile.Items.Count > 2 Then
                If frmNull.lstFile.Items(2).ToString = "EXPORTSEPREV=TRUE" Then ExportSepRev = True
            End If
            ShowTreeStatColors = False
            If frmNull.lstFile.Items.Count > 3 Then
                If frmNull.lstFile.Items(3).ToString = "SHOWTREESTATCOLOR=TRUE" Then ShowTreeStatColors = True
            End If

            ' The default status falls back to the first STAT2 status. This depends on STAT2.CFG
            ' having been loaded above, so this block must stay after that one.
            DefaultStatus = statlist(0)
            If frmNull.lstFile.Items.Count > 4 Then
                If InStr(frmNull.lstFile.Items(4).ToString, "DEFAULTSTATUS=") > 0 Then DefaultStatus = GetRightOf(frmNull.lstFile.Items(4).ToString, "DEFAULTSTATUS=")
            End If
        End If
        ' Organization settings are read by key prefix, in any line order. The administrator
        ' account and password go through LoadStrPassParam, while the other keys use LoadStrParam.
        If LoadfiletoList(NetworkDrive & "CONFIG\" & "ORG.CFG", frmNull.lstFile) Then
            CmpnyNm = LoadStrParam("Organization=", frmNull.lstFile)
            CompAdmin = LoadStrParam("Administrator=", frmNull.lstFile)
            Loginpic = LoadStrParam("Login Image=", frmNull.lstFile)
            PDMpic = LoadStrParam("PDM Image=", frmNull.lstFile)
            PDMpic2 = LoadStrParam("PDM Image2=", frmNull.lstFile)
            EngGuideline = LoadStrParam("Eng Guide=", frmNull.lstFile)
            EngGuideline2 = LoadStrParam("Eng Guide2=", frmNull.lstFile)
            Ref1ButtonTitle = LoadStrParam("Ref Title1=", frmNull.lstFile)
            Ref2ButtonTitle = LoadStrParam("Ref Title2=", frmNull.lstFile)
            AdminAccount = LoadStrPassParam("AdmAct=", frmNull.lstFile)
            AdminPass = LoadStrPassParam("AdmPass=", frmNull.lstFile)
        End If

        ' The email settings file is opened with LoadPassfile rather than LoadfiletoList. The port
        ' is converted with Val, so a missing port gives 0. The enable and SSL flags default to
        ' False.
        If LoadPassfile(NetworkDrive & "CONFIG\" & "EMAIL2.CFG", frmNull.lstFile) Then
            EmailServer = LoadStrParam("Server=", frmNull.lstFile)
            EmailPort = Val(LoadStrParam("Port=", frmNull.lstFile))
            EmailUser = LoadStrParam("User=", frmNull.lstFile)
            EmailPass = LoadStrParam("Pass=", frmNull.lstFile)
            EmailFrom = LoadStrParam("From=", frmNull.lstFile)
            EmailEnabled = LoadBoolParam("Enable=", frmNull.lstFile, False)
            EmailSSL = LoadBoolParam("SSL=", frmNull.lstFile, False)
        End If

        If LoadfiletoList(NetworkDrive & "CONFIG\" & "BOM.CFG", frmNull.lstFile) Then
            AllowAllBMgr = LoadBoolParam("Allow All BMgr=", frmNull.lstFile, False)
            AllowAllBOMExports = LoadBoolParam("AllowAllBOMExports=", frmNull.lstFile, False)
            AlwaysOpenWithExcel = LoadBoolParam("AlwaysOpenWithExcel=", frmNull.lstFile, False)
            ChkDupRefs = LoadBoolParam("EnableChkDupRefs=", frmNull.lstFile, False)
            ChkRefCount = LoadBoolParam("EnableChkRefCount=", frmNull.lstFile, False)
            AlwaysSortBOM = LoadBoolParam("AlwaysSortBOM=", frmNull.lstFile, False)
            BOMqtyFormat = "No Numeric formatting"
            ' When the file has no BOMqtyFormat entry, the quantity format keeps the text "No
            ' Numeric formatting".
            If LoadStrParam("BOMqtyFormat=", frmNull.lstFile) <> "" Then BOMqtyFormat = LoadStrParam("BOMqtyFormat=", frmNull.lstFile)
            BOMOpen = 0
        End If
        If LoadfiletoList(NetworkDrive & "CONFIG\" & "ECOS.CFG", frmNull.lstFile) Then
            ECOaprv1 = LoadStrParam("ECO Approval 1=", frmNull.lstFile)
            ECOaprv2 = LoadStrParam("ECO Approval 2=", frmNull.lstFile)
            ECOaprv3 = LoadStrParam("ECO Approval 3=", frmNull.lstFile)
            ECOaprv4 = LoadStrParam("ECO Approval 4=", frmNull.lstFile)
            ' The fifth approval title is fixed in code, while its required flag, like the other
            ' four, comes from the file.
            ECOaprv5 = "Engineering Mgr."
            ECOaprv1req = LoadIntParam("Approval 1 req=", frmNull.lstFile)
            ECOaprv2req = LoadIntParam("Approval 2 req=", frmNull.lstFile)
            ECOaprv3req = LoadIntParam("Approval 3 req=", frmNull.lstFile)
            ECOaprv4req = LoadIntParam("Approval 4 req=", frmNull.lstFile)
            ECOaprv5req = LoadIntParam("Approval 5 req=", frmNull.lstFile)
            ECOSecAuthReq = LoadIntParam("Second Auth req=", frmNull.lstFile)
            ECOAutoGenRefs = LoadIntParam("Auto Gen Refs=", frmNull.lstFile)
            ECOShowLatest = LoadIntParam("Show Latest=", frmNull.lstFile)
            ECOReqImpDate = LoadIntParam("Require Imp Date=", frmNull.lstFile)
            CmpnyECOname = Trim(LoadStrParam("ECO Name=", frmNull.lstFile))
            CmpnyECOrefname = Trim(LoadStrParam("ECO Ref Name=", frmNull.lstFile))
        End If
        ' These defaults run whether or not ECOS.CFG loaded, so the change-order name and
        ' reference name are never blank for the status rewrite below.
        If Trim(CmpnyECOname) = "" Then CmpnyECOname = "ECO"
        If Trim(CmpnyECOrefname) = "" Then CmpnyECOrefname = "Reference"
        Dim dummystr As String
        ' Every STAT2 status containing "pending" is made to carry the configured change-order
        ' name. If the upper-cased line does not already contain the name, the text before
        ' "pending" is replaced. For example, "ECO pending,RED" with the name "CHG" becomes "CHG
        ' pending,RED". The file is rewritten after each changed line.
        If LoadfiletoList(NetworkDrive & "CONFIG\" & "STAT2.CFG", frmNull.lstTemp4) Then
            For i = 0 To frmNull.lstTemp4.Items.Count - 1
                If InStr(frmNull.lstTemp4.Items(i).ToString, "pending") > 0 Then
                    If InStr(UCase(frmNull.lstTemp4.Items(i).ToString), CmpnyECOname) = 0 Then
                        dummystr = GetRightOf(frmNull.lstTemp4.Items(i).ToString, "pending")
                        frmNull.lstTemp4.Items(i) = CmpnyECOname & " pending" & dummystr
                        WriteFileList(NetworkDrive & "CONFIG\" & "STAT2.CFG", frmNull.lstTemp4, False)
                    End If
                End If
            Next i
        End If

        ' j and k count the priority classes and effect-of-change entries found. Each is capped at
        ' 7, so only the first seven of each are kept, followed by an empty end marker.
        j = 0
        k = 0
        If LoadfiletoList(NetworkDrive & "CONFIG\" & "ECOS1.CFG", frmNull.lstFile) Then
            ' An ECOS1.CFG without a TrivialECOoption entry gets three option lines, all "=Y",
            ' appended and saved. Because they are added to the list before the loop, they are
            ' also parsed on this same run.
            If StringInList(frmNull.lstFile, "TrivialECOoption=", True, 0) = -1 Then
                frmNull.lstFile.Items.Add("TrivialECOoption=Y")
                frmNull.lstFile.Items.Add("ObsoleteECOoption=Y")
                frmNull.lstFile.Items.Add("InactiveECOoption=Y")
                WriteFileList(NetworkDrive & "CONFIG\" & "ECOS1.CFG", frmNull.lstFile, False)
            End If
            For i = 0 To frmNull.lstFile.Items.Count - 1
                dummystr = frmNull.lstFile.Items(i).ToString
                If InStr(dummystr, "PriClass=") > 0 And j < 7 Then
                    PriorityClass(j) = GetRightOf(dummystr, "PriClass=")
                    j = j + 1
                End If
                If InStr(dummystr, "EOF=") > 0 And k < 7 Then
                    EffectOfChange(k) = GetRightOf(dummystr, "EOF=")
                    k = k + 1
                End If
                ' The show flags follow the last matching line in the file, since each Y or N line
                ' overwrites the flag.
                If InStr(dummystr, "TrivialECOoption=Y") > 0 Then ShowTrivialECO = True
                If InStr(dummystr, "TrivialECOoption=N") > 0 Then ShowTrivialECO = False
                If InStr(dummystr, "ObsoleteECOoption=Y") > 0 Then ShowObsoleteECO = True
                If InStr(dummystr, "ObsoleteECOoption=N") > 0 Then ShowObsoleteECO = False
                If InStr(dummystr, "ActiveECOoption=Y") > 0 Then ShowActiveECO = True
                If InStr(dummystr, "ActiveECOoption=N") > 0 Then ShowActiveECO = False
                If InStr(dummystr, "InactiveECOoption=Y") > 0 Then ShowInactiveECO = True
                If InStr(dummystr, "InactiveECOoption=N") > 0 Then ShowInactiveECO = False
            Next i
            PriorityClass(j) = ""
            EffectOfChange(k) = ""
        End If

        Dim strlen As Short
        If LoadfiletoList(NetworkDrive & "CONFIG\" & "PN.CFG", frmNull.lstFile) Then
            prfxcharlen = LoadIntParam("Prefix Length=", frmNull.lstFile)
            ' The prefix length counts one extra character for the separator. A "Prefix Seperator"
            ' of "N" means no separator, which removes both the separator text and the extra
            ' character. The minimum part-number length is two more than that. For example, a
            ' 3-character prefix gives prfxlen 4 and minpnlen 6 with a separator, or 3 and 5
            ' without.
            prfxlen = prfxcharlen + 1
            revsepform = LoadStrParam("Rev Seperator=", frmNull.lstFile)
            revcharlen = LoadIntParam("Rev Length=", frmNull.lstFile)
            prfxsepform = LoadStrParam("Prefix Seperator=", frmNull.lstFile)
            If prfxsepform = "N" Then
                prfxsepform = ""
                prfxlen = prfxcharlen
            End If
            minpnlen = prfxlen + 2
            revrel = LoadStrParam("Rev Release=", frmNull.lstFile)
            strlen = 0
            ' A Rev Release value of "L" passes 1 as the second argument to InitPNglobals; any
            ' other value passes 0.
            If revrel = "L" Then strlen = 1
            ' Including revisions turns on manual and down-revision changes together. Excluding
            ' them turns both off and forces the revision separator to "-", whatever the file
            ' says.
            If LoadBoolParam("Include Rev=", frmNull.lstFile, False) Then
                IncludeRev = True
                AllowManrev = True
                AllowDownrev = True
            Else
                IncludeRev = False
                AllowManrev = False
                AllowDownrev = False
                revsepform = "-"
            End If
            topprefix = LoadStrParam("Finished Product=", frmNull.lstFile)
            assyprefix = LoadStrParam("Finished Assembly=", frmNull.lstFile)
            hardwareprefix = LoadStrParam("Hardware Part=", frmNull.lstFile)
            OptPrefixA = LoadStrParam("OptPrefixA=", frmNull.lstFile)
            OptPrefixB = LoadStrParam("OptPrefixB=", frmNull.lstFile)
            OptPrefixC = LoadStrParam("OptPrefixC=", frmNull.lstFile)
            AllowRevZero = LoadBoolParam("RevZero=", frmNull.lstFile, False)
            ShowPartsIcons = LoadBoolParam("ShowIcons=", frmNull.lstFile, True)
            AllowAllPNExports = LoadBoolParam("AllowAlltoExport=", frmNull.lstFile, True)
            AllowAllPMgr = LoadBoolParam("Allow All PMgr=", frmNull.lstFile, False)
            ' InitPNglobals runs last in this block, after every part-number setting above has
            ' been read.
            InitPNglobals(revcharlen, strlen)
        End If

        ' These values are fixed in code rather than read from configuration.
        ' CustCfg.SetForCompany runs only after every other global in this routine has been
        ' assigned.
        StdPrfxSepChar = "_"
        StdRevSepChar = "_"
        MultiLanguage = False
        SingleUserPerWkstn = True
        IncludeSupply = True
        IncludeQuikSpec = False
        searchinprogress = False
        CustCfg.SetForCompany()
    End Sub
End Module
