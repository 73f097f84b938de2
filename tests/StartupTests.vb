Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports RENNENIA

''' <summary>
''' Start-up of 003: first-time setup with the limited-time licence (frmStartup), log in and
''' password change (frmLogin, frmTrial), the database choice (FRMDBSEL), the login menu and the
''' start-up migrations of CustCfg. Message boxes and the folder browser are answered as they come.
''' frmLogin is shown without its Load handler: that runs GlobalAssign, which ends any process not
''' started with the launcher's serial, so these tests begin behind that check.
''' </summary>
Public Class StartupTests
    Implements IDisposable

    ''' <summary>
    ''' Registry key the assertions read settings from; the migration test also saves and restores
    ''' the values under it.
    ''' </summary>
    Private Const Key As String = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
    ''' <summary>
    ''' The project's default form instances: ShowLogin takes frmLogin from here, so every call
    ''' within a test gets the same login form.
    ''' </summary>
    Private ReadOnly App As RENNENIA.My.MyProject.MyForms = RENNENIA.My.MyProject.Forms
    ''' <summary>
    ''' Text of each message box the answerer closes, in the order they appeared; tests check the
    ''' last entry.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' Polls every 100 ms for dialogs opened by the code under test; a modal dialog runs its own
    ''' message loop, so these ticks still fire while a test is blocked inside a call that shows
    ''' one.
    ''' </summary>
    Private WithEvents answerer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' Folder the answerer hands to the folder browser through PDM1.DirBrowsePath; Setup sets it
    ''' before the wizard asks.
    ''' </summary>
    Private browseTo As String
    ''' <summary>
    ''' Time-left text of the last visible frmTrial; tests clear it when they need to see that a new
    ''' one appeared.
    ''' </summary>
    Private trialText As String

    Public Sub New()
        ' Workstation fields are filled before any form runs; computername and macident must be
        ' set before GetAuth, which derives CompAuth from them.
        PDM1.LocalAppPath = WinPath(AppDir)
        PDM1.LocalDataPath = WinPath(NewFolder("STARTLOCAL"))
        PDM1.LocalDrive = Path.GetPathRoot(PDM1.LocalDataPath)
        PDM1.computername = PDM1.GetCompName()
        PDM1.macident = PDM1.GetMACs_AdaptInfo()
        PDM1.CompAuth = PDM1.GetAuth(PDM1.computername, PDM1.macident, False)
        PDM1.debugmode = False
        ' Started last, once the environment is in place, so dialogs from any test are answered.
        answerer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Settle()
        answerer.Stop()
        ' ToList copies the open forms first, since closing a form changes Application.OpenForms
        ' while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x Is frmLogin OrElse TypeOf x Is frmWelcome).ToList()
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub FirstInstallWritesTheAdministratorAndALimitedTimeLicence()
        Dim dir As String = Setup("FIRST")
        Assert.True(Directory.Exists(dir & "CONFIG/logins"))
        Assert.Equal(WinPath(dir), ADVAPI32.RegGetValue(Key, "NetworkDrive"))
        Assert.Contains("Organization=ACME", File.ReadAllText(dir & "CONFIG/ORG.CFG"))
        ' Setup never types a user name, yet the first password line starts with ADMIN.
        Assert.Equal("ADMIN", PDM1.GetLineArg(PassLines(dir & "CONFIG/PCHECK2.PSW")(0), 1))
        Dim station As String = PassLines(dir & "CONFIG/WRKSTN2.PSW")(0)
        ' Fields 1 to 4 are computer name, MAC, "V" and the location typed in Setup; GetLeftOf
        ' cuts the line before field 5, so field 5 and later are left out of the comparison.
        Assert.Equal(PDM1.computername & vbTab & PDM1.macident & vbTab & "V" & vbTab & "LAB", PDM1.GetLeftOf(station, vbTab & PDM1.GetLineArg(station, 5)))
        Assert.True(PDM1.trialmode)
        ' The licence ends 30 days from today, stored in the hex date form MakeAbsoluteHexDate
        ' gives.
        Assert.Equal(PDM1.MakeAbsoluteHexDate(CStr(Today.AddDays(30))), PDM1.TrialEndDate)
        Assert.Equal(2, PDM1.max_editors)
    End Sub

    <Fact>
    Public Sub AdministratorLogsInToTheLimitedTimeLicence()
        Setup("LOGIN")
        ' Cleared first, so that the True asserted below can only have been set by the login.
        PDM1.trialmode = False
        Login("ADMIN", "pw1")
        Assert.Equal("30 days remaining", trialText)
        Assert.Equal(73758, PDM1.level)
        Assert.True(PDM1.trialmode)
        Assert.Equal(PDM1.computername, PDM1.GetLineArg(PDM1.WorkstationCredentials, 1))
    End Sub

    <Fact>
    Public Sub PasswordCheckRefusesAWrongPasswordAndSetsTheUserFields()
        NewDataFolder("PASS")
        PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", "BOB" & vbTab & "pw" & vbTab & "16" & vbTab & "Bob B" & vbTab & "ENG" & vbTab & "bob@example.org", False)
        ' AMY gets only three fields and is appended (True), while BOB's line starts the file
        ' anew.
        PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", "AMY" & vbTab & "pw" & vbTab & "8", True)
        Dim f As frmLogin = ShowLogin()
        f.txtUser.Text = "BOB" : f.txtPass.Text = "nope"
        Run(f, "CheckPassword")
        Assert.Equal("Name/Password not recognized.", messages.Last())
        ' Joining the two values and comparing with "" shows that both the user box and the stored
        ' credentials were emptied.
        Assert.Equal("", f.txtUser.Text & PDM1.UserCredentials)
        ' With the "-DEBUG" suffix, AMY still logs in and gets level 8 but debug mode stays off;
        ' for BOB, at level 16, the same suffix turns it on.
        f.txtUser.Text = "AMY-DEBUG" : f.txtPass.Text = "pw"
        Run(f, "CheckPassword")
        Assert.False(PDM1.debugmode)
        Assert.Equal(8, PDM1.level)
        f.txtUser.Text = "BOB-DEBUG" : f.txtPass.Text = "pw"
        Run(f, "CheckPassword")
        Assert.True(PDM1.debugmode)
        Assert.Equal({"16", "Bob B", "ENG", "bob@example.org"}, {CStr(PDM1.level), PDM1.UserFullName, PDM1.UserDept, PDM1.UserEmail})
        PDM1.debugmode = False
    End Sub

    <Fact>
    Public Sub SetupNamesTakeFileNameCharactersOnly()
        ' The first configuration (categories, document folders) is typed into these boxes.
        Dim letter As New KeyPressEventArgs("R"c), slash As New KeyPressEventArgs("/"c)
        Using f As New frmConfig()
            Run(f, "txtCat_KeyPress", letter)
            Run(f, "txtCat_KeyPress", slash)
        End Using
        ' Handled True means the box refuses the key: "R" is let through and "/" is refused.
        Assert.Equal({False, True}, {letter.Handled, slash.Handled})
    End Sub

    <Fact>
    Public Sub ChangedPasswordReplacesTheOldOne()
        Setup("CHANGE")
        Dim f As frmLogin = ShowLogin()
        f.txtUser.Text = "ADMIN" : f.txtPass.Text = "pw1"
        ' Puts the login form into password-change mode, so the next start takes pw2 and its
        ' confirmation as the new password.
        Run(f, "mnuChange_Click")
        f.txtPass.Text = "pw2" : f.txtConfirm.Text = "pw2"
        Run(f, "cmdStart_CheckedChanged")
        Assert.Equal("30 days remaining", trialText)
        f.txtUser.Text = "ADMIN" : f.txtPass.Text = "pw1"
        Run(f, "CheckPassword")
        Assert.Equal("Name/Password not recognized.", messages.Last())
        ' Cleared so the assertion after the second login proves that login showed the trial form
        ' again.
        trialText = ""
        Login("ADMIN", "pw2")
        Assert.Equal("30 days remaining", trialText)
    End Sub

    <Fact>
    Public Sub DatabaseChosenAtStartBecomesTheDataFolder()
        Dim second As String = NewFolder("DBSEL2")
        NewDataFolder("DBSEL1")
        ' The second folder gets its own data layout but no password file; only the first folder
        ' gets one.
        PDM1.MakeNewDataPath(WinPath(second))
        PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", "ADMIN" & vbTab & "pw" & vbTab & "73758", False)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\dblist.dat", "MAIN" & vbTab & PDM1.NetworkDrive, False)
        ' dblist.dat rows are name, tab, path; the grid shows one row per line, so two rows here.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\dblist.dat", "SECOND" & vbTab & WinPath(second), True)
        Using f As New FRMDBSEL()
            f.Show()
            Assert.Equal(2, f.gridDB.Rows.Count)
            f.gridDB.ClearSelection()
            f.gridDB.Rows(1).Selected = True
            ' With this box ticked, the registry records NO for ShowDBChoices.
            f.chkDoNotShow.Checked = True
            f.cmdGo.PerformClick()
        End Using
        Assert.Equal(WinPath(second), PDM1.NetworkDrive)
        Assert.Equal({WinPath(second), "SECOND", "NO"}, {ADVAPI32.RegGetValue(Key, "NetworkDrive"), ADVAPI32.RegGetValue(Key, "DBName"), ADVAPI32.RegGetValue(Key, "ShowDBChoices")})
        ' After the choice, the chosen folder holds a password file even though none was written
        ' there above.
        Assert.True(File.Exists(second & "CONFIG/PCHECK2.PSW"))
    End Sub

    <Fact>
    Public Sub RegistrationIsCopiedForViewingAndLanguageIsKeptForTheNextStart()
        Dim dir As String = Setup("REG")
        Dim f As frmLogin = ShowLogin()
        f.txtUser.Text = "ADMIN" : f.txtPass.Text = "pw1"
        Run(f, "mnuRegister_Click")
        ' The registration text copied to the root of the local drive matches REG.CFG exactly.
        Assert.Equal(File.ReadAllText(dir & "CONFIG/REG.CFG"), File.ReadAllText(PDM1.LocalDrive & "register.txt"))
        Run(f, "SpanishToolStripMenuItem_Click")
        Assert.Equal("es", ADVAPI32.RegGetValue(Key, "Language"))
        Run(f, "EnglishToolStripMenuItem_Click")
        Assert.Equal("en", ADVAPI32.RegGetValue(Key, "Language"))
    End Sub

    <Fact>
    Public Sub OldVelneVikSettingsMoveToBelvofenOnlyWhereBelvofenIsMissing()
        ' The current settings are saved here because the loop below deletes the whole key tree;
        ' they are written back as strings at the end.
        Dim kept As New Dictionary(Of String, Object)
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Belvofen\rennenia")
            If k IsNot Nothing Then
                For Each n As String In k.GetValueNames() : kept(n) = k.GetValue(n) : Next
            End If
        End Using
        For Each hive As RegistryKey In {Registry.CurrentUser, Registry.LocalMachine}
            hive.DeleteSubKeyTree("SOFTWARE\Belvofen", False)
            ' Both hives start with only the old key, so the first call below has to create the
            ' new one.
            hive.CreateSubKey("SOFTWARE\VelneVik\rennenia").SetValue("NetworkDrive", "\OLD\")
        Next
        CustCfg.PreNetworkDriveID()
        ' A second, different old value; because the new key now exists, the second call must
        ' leave "\OLD\" in place.
        Registry.CurrentUser.CreateSubKey("SOFTWARE\VelneVik\rennenia").SetValue("NetworkDrive", "\OLDER\")
        CustCfg.PreNetworkDriveID()
        For Each hive As RegistryKey In {Registry.CurrentUser, Registry.LocalMachine}
            Assert.Equal("\OLD\", hive.OpenSubKey("SOFTWARE\Belvofen\rennenia").GetValue("NetworkDrive"))
            ' DeleteSubKeyTree without False throws when the key is missing, so this also checks
            ' that the old key was kept.
            hive.DeleteSubKeyTree("SOFTWARE\VelneVik")
        Next
        For Each v In kept : ADVAPI32.RegSetValue(Key, v.Key, CStr(v.Value)) : Next
    End Sub

    <Fact>
    Public Sub MinimumConfigurationIsWrittenOnlyWhereMissing()
        Dim dir As String = NewFolder("MINCFG")
        PDM1.NetworkDrive = WinPath(dir)
        PDM1.MakeNewDataPath(PDM1.NetworkDrive)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\STAT.CFG", "OK", False)
        For Each stat As String In {"ON HOLD", "ECO pending", "LOCKED", "OBSOLETE", "RELEASED"}
            PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\STAT.CFG", stat, True)
        Next
        ' NotifSort is removed so that EstablishMinConfigs has to write its default of 32, while
        ' ShowDBChoices is set beforehand to show that a present value is not overwritten.
        Registry.CurrentUser.CreateSubKey("SOFTWARE\Belvofen\rennenia").DeleteValue("NotifSort", False)
        SetUserSetting("ShowDBChoices", "YES")
        CustCfg.EstablishMinConfigs()
        Assert.Equal({"YES", "32"}, {ADVAPI32.RegGetValue(Key, "ShowDBChoices"), ADVAPI32.RegGetValue(Key, "NotifSort")})
        ' The folder checks use And, not AndAlso, so all three Directory.Exists calls run.
        Assert.True(Directory.Exists(dir & "parts/Custom") And Directory.Exists(dir & "Suppliers/Docs") And Directory.Exists(dir & "ECR"))
        ' STAT2.CFG is built from the six lines of STAT.CFG, keeping their order.
        Assert.Equal("RELEASED", Lines(dir & "CONFIG/STAT2.CFG").Last())
        Assert.Equal("BOMqtyFormat=No Numeric formatting", Lines(dir & "CONFIG/BOM.CFG").Last())
        ' A database from before the conversion log gets INACTIVE in its status list, once.
        File.Delete(dir & "CONFIG/filecvt1.dat")
        CustCfg.UpdateDBConfigFiles()
        ' Run twice: the expected list below has exactly one INACTIVE entry, placed after LOCKED
        ' with its value after a tab.
        CustCfg.UpdateDBConfigFiles()
        Assert.Equal({"OK", "ON HOLD", "ECO pending", "LOCKED", "INACTIVE" & vbTab & "16777215", "OBSOLETE", "RELEASED"}, Lines(dir & "CONFIG/STAT2.CFG"))
        ' A log that lacks only the status step runs that step alone: the later ones are not logged again.
        Dim logged As String() = Lines(dir & "CONFIG/filecvt1.dat").Where(Function(l) Not l.Contains("INACTIVE")).ToArray()
        File.Delete(dir & "CONFIG/filecvt1.dat")
        For Each l As String In logged : PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\filecvt1.dat", l, True) : Next
        CustCfg.UpdateDBConfigFiles()
        ' The log gains exactly one line, the INACTIVE step; the steps already logged are not
        ' repeated.
        Assert.Equal(logged.Length + 1, Lines(dir & "CONFIG/filecvt1.dat").Length)
    End Sub

    ''' <summary>First-time setup as a new user runs it: a new data folder, then the limited-time licence.</summary>
    Private Function Setup(ByVal name As String) As String
        Dim dir As String = NewFolder(name)
        ' Set before the wizard starts, because the first Command1_Click opens the folder browser
        ' and the answerer fills in this path.
        browseTo = WinPath(dir)
        Dim f As New frmStartup()
        f.Show()
        ' Check3 is ticked before the first step; the fields typed afterwards supply the password,
        ' location and organisation that the assertions read back from the written files.
        f.Check3.Checked = True
        Run(f, "Command1_Click")
        f.txtPass.Text = "pw1" : f.txtPassConf.Text = "pw1" : f.txtLocation.Text = "LAB"
        f.txtOrg.Text = "ACME" : f.txtName.Text = "Ann Admin" : f.txtPhone.Text = "555" : f.txtEmail.Text = "ann@example.org"
        Run(f, "Command1_Click")
        ' Command1_Click runs three times in all: once before the fields are filled and twice
        ' after.
        Run(f, "Command1_Click")
        Return dir
    End Function

    Private Sub Login(ByVal user As String, ByVal pass As String)
        Dim f As frmLogin = ShowLogin()
        f.txtUser.Text = user : f.txtPass.Text = pass
        ' Starting goes through the same handler the change-password test uses, so a correct login
        ' ends with the trial form, which the answerer reads and closes.
        Run(f, "cmdStart_CheckedChanged")
    End Sub

    ''' <summary>The start form, shown by its SetMeUp without its Load handler (GlobalAssign), its files loaded as Activated does.</summary>
    Private Function ShowLogin() As frmLogin
        Dim f As frmLogin = App.frmLogin
        ' The Load handler is only removed while the form is hidden, before its first showing;
        ' later calls just re-run Activated.
        If Not f.Visible Then
            Dim load As MethodInfo = GetType(frmLogin).GetMethod("frmLogin_Load", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' The delegate is built for frmLogin_Load on this same form instance, so
            ' RemoveEventHandler takes off the handler the form itself attached.
            GetType(Form).GetEvent("Load").RemoveEventHandler(f, [Delegate].CreateDelegate(GetType(EventHandler), f, load))
            f.SetMeUp()
        End If
        ' Re-runs what Activated does on every call, so the password files written by a test are
        ' read before its checks.
        Run(f, "frmLogin_Activated")
        Return f
    End Function

    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is frmDirBrowse Then
                PDM1.DirBrowsePath = browseTo
                ' Closing the browser with DirBrowsePath set makes the pending folder choice come
                ' back as browseTo.
                f.Close()
            ElseIf TypeOf f Is frmTrial AndAlso f.Visible Then
                trialText = CType(f, frmTrial).lblTimeLeft.Text
                f.Close()
            ElseIf f.GetType().Name = "MessageBoxForm" Then
                messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                ' Offers that mention a sample database are declined; everything else gets Yes,
                ' and setting DialogResult on the modal box closes it.
                f.DialogResult = If(messages.Last().Contains("sample database"), DialogResult.No, DialogResult.Yes)
            End If
        Next
    End Sub
End Class
