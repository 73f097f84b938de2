Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Globalization
Imports System.Management
Imports System.Threading
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' A startup wizard that has the user pick one of three setup modes, then moves through steps
''' tracked in regstat: 0 is the mode choice, 1 shows the credential and registration panels, and 2
''' waits for an authorization code once registration text has been produced. Command1 advances a
''' step and Command2 steps back or exits. SetMeUp returns the form to step 0 and, when
''' PDM1.MultiLanguage is set, rebuilds every control under the chosen UI culture. Results go to
''' PDM1 properties, to registry values through ADVAPI32.RegSetValue, and to password, workstation
''' and registration files under the CONFIG folder of PDM1.NetworkDrive. Closing the form while
''' still at step 0 ends the whole application.
''' </summary>
Friend Class frmStartup
    Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Current wizard step: 0 is the mode choice, 1 has the credential and registration panels
    ''' shown, and 2 means registration text was produced and a code is awaited. Command2 uses it to
    ''' step back, and FormClosed ends the process only when it is 0.
    ''' </summary>
    Dim regstat As Short
    ''' <summary>
    ''' Set only when a first-time install picks the sample database; at the end of setup it makes
    ''' the code call PDM1.SetForSampleDB.
    ''' </summary>
    Dim issampledb As Boolean
	''' <summary>
	''' Admin password matched in an existing PCHECK2.PSW. When both this and tlogin are empty,
	''' setup writes a new admin record; otherwise the existing one is reused.
	''' </summary>
	Dim tpass As String
	''' <summary>
	''' Login name from the same PCHECK2.PSW line that matched tpass. SetMeUp clears it.
	''' </summary>
	Dim tlogin As String
	
    Private Sub Check1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		' Key code 112 is F1, so pressing F1 in this control opens help at the topic last set in
		' PDM1.HelpID.
		If KeyCode = 112 Then
			PDM1.LaunchUserHelp()
		End If
	End Sub
	
	Private Sub Check1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check1.MouseMove
        On Error Resume Next
		PDM1.HelpID = "StartError1"
	End Sub
	
	Private Sub Check1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check1.MouseUp
        On Error Resume Next
		' Forcing this box on and the other two off makes the three check boxes act as one choice,
		' even when the user clicks a box that is already checked. Command1 is enabled because a
		' mode is now chosen; Timer1 disables it when none is.
		Check1.CheckState = System.Windows.Forms.CheckState.Checked
		Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
		Command1.Enabled = True
	End Sub
	
	Private Sub Check2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check2.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
	Private Sub Check2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check2.MouseMove
        On Error Resume Next
		PDM1.HelpID = "AddingWorkstations"
	End Sub
	
	Private Sub Check2_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check2.MouseUp
        On Error Resume Next
		Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check2.CheckState = System.Windows.Forms.CheckState.Checked
		Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
		Command1.Enabled = True
	End Sub
	
	Private Sub Check3_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
	Private Sub Check3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3.MouseMove
        On Error Resume Next
		PDM1.HelpID = "FirstInstall"
	End Sub
	
	Private Sub Check3_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3.MouseUp
        On Error Resume Next
		Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check3.CheckState = System.Windows.Forms.CheckState.Checked
		Command1.Enabled = True
	End Sub
	
    Private Sub Command1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.CheckStateChanged
	End Sub
	
	Private Sub Command1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Command1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchUserHelp()
		End If
	End Sub
	
	Private Sub Command1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Command1.MouseMove
        On Error Resume Next
		
		' Help topic follows the chosen mode. Check3 gives FirstInstall and Check2 gives
		' AddingWorkstations. Check1, or no box at all, gives StartError1.
		If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
			PDM1.HelpID = "FirstInstall"
		Else
			If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
				PDM1.HelpID = "AddingWorkstations"
			Else
				PDM1.HelpID = "StartError1"
			End If
		End If
	End Sub
	
	''' <summary>
	''' Command2 toggles like a check box. When a click leaves it Checked, the handler sets it back
	''' to Unchecked and exits. That reset raises this event again in the Unchecked state, and that
	''' second call runs the step logic, so each click acts once.
	''' </summary>
	Private Sub Command2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.CheckStateChanged
        On Error Resume Next

		If Command2.CheckState = System.Windows.Forms.CheckState.Checked Then
			Command2.CheckState = System.Windows.Forms.CheckState.Unchecked
			Exit Sub
		End If
		
		' From step 1, go back to step 0: hide both panels, shrink the form to 181 and turn this
		' button back into a disabled Exit. From step 2, keep the panels and restore the step-1
		' layout at height 284. At step 0 the form closes, and FormClosed then ends the
		' application.
		If regstat = 1 Then
			frmNew.Visible = False
			Frame1.Visible = False
			
			Command2.Text = "Exit"
			frmNew.Text = "New User"
			Me.Height = 181
			Command1.Top = 123
			Command2.Top = 123
			regstat = 0
			Command2.Enabled = False
		ElseIf regstat = 2 Then 
			Me.Height = 284
			frmNew.Top = 8
			Frame1.Top = 115
			Command1.Top = 233
			Command2.Top = 233
			regstat = 1
		Else
			Me.Close()
		End If
	End Sub
	
	Private Sub Command2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Command2.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
	Private Sub Command2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Command2.MouseMove
        On Error Resume Next
		' Both inner branches pick AddingWorkstations, so only Check3 changes the help topic for
		' this button.
		If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
			PDM1.HelpID = "FirstInstall"
		Else
			If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
				PDM1.HelpID = "AddingWorkstations"
			Else
				PDM1.HelpID = "AddingWorkstations"
			End If
		End If
	End Sub
	
    Private Sub frmStartup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

		' All layout and state setup lives in SetMeUp, which the language menu items also call to
		' rebuild the form.
		SetMeUp()

	End Sub
	
    Private Sub frmStartup_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error Resume Next

		' End stops the whole process, so closing at the mode choice quits the program. The paths
		' that finish setup set regstat to 1 or 2 before Me.Close, so the application goes on
		' after them.
		If regstat = 0 Then
			End
		End If
	End Sub
	
	Private Sub Label12_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label12.MouseMove
        On Error Resume Next
		PDM1.HelpID = "FirstInstall"
	End Sub
	
    ''' <summary>
    ''' Runs once per enabling because it switches itself off at the end. With no mode checked it
    ''' disables Command1; otherwise it moves focus to Command1.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
		
		If Check1.CheckState = System.Windows.Forms.CheckState.Unchecked And Check2.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Command1.Enabled = False
		Else
			Command1.Focus()
		End If
		
		Timer1.Enabled = False
	End Sub
	
	Private Sub txtAuth_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAuth.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
	Private Sub txtEmail_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
	Private Sub txtLocation_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtLocation.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
	Private Sub txtName_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
	Private Sub txtOrg_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtOrg.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
	Private Sub txtPass_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPass.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
	Private Sub txtPassConf_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPassConf.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
	Private Sub txtPhone_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPhone.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
	Private Sub txtReg_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtReg.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
	Private Sub txtReg_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtReg.MouseMove
        On Error Resume Next
		PDM1.HelpID = "FirstInstall"
	End Sub
	
    ''' <summary>
    ''' Each typed character is upper-cased before the text box sees it, so typing "admin" shows
    ''' "ADMIN". The key is swallowed only when the resulting code is 0.
    ''' </summary>
    Private Sub txtuser_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtUser.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        On Error Resume Next
        KeyAscii = AscW(UCase(ChrW(KeyAscii)))
        eventArgs.KeyChar = ChrW(KeyAscii)
		If KeyAscii = 0 Then
            eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Fills lstComp with the computer name, taken from the first field of each non-comment line of
	''' WRKSTN2.PSW. When PDM1.hdir returns an empty string for that path, lstComp is left empty and
	''' lstFile is not reloaded here.
	''' </summary>
	Private Sub updatecomplist()
		Dim tpass As String
		Dim lcrec As Integer
		
        On Error Resume Next
		
		lstComp.Items.Clear()
		
		tpass = PDM1.NetworkDrive & "CONFIG\WRKSTN2.PSW"
		
        If PDM1.hdir(tpass) = "" Then
			Exit Sub
		End If
		tpass = PDM1.NetworkDrive & "CONFIG\WRKSTN2.PSW"
        PDM1.LoadPassfile(tpass, lstFile)

        ' Trim every line first, so a comment marker after leading spaces is still found in column
        ' one below.
        For lcrec = 0 To lstFile.Items.Count - 1
            VB6.SetItemString(lstFile, lcrec, Trim(lstFile.Items(lcrec).ToString()))
        Next

' Removing an item shifts every later index down, and the For bound was fixed at the start, so
' after each removal the scan jumps back here and starts over. For example, [";a", "b", ";c"]
' loses index 0, restarts, then loses ";c" at index 1 and ends as ["b"].
SkipProd: 

        For lcrec = 0 To lstFile.Items.Count - 1
            
            If VB.Left(lstFile.Items(lcrec).ToString(), 1) = ";" Then
                lstFile.Items.RemoveAt(lcrec)
                GoTo SkipProd
            End If

		Next lcrec
		
        For lcrec = 0 To lstFile.Items.Count - 1
            ' Field 1 is the computer name, the first field of the workstation records that
            ' Command1_Click writes.
            lstComp.Items.Add(PDM1.GetLineArg(lstFile.Items(lcrec).ToString(), 1))
		Next lcrec
	End Sub
	
	
	Private Sub txtUser_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtUser.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = 112 Then
			PDM1.LaunchAdminHelp()
		End If
	End Sub
	
    Private Sub Command1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.CheckedChanged

    End Sub
    ''' <summary>
    ''' Switch to English, store the choice under HKEY_CURRENT_USER for later runs, and rebuild the
    ''' form so its text reloads in that language.
    ''' </summary>
    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        On Error Resume Next
        PDM1.SetLanguage = "en"

        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "Language", "en")

        SetMeUp()
    End Sub

    ''' <summary>
    ''' Same as the English item, but with the "es" culture.
    ''' </summary>
    Private Sub SpanishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpanishToolStripMenuItem.Click
        On Error Resume Next
        PDM1.SetLanguage = "es"

        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "Language", "es")

        SetMeUp()
    End Sub

    ''' <summary>
    ''' Rebuilds the form and resets it to step 0. The form stays hidden until the end so the
    ''' rebuild is not seen. The three check-box states are saved first, because InitializeComponent
    ''' replaces the controls and would lose them.
    ''' </summary>
    Public Sub SetMeUp()
        Dim reg1state As Boolean
        Dim reg2state As Boolean
        Dim reg3state As Boolean

        On Error Resume Next

        Me.Visible = False

        reg1state = Check1.Checked
        reg2state = Check2.Checked
        reg3state = Check3.Checked

        If PDM1.MultiLanguage = True Then
            LanguageToolStripMenuItem.Visible = True
            ' The UI culture decides which localized resources InitializeComponent loads for the
            ' new controls. The second argument asks for the user's overridden regional settings.
            Dim ci As New CultureInfo(PDM1.SetLanguage, True)
            Thread.CurrentThread.CurrentUICulture = ci

            Me.SuspendLayout()
            ' The old controls are detached but not disposed here. The event that led to this
            ' call, such as a menu click, may still be running on one of them. BeginInvoke posts
            ' DisposeControls to the message loop, so they are freed after the current handler
            ' returns.
            Dim oldControls(Me.Controls.Count - 1) As System.Windows.Forms.Control
            Me.Controls.CopyTo(oldControls, 0)
            Me.Controls.Clear()
            Me.BeginInvoke(New Action(Of System.Windows.Forms.Control())(AddressOf DisposeControls), New Object() {oldControls})
            Me.InitializeComponent()

        Else
            LanguageToolStripMenuItem.Visible = False
        End If

        ' Runs on whichever set of controls is now on the form, new or unchanged.
        PDM1.initializeform(Me)

        ' Step-0 layout: compact height, buttons at 123, both panels hidden, and Command2 enabled.
        Me.Height = 181
        Me.Width = 369
        Command1.Top = 123
        Command2.Top = 123
        Command2.Enabled = True
        regstat = 0

        Me.Text = "Belvofen " & Me.ProductName

        Frame1.Left = 8
        frmNew.Left = 8
        frmNew.Top = 4
        frmNew.Visible = False
        Frame1.Visible = False
        ' Clearing these ensures a rebuild never carries an earlier sample-database choice or
        ' matched admin login into a new pass through the wizard.
        issampledb = False
        tpass = ""
        tlogin = ""

        ' Put the saved mode choice back onto the current controls.
        Check1.Checked = reg1state
        Check2.Checked = reg2state
        Check3.Checked = reg3state

        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Called later through BeginInvoke with the controls SetMeUp detached, so they are freed after
    ''' the event that replaced them has finished.
    ''' </summary>
    Private Sub DisposeControls(ByVal oldControls() As System.Windows.Forms.Control)
        For Each oldControl As System.Windows.Forms.Control In oldControls
            oldControl.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' When the menu opens, only the item for the current language code is ticked. Any code other
    ''' than "en" or "es" leaves both unticked.
    ''' </summary>
    Private Sub LanguageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LanguageToolStripMenuItem.Click
        On Error Resume Next

        EnglishToolStripMenuItem.Checked = False
        SpanishToolStripMenuItem.Checked = False

        If PDM1.SetLanguage = "en" Then
            EnglishToolStripMenuItem.Checked = True
        ElseIf PDM1.SetLanguage = "es" Then
            SpanishToolStripMenuItem.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Main wizard step, chosen by regstat. Step 0 acts on the chosen mode, step 1 checks the
    ''' entries and either finishes or produces registration text, and step 2 takes an authorization
    ''' code or starts a trial. The bare End statements end the whole application, not just this
    ''' form.
    ''' </summary>
    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        Dim lcrec As Integer
        Dim resp As MsgBoxResult
        Dim adminpass As String
        Dim authcode As String
        Dim passline As String
        Dim wslocation As String
        Dim trialkey As Object

        On Error Resume Next

        If regstat = 0 Then
            Command2.Enabled = True
            ' First-time install: choose the sample database or a real folder, check for an
            ' existing password file, store the path, then open the step-1 panels.
            If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
                resp = MsgBox("WARNING - this option is for administrative first-time setup of " & Me.ProductName & " only.  Continue?", MsgBoxStyle.YesNo)
                If resp = MsgBoxResult.No Then
                    Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
                    Command1.Enabled = False
                    End
                End If
                My.Forms.frmWelcome.Show()
                resp = MsgBox("Use " & Me.ProductName & " sample database for initialization of first-time install?", MsgBoxStyle.YesNo)
' Retry target. The retry jumps set resp to No before returning here, so the sample-database
' choice is skipped and the folder browse runs again.
SelectDB:
                If resp = MsgBoxResult.Yes Then
                    ' The sample database lives under the local data path. The jump skips folder
                    ' creation, the password-file check and MakeNewDataPath, and goes straight to
                    ' saving the path.
                    PDM1.NetworkDrive = UCase(PDM1.LocalDataPath) & "SAMPLEDB\"
                    issampledb = True
                    GoTo UseSample
                End If
                issampledb = False
                MsgBox("First locate or create new database folder...", MsgBoxStyle.OkOnly)
                My.Forms.frmDirBrowse.ShowDialog()
                ' An empty browse result is taken as a cancel and ends the program.
                If PDM1.DirBrowsePath = "" Then
                    End
                End If
                PDM1.NetworkDrive = UCase(PDM1.DirBrowsePath)
                PDM1.SetDBName()
                If Not Directory.Exists(PDM1.NetworkDrive) Then
                    resp = MsgBox("Database folder '" & PDM1.NetworkDrive & "' cannot be found.  Create?", MsgBoxStyle.YesNo)
                    If resp = MsgBoxResult.Yes Then
                        My.Computer.FileSystem.CreateDirectory(PDM1.NetworkDrive)
                        ' Process pending messages before checking again whether the new folder
                        ' now exists.
                        Application.DoEvents()
                        If Not Directory.Exists(PDM1.NetworkDrive) Then
                            resp = MsgBox("Database folder creation unsuccessful.  Try again?", MsgBoxStyle.YesNo)
                            If resp = MsgBoxResult.Yes Then
                                resp = MsgBoxResult.No
                                GoTo SelectDB
                            End If
                            End
                        End If
                    Else
                        resp = MsgBox("Try to locate or create new database folder again?", MsgBoxStyle.YesNo)
                        If resp = MsgBoxResult.Yes Then
                            resp = MsgBoxResult.No
                            GoTo SelectDB
                        End If
                        End
                    End If
                End If

                ' An existing password file means this folder already holds a database. The typed
                ' password must equal field 2 of some line, and that line's field 1 becomes the
                ' login. With tpass and tlogin set, no new admin record is written later.
                If File.Exists(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW") Then
                    My.Forms.frmInput.Label1.Text = "WARNING - A " & Me.ProductName & " password security file has been found in the chosen database folder.  Enter an existing administrative password to continue."
                    My.Forms.frmInput.ShowDialog()
                    adminpass = Trim(My.Forms.frmInput.TextBox1.Text)
                    ' An empty entry or the literal text "CANCEL" ends the program.
                    If adminpass = "" Or adminpass = "CANCEL" Then
                        End
                    End If
                    PDM1.LoadPassfile(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", (My.Forms.frmNull.lstFile))
                    For lcrec = 0 To My.Forms.frmNull.lstFile.Items.Count - 1
                        passline = My.Forms.frmNull.lstFile.Items(lcrec).ToString()
                        If adminpass = PDM1.GetLineArg(passline, 2) Then
                            tpass = adminpass
                            tlogin = PDM1.GetLineArg(passline, 1)
                            Exit For
                        End If
                    Next
                    ' Without Exit For, the loop leaves lcrec one past the last index. With 3
                    ' lines and no match, lcrec ends at 3, which equals Count. A match leaves it
                    ' below Count. On no match, the folder is still saved to both registry hives
                    ' before ending.
                    If lcrec = My.Forms.frmNull.lstFile.Items.Count Then
                        MsgBox("Administrative password not valid.  Database folder set to existing database.  Restart " & Me.ProductName & " to continue.", MsgBoxStyle.OkOnly)
                        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive", PDM1.NetworkDrive)
                        ADVAPI32.RegSetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Belvofen\rennenia", "NetworkDrive", PDM1.NetworkDrive)
                        End
                    End If
                End If
                ' Only a chosen folder reaches this call. The sample path jumps past it.
                PDM1.MakeNewDataPath(PDM1.NetworkDrive)
UseSample:
                ' Store the database path under both the current-user and the local-machine hive.
                ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive", PDM1.NetworkDrive)
                ADVAPI32.RegSetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Belvofen\rennenia", "NetworkDrive", PDM1.NetworkDrive)
                txtLocation.Text = ""
                ' New admin: pre-fill ADMIN and select all five characters. With a matched admin,
                ' both password boxes and the user box get the found values, which passes the
                ' step-1 checks.
                If tpass = "" And tlogin = "" Then
                    MsgBox("Next, establish a new admin password and enter/edit Registration info...", MsgBoxStyle.OkOnly)
                    frmNew.Text = "Administrator Password"
                    txtPass.Text = ""
                    txtPassConf.Text = ""
                    txtUser.Text = "ADMIN"
                    txtUser.SelectionStart = 0
                    txtUser.SelectionLength = 5
                    txtUser.Select()
                    Me.Select()
                Else
                    txtPass.Text = tpass
                    txtPassConf.Text = tpass
                    txtUser.Text = tlogin
                End If
                ' Registration fields are pre-filled from REG.CFG when it exists. These are the
                ' same keys that step 1 writes into lstReg and saves to that file.
                If Not File.Exists(PDM1.NetworkDrive & "CONFIG\REG.CFG") Then
                    txtOrg.Text = ""
                    txtName.Text = ""
                    txtPhone.Text = ""
                    txtEmail.Text = ""
                Else
                    PDM1.LoadfiletoList(PDM1.NetworkDrive & "CONFIG\REG.CFG", lstReg)
                    txtOrg.Text = PDM1.LoadStrParam("Org=", lstReg)
                    txtName.Text = PDM1.LoadStrParam("Name=", lstReg)
                    txtPhone.Text = PDM1.LoadStrParam("Phone=", lstReg)
                    txtEmail.Text = PDM1.LoadStrParam("Email=", lstReg)
                End If
                txtAuth.Text = ""
                Command2.Text = "< Back"
                frmNew.Visible = True
                Frame1.Visible = True
                ' Computer name and MAC identity are shown, and later used for both the
                ' workstation record and the registration text.
                lblComp.Text = PDM1.computername
                lblMac.Text = PDM1.macident
                Me.Height = 284
                Command1.Top = 233
                Command2.Top = 233
                frmNew.Top = 8
                Frame1.Top = 115
                ' Enter step 1: taller form, buttons moved down, and Command2 now reads "< Back".
                regstat = 1
                Exit Sub
            End If

            ' Check1 or Check2: point this machine at an existing database folder. Unlike the
            ' first-time branch, the path is used as browsed, without upper-casing.
            MsgBox("Locate path to existing database...", MsgBoxStyle.OkOnly)
            My.Forms.frmDirBrowse.ShowDialog()
            If PDM1.DirBrowsePath = "" Then
                End
            End If
            PDM1.NetworkDrive = PDM1.DirBrowsePath
            PDM1.SetDBName()
            ' The current-user path is always saved. The machine-wide path is saved only when
            ' adding a workstation. A missing folder either ends the program or leaves step 0 so
            ' the user can retry.
            If Directory.Exists(PDM1.NetworkDrive) Then
                ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive", PDM1.NetworkDrive)
                If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
                    ADVAPI32.RegSetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Belvofen\rennenia", "NetworkDrive", PDM1.NetworkDrive)
                End If
                regstat = 1
            Else
                resp = MsgBox("Folder does not exist.  Try again?", MsgBoxStyle.YesNo)
                If resp = MsgBoxResult.No Then
                    End
                End If
                Exit Sub
            End If

            ' Adding a workstation: load the workstation list, ask for a location, and append a
            ' new record unless this computer is already listed. Both outcomes end the program.
            If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
                regstat = 1
                updatecomplist()
                wslocation = InputBox("Enter workstation location:")
                If wslocation = "" Then
                    MsgBox("Must enter location.", MsgBoxStyle.OkOnly)
                    ' Going back to step 0 means closing the form now quits the application.
                    regstat = 0
                    Exit Sub
                End If
                For lcrec = 0 To lstFile.Items.Count - 1
                    ' lstFile holds the cleaned WRKSTN2.PSW lines from updatecomplist. lcrec
                    ' stopping below Count means a matching computer name was found.
                    If PDM1.GetLineArg(lstFile.Items(lcrec).ToString(), 1) = PDM1.computername Then
                        Exit For
                    End If
                Next
                If lcrec < lstFile.Items.Count Then
                    MsgBox("Workstation already installed on " & Me.ProductName & " Network.  Restarting...", MsgBoxStyle.OkOnly)
                    ' Already registered: start the main executable from PDM1.LocalAppPath
                    ' minimized, then end this one.
                    Shell(PDM1.LocalAppPath & "pdmlynx.exe", AppWinStyle.MinimizedFocus)
                Else
                    ' New record fields, joined by PDM1.TB, are computer name, MAC identity, "U",
                    ' location and "XX". The setup paths write "V" and an authorization code in
                    ' those places, which fits the message below that this workstation is not yet
                    ' verified.
                    PDM1.WorkstationCredentials = PDM1.computername & PDM1.TB & PDM1.macident & PDM1.TB & "U" & PDM1.TB & wslocation & PDM1.TB & "XX"
                    PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\WRKSTN2.PSW", PDM1.WorkstationCredentials, True)
                    ' The value from PDM1.MakeTrlDateCode goes into a fixed registry location.
                    ' Every finishing path writes it, and the step-2 trial path reads it back
                    ' before checking the trial age.
                    ADVAPI32.RegSetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData\S-1-5-18\Components\7A94B81E00CFB48D947502FF375109E3", "394710BB53D8C02719ADB639FE5629C3", PDM1.MakeTrlDateCode())
                    MsgBox("New workstation '" & PDM1.computername & "' not yet verified.  Administrator can verify new workstation from any existing verified workstation on network.", MsgBoxStyle.OkOnly)
                End If
                End
            End If
            ' Check1 path: regstat is already 1, so closing does not end the program.
            Me.Close()
        ElseIf regstat = 1 Then
            ' Step 1 checks fields in order and stops at the first problem, moving focus to that
            ' field. Mismatched passwords clear both boxes so they are typed again.
            If txtUser.Text = "" Then
                MsgBox("Must enter username...", MsgBoxStyle.OkOnly)
                txtUser.Focus()
                Exit Sub
            End If
            If txtPass.Text = "" Then
                MsgBox("Must enter password...", MsgBoxStyle.OkOnly)
                txtPass.Focus()
                Exit Sub
            End If
            If txtPassConf.Text = "" Then
                MsgBox("Must enter password confirmation...", MsgBoxStyle.OkOnly)
                txtPassConf.Focus()
                Exit Sub
            End If
            If txtPass.Text <> txtPassConf.Text Then
                MsgBox("Password confirmation not the same.", MsgBoxStyle.OkOnly)
                txtPass.Text = ""
                txtPassConf.Text = ""
                txtPass.Focus()
                Exit Sub
            End If
            If txtLocation.Text = "" Then
                MsgBox("Must enter workstation location...", MsgBoxStyle.OkOnly)
                txtLocation.Focus()
                Exit Sub
            End If
            If txtOrg.Text = "" Then
                MsgBox("Must enter organization...", MsgBoxStyle.OkOnly)
                txtOrg.Focus()
                Exit Sub
            End If
            If txtName.Text = "" Then
                MsgBox("Must enter name...", MsgBoxStyle.OkOnly)
                txtName.Focus()
                Exit Sub
            End If
            If txtPhone.Text = "" Then
                MsgBox("Must enter telephone number...", MsgBoxStyle.OkOnly)
                txtPhone.Focus()
                Exit Sub
            End If
            If txtEmail.Text = "" Then
                MsgBox("Must enter email address...", MsgBoxStyle.OkOnly)
                txtEmail.Focus()
                Exit Sub
            End If
            ' ORG.CFG is created only when missing: a comment header, then the organization and
            ' administrator name from the form, plus empty entries for the images and the guide.
            If Not File.Exists(PDM1.NetworkDrive & "CONFIG\ORG.CFG") Then
                PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\ORG.CFG", "'Organization globals", False)
                PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\ORG.CFG", "Organization=" & txtOrg.Text, True)
                PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\ORG.CFG", "Administrator=" & txtName.Text, True)
                PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\ORG.CFG", "Login Image=", True)
                PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\ORG.CFG", "PDM Image=", True)
                PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\ORG.CFG", "Eng Guide=", True)
            End If
            ' The typed code is trimmed and reduced by getrootauth before CheckCompAuth tests it.
            ' An empty or wrong code falls through to the Else branch.
            authcode = PDM1.getrootauth(Trim(txtAuth.Text))
            If PDM1.CheckCompAuth(authcode) Then
                If tpass = "" And tlogin = "" Then
                    ' Admin record fields are user, password, a fixed numeric field, and two empty
                    ' trailing fields. It is written only when no existing admin was matched at
                    ' step 0.
                    PDM1.UserCredentials = txtUser.Text & PDM1.TB & txtPass.Text & PDM1.TB & Trim(Str(73758)) & PDM1.TB & PDM1.TB
                    PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", PDM1.UserCredentials, False)
                End If
                ' Verified workstation record with "V" and the trimmed code as typed, not the
                ' reduced form from getrootauth.
                PDM1.WorkstationCredentials = lblComp.Text & PDM1.TB & lblMac.Text & PDM1.TB & "V" & PDM1.TB & txtLocation.Text & PDM1.TB & Trim(txtAuth.Text)
                PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\WRKSTN2.PSW", PDM1.WorkstationCredentials, True)
                ADVAPI32.RegSetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData\S-1-5-18\Components\7A94B81E00CFB48D947502FF375109E3", "394710BB53D8C02719ADB639FE5629C3", PDM1.MakeTrlDateCode())
                PDM1.SetPDMoptions(Trim(txtAuth.Text))
                PDM1.UserName = txtUser.Text
                If issampledb Then
                    PDM1.SetForSampleDB()
                End If
                Me.Close()
            Else
                ' In this branch CheckCompAuth has already failed, so the test depends only on
                ' length. Any typed text is rejected as a wrong code, and an empty box leads to
                ' producing registration text.
                If Len(txtAuth.Text) > 0 And Not PDM1.CheckCompAuth(authcode) Then
                    MsgBox("Incorrect Authorization Code.", MsgBoxStyle.OkOnly)
                    txtAuth.Text = ""
                    txtAuth.Focus()
                Else
                    ' lstReg gets the key=value lines saved to REG.CFG, which step 0 reads back
                    ' later. txtReg gets a header plus the same pairs. The text is copied to the
                    ' clipboard, the form grows to 447 to show txtReg, and the wizard moves to
                    ' step 2.
                    lstReg.Items.Clear()
                    txtReg.Text = "Email all of this text to register@licensing.example" & PDM1.CRLF
                    txtReg.Text = txtReg.Text & "Version=" & PDM1.VersionText & PDM1.CRLF
                    txtReg.Text = txtReg.Text & "Serial=903592744315" & PDM1.CRLF
                    lstReg.Items.Add("Org=" & txtOrg.Text)
                    txtReg.Text = txtReg.Text & "Org=" & txtOrg.Text & PDM1.CRLF
                    lstReg.Items.Add("Name=" & txtName.Text)
                    txtReg.Text = txtReg.Text & "Name=" & txtName.Text & PDM1.CRLF
                    lstReg.Items.Add("Phone=" & txtPhone.Text)
                    txtReg.Text = txtReg.Text & "Phone=" & txtPhone.Text & PDM1.CRLF
                    lstReg.Items.Add("Email=" & txtEmail.Text)
                    txtReg.Text = txtReg.Text & "Email=" & txtEmail.Text & PDM1.CRLF
                    lstReg.Items.Add("Comp=" & lblComp.Text)
                    txtReg.Text = txtReg.Text & "Comp=" & lblComp.Text & PDM1.CRLF
                    lstReg.Items.Add("MACid=" & lblMac.Text)
                    txtReg.Text = txtReg.Text & "MACid=" & lblMac.Text
                    PDM1.WriteFileList(PDM1.NetworkDrive & "CONFIG\REG.CFG", lstReg, False)
                    Me.Height = 447
                    My.Computer.Clipboard.Clear()
                    My.Computer.Clipboard.SetText(txtReg.Text)
                    MsgBox("Registration info has been copied to clipboard.  Paste into web order form or email to 'register@licensing.example'.  Authorization code will be sent to '" & txtEmail.Text & "' within 24 hours.", MsgBoxStyle.OkOnly)
                    regstat = 2
                End If
            End If
            Exit Sub
        ElseIf regstat = 2 Then
            ' Step 2 with an empty code box offers a time-limited run. Answering No only moves
            ' focus to the code box.
            If txtAuth.Text = "" Then
                resp = MsgBox("Run with Limited-Time License and enter Authorization Code later?", MsgBoxStyle.YesNo)
                If resp = MsgBoxResult.Yes Then
                    If tpass = "" And tlogin = "" Then
                        PDM1.UserCredentials = txtUser.Text & PDM1.TB & txtPass.Text & PDM1.TB & Trim(Str(73758)) & PDM1.TB & PDM1.TB
                        PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", PDM1.UserCredentials, False)
                    End If
                    ' If a date code was stored earlier and PDM1.GetDaysSinceInstall reports more
                    ' than 30 days, the trial is refused and the program ends.
                    trialkey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData\S-1-5-18\Components\7A94B81E00CFB48D947502FF375109E3", True).GetValue("394710BB53D8C02719ADB639FE5629C3")
                    If trialkey IsNot Nothing Then
                        If PDM1.GetDaysSinceInstall() > 30 Then
                            MsgBox("Trial period has been exceeded.  Contact your " & Me.ProductName & " administrator or representative to obtain a new trial or full authorization code.", MsgBoxStyle.OkOnly)
                            End
                        End If
                    End If
                    ' This only warns that a workstation file already exists. Setup still goes on
                    ' and appends another record.
                    If File.Exists(PDM1.NetworkDrive & "CONFIG\WRKSTN2.PSW") Then
                        MsgBox("NOTICE - A workstation password file already exists in database at: " & PDM1.NetworkDrive & ", which indicates that the 'First time install or re-install for this site license' setup has already been performed.  It is recommended to use the 'Add new workstation to PDMLynx network' setup option for future workstation installs.", MsgBoxStyle.OkOnly)
                    End If
                    ADVAPI32.RegSetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData\S-1-5-18\Components\7A94B81E00CFB48D947502FF375109E3", "394710BB53D8C02719ADB639FE5629C3", PDM1.MakeTrlDateCode())
                    PDM1.trialmode = True
                    ' The trial ends 30 days after today: the OLE Automation day number plus 30,
                    ' turned back into a date and then into the form MakeAbsoluteHexDate expects.
                    PDM1.TrialEndDate = PDM1.MakeAbsoluteHexDate(CStr(System.DateTime.FromOADate(Today.ToOADate() + 30)))
                    ' Trial limits: at most two editors, and the listed features are switched off.
                    PDM1.max_editors = 2
                    PDM1.PRODCONFIG_VIEW = False
                    PDM1.EXTDATA = False
                    PDM1.WORK_MGR = False
                    PDM1.SALES_ENTRY = False
                    PDM1.BACKLOG_VIEW = False
                    PDM1.SHIP_LOG = False
                    PDM1.RMA_ACCESS = False
                    ' No code was typed, so one is derived from the computer name and MAC
                    ' identity. It goes into the workstation record and into SetPDMoptions.
                    authcode = PDM1.GetFullAuth((lblComp.Text), (lblMac.Text))
                    PDM1.WorkstationCredentials = lblComp.Text & PDM1.TB & lblMac.Text & PDM1.TB & "V" & PDM1.TB & txtLocation.Text & PDM1.TB & authcode
                    PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\WRKSTN2.PSW", PDM1.WorkstationCredentials, True)
                    PDM1.SetPDMoptions(authcode)
                    PDM1.UserName = txtUser.Text
                    If issampledb Then
                        PDM1.SetForSampleDB()
                    End If
                    Me.Close()
                Else
                    txtAuth.Focus()
                End If
            Else
                ' Step 2 with a code follows the step-1 success path, except that ORG.CFG is not
                ' touched here. A wrong code clears the box, and the wizard stays at step 2.
                authcode = PDM1.getrootauth(Trim(txtAuth.Text))
                If PDM1.CheckCompAuth(authcode) Then
                    If tpass = "" And tlogin = "" Then
                        PDM1.UserCredentials = txtUser.Text & PDM1.TB & txtPass.Text & PDM1.TB & Trim(Str(73758)) & PDM1.TB & PDM1.TB
                        PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", PDM1.UserCredentials, False)
                    End If
                    ADVAPI32.RegSetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData\S-1-5-18\Components\7A94B81E00CFB48D947502FF375109E3", "394710BB53D8C02719ADB639FE5629C3", PDM1.MakeTrlDateCode())
                    PDM1.WorkstationCredentials = lblComp.Text & PDM1.TB & lblMac.Text & PDM1.TB & "V" & PDM1.TB & txtLocation.Text & PDM1.TB & Trim(txtAuth.Text)
                    PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\WRKSTN2.PSW", PDM1.WorkstationCredentials, True)
                    PDM1.SetPDMoptions(Trim(txtAuth.Text))
                    PDM1.UserName = txtUser.Text
                    If issampledb Then
                        PDM1.SetForSampleDB()
                    End If
                    Me.Close()
                Else
                    MsgBox("Incorrect Authorization Code.", MsgBoxStyle.OkOnly)
                    txtAuth.Text = ""
                    txtAuth.Focus()
                End If
            End If
        End If
    End Sub
	
End Class
