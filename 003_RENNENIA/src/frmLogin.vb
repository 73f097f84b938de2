Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmLogin
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Index into frmNull.lstPass of the account whose password is being changed. mnuChange_Click
	''' sets it, and cmdStart_CheckedChanged uses it to check the name and to rewrite that row.
	''' </summary>
	Dim PassIndex As Integer
	
    ''' <summary>
    ''' Success and failure are signalled through txtUser.Text. On a match, the user globals are
    ''' filled and the box keeps the name. On no match, the box is cleared, and every caller tests
    ''' for that empty box before continuing.
    ''' </summary>
    Private Sub CheckPassword()
        On Error Resume Next
        Dim pass As String
		Dim i As Integer

		Dim passdebug As Boolean = False
		
		' The "-DEBUG" marker is taken off the name with GetLeftOf before the lookup, so the
		' account is matched without it. Debug mode is only granted further down, once the
		' credentials match and the account passes IsUserAllowed(ADMINISTER).
		If InStr(txtUser.Text,  "-DEBUG") > 0 Then
            txtUser.Text = PDM1.GetLeftOf(txtUser.Text, "-DEBUG")
            passdebug = True
        Else
            passdebug = False
		End If
        ' This is a linear scan where the first matching row wins. Both sides are trimmed before
        ' comparing, and typed names arrive upper-cased by txtuser_KeyPress.
        For i = 0 To frmNull.lstPass.Items.Count - 1
            UserCredentials = frmNull.lstPass.Items(i).ToString
            UserName = GetLineArg(UserCredentials, 1)
            pass = GetLineArg(UserCredentials, 2)
            If Trim(txtUser.Text) = Trim(UserName) And Trim(txtPass.Text) = Trim(pass) Then
                ' Fields 3 to 6 of the matched row give level, full name, department and email.
                ' Val turns a non-numeric level field into 0.
                level = Val(GetLineArg(UserCredentials, 3))
                UserFullName = GetLineArg(UserCredentials, 4)
                UserDept = GetLineArg(UserCredentials, 5)
                UserEmail = GetLineArg(UserCredentials, 6)
				
				If passdebug And IsUserAllowed(ADMINISTER) Then '16
					debugmode = True
				End If
                Exit Sub
            End If
            ' DoEvents lets the form repaint between rows while a long list is scanned.
            System.Windows.Forms.Application.DoEvents()
        Next 
        ' This is reached only when no row matched, including when lstPass is empty.
        ' UserCredentials is cleared so no earlier login carries over.
        MsgBox("Name/Password not recognized.")
        txtUser.Text = ""
        txtPass.Text = ""
        UserCredentials = ""
        txtUser.Focus()
    End Sub
	
    ''' <summary>
    ''' Finds this machine's row in frmNull.lstComp by comparing field 1 with computername. A row
    ''' only counts as verified when field 3 is exactly "V". An unlisted machine is offered the
    ''' install dialog, and answering No ends the program. A listed but unverified machine always
    ''' ends the program after the message.
    ''' </summary>
    Private Sub CheckComputer()
        On Error Resume Next
        Dim answer As Microsoft.VisualBasic.MsgBoxResult
		Dim test As String
		Dim comp As String

        comp = ""
        On Error Resume Next
        Dim instr As Boolean
        Dim onpdm As Boolean
        instr = False
        onpdm = False
        Dim mypath As String
		Dim mypasslevel As String
        Dim myusername As String

        Dim i As Integer
        Dim CompLine As String = ""

        ' The first row whose field 1 equals computername wins, and its fields 2 to 5 are read.
        For i = 0 To frmNull.lstComp.Items.Count - 1
            CompLine = frmNull.lstComp.Items(i).ToString
			test = GetLineArg(CompLine, 1)
			
            If test = computername Then
                myusername = GetLineArg(CompLine, 2)
                mypasslevel = GetLineArg(CompLine, 3)
                mypath = GetLineArg(CompLine, 4)
                comp = GetLineArg(CompLine, 5)
                instr = True
                If mypasslevel = "V" Then
                    onpdm = True
                End If
                Exit For
            End If
        Next 
        ' When no row matched, CompLine still holds the last row scanned, or "" for an empty list.
        ' comp stays "", and those values are what reach WorkstationCredentials and SetPDMoptions.
        If Not instr Then
            answer = MsgBox("Computer not yet installed on PDM network.  Start install process?", MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.Yes Then
                frmStartup.Check2.CheckState = System.Windows.Forms.CheckState.Checked
                frmStartup.ShowDialog()
            Else
                End
            End If
        Else
			If Not onpdm Then
                MsgBox("Computer not yet verified on PDM network.  See Administrator.")
                End
			End If
        End If
        WorkstationCredentials = CompLine

        SetPDMoptions(comp)
    End Sub
	
	''' <summary>
	''' Enter in the confirmation box runs the same routine as pressing the start button.
	''' </summary>
	Private Sub txtConfirm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConfirm.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        On Error Resume Next

        If KeyAscii = 13 Then
            cmdStart_CheckedChanged(cmdStart, New System.EventArgs())
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
	
	Private Sub txtConfirm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConfirm.KeyUp
        On Error Resume Next

		If e.KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
	''' <summary>
	''' Enter or Tab clears the password box and moves focus there. Every other key is upper-cased,
	''' so the name box only ever holds capitals.
	''' </summary>
	Private Sub txtuser_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtUser.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next

        If KeyAscii = 13 Or KeyAscii = 9 Then
            txtPass.Text = ""
            txtPass.Focus()
        Else
            KeyAscii = AscW(UCase(ChrW(KeyAscii)))
        End If
        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
	
	Private Sub txtUser_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtUser.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
	''' <summary>
	''' Puts the form into password-change mode. The current credentials must first pass
	''' CheckPassword. The password box is then cleared to take the new password, and the matching
	''' row index is stored in PassIndex. mnuChange is checked, which is the flag
	''' cmdStart_CheckedChanged reads.
	''' </summary>
	Private Sub mnuChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChange.Click
	     Dim i As Integer, User As String
        On Error Resume Next

        If txtUser.Text = "" Or txtPass.Text = "" Then
            MsgBox("Enter existing username/password first.")
            txtUser.Focus()
            Exit Sub
        Else
            CheckPassword()
        End If
        ' CheckPassword clears txtUser on failure, so an empty box here means the old credentials
        ' were wrong.
        If txtUser.Text <> "" Then
            Label2.Text = "New password"
            lblConfirm.Visible = True
            txtConfirm.Visible = True
            txtPass.Text = ""
            txtPass.Focus()
            For i = 0 To frmNull.lstPass.Items.Count - 1
                User = frmNull.lstPass.Items(i).ToString
                ' Field 1 is compared untrimmed and case-sensitively. If no row matches, mnuChange
                ' stays unchecked and the change branch in cmdStart is skipped.
                If Trim(txtUser.Text) = GetLineArg(User, 1) Then
                    level = Val(GetLineArg(User, 3))
                    mnuChange.Checked = True
                    PassIndex = i
                    Exit Sub
                End If
            Next 
        End If
    End Sub
	
	''' <summary>
	''' Lets the user pick an executable as the text viewer and stores its path under the Viewer
	''' value. Cancelling the prompt or the dialog, or getting an empty file name back, leaves the
	''' stored value unchanged.
	''' </summary>
	Private Sub mnuViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewer.Click
        Dim test As String, myKey As String, mySubKey As String
        On Error Resume Next

        myKey = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
        mySubKey = "Viewer"
        ' The stored value is upper-cased only for the prompt. The path written back later is
        ' exactly the one the dialog returns.
        test = UCase(RegGetValue(myKey, mySubKey))
        Dim answer As Microsoft.VisualBasic.MsgBoxResult
        If test <> "" Then
            answer = MsgBox("Current text viewer is: " & test & ".  Browse for different viewer?", MsgBoxStyle.YesNo)
        Else
            answer = MsgBox("Text viewer currently not set.  Browse to set viewer?", MsgBoxStyle.YesNo)
        End If

        If answer = MsgBoxResult.No Then Exit Sub

        CommonDialog1Open.Title = "Select new Text Viewer program."
        CommonDialog1Open.InitialDirectory = "C:\"
        CommonDialog1Open.Filter = "Text Viewer programs (*.exe)|*.exe|All files (*.*)|*.*"
        CommonDialog1Open.FileName = ""
        Dim result As DialogResult

        result = CommonDialog1Open.ShowDialog

        If result = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        test = CommonDialog1Open.FileName
        If test = "" Then Exit Sub
        mySubKey = "Viewer"
        myKey = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
        RegSetValue(myKey, mySubKey, test)
    End Sub
	
	''' <summary>
	''' Shows the registration file, but only after the user and the workstation both pass their
	''' checks. CheckComputer can end the program on an unknown or unverified machine. The file is
	''' copied from the network CONFIG folder to register.txt on the local drive, and that copy is
	''' opened in Notepad.
	''' </summary>
	Private Sub mnuRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        Dim temp As String
        On Error Resume Next
        CheckPassword()
        If txtUser.Text = "" Then
            Exit Sub
        End If
        CheckComputer()
        If txtUser.Text <> "" Then
            If PDM1.IsUserAllowed(ADMINISTER) Or PDM1.IsUserAllowed(ENG_MGR) Then
                FileCopy(PDM1.NetworkDrive & "CONFIG\REG.CFG", PDM1.LocalDrive & "register.txt")
                temp = "notepad.exe """ & PDM1.LocalDrive & "register.txt"""
                Shell(temp, AppWinStyle.NormalFocus)
            Else
                MsgBox("Not authorized to view registration info.")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Pressing the button sets it to Checked, and this handler sets it back to Unchecked. That
    ''' raises CheckedChanged again, so the login below runs in that nested call. Direct calls from
    ''' key handlers arrive already Unchecked and go straight to the login.
    ''' </summary>
    Private Sub cmdStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.CheckedChanged
        Dim i As Integer
        On Error Resume Next

        If cmdStart.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdStart.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If

        'Case where amin in debug mode already and calls login (F2)
        If PDM1.debugmode Then
            ' In debug mode, username and password are not checked at all. The fixed DEBUG
            ' identity is assigned and the main form opens.
            UserName = "DEBUG"
            level = 98303 'highest level
            txtUser.Text = " "
            debugmode = True
            trialmode = False
            'refresh tree based on trial mode
            frmPDM.Show()
            Hide()
            Exit Sub
        End If

        If txtUser.Text = "" Then
            MsgBox("Must enter username.")
            txtUser.Focus()
            Exit Sub
        End If

        If txtPass.Text = "" Then
            MsgBox("Must enter password.")
            txtPass.Focus()
            Exit Sub
        End If
        ' The confirmation is required only while its box is visible, which means only during a
        ' password change.
        If txtConfirm.Visible = True Then
            If txtConfirm.Text = "" Then
                MsgBox("Must enter password confirmation.")
                txtConfirm.Focus()
                Exit Sub
            End If
        End If

        Dim tempstring As String
        ' A first press in change mode with the confirmation hidden only reveals that box and
        ' waits for a second press.
        If mnuChange.Checked Then
            If Not txtConfirm.Visible Then
                lblConfirm.Visible = True
                txtConfirm.Visible = True
                txtConfirm.Focus()
                Exit Sub
            End If
            ' A password change is also refused for a name that isn't the signed-in account's.
            If txtPass.Text <> txtConfirm.Text OrElse UCase(Trim(txtUser.Text)) <> UCase(Trim(GetLineArg(frmNull.lstPass.Items(PassIndex).ToString, 1))) Then
                If txtPass.Text <> txtConfirm.Text Then MsgBox("New password and confirmation do not match.") Else MsgBox("Name/Password not recognized.")
				
				' Leaves change mode and puts the form back in its normal login layout, with both
				' boxes and the confirmation cleared.
				mnuChange.Checked = False
				txtUser.Text = ""
				txtUser.Focus()
				txtPass.Text = ""
				lblConfirm.Visible = False
				txtConfirm.Text = ""
				txtConfirm.Visible = False
				Label2.Text = "Password"
				
				Exit Sub
			End If
			
			Dim ID As Integer
			' Re-finds the row by comparing, case-insensitively, the text before the first TB with
			' the typed name. If nothing matches, PassIndex keeps the value set in
			' mnuChange_Click.
			For i = 0 To frmNull.lstPass.Items.Count - 1
				If UCase(Trim(txtUser.Text)) = UCase(Microsoft.VisualBasic.Left(frmNull.lstPass.Items(i).ToString, InStr(frmNull.lstPass.Items(i).ToString, TB) - 1)) Then
					PassIndex = i
					Exit For
				End If
			Next 
			tempstring = frmNull.lstPass.Items(PassIndex).ToString
			'Need to strip off first two fields before storing new texbox info
			tempstring = Microsoft.VisualBasic.Right(tempstring, Len(tempstring) - InStr(tempstring, TB))
			tempstring = Microsoft.VisualBasic.Right(tempstring, Len(tempstring) - InStr(tempstring, TB))
			
            ' The row is rebuilt with the trimmed name, the new password and the untouched
            ' remaining fields, then written back to the current database's PCHECK2.PSW.
            VB6.SetItemString(frmNull.lstPass, PassIndex, Trim(txtUser.Text) & TB & Trim(txtPass.Text) & TB & tempstring)
			WritePassFileList(NetworkDrive & "CONFIG\PCHECK2.PSW", frmNull.lstPass, False)
			
			'Case now, where not yet registered on main database
			If System.IO.File.Exists(NetworkDrive & "CONFIG\dblist.dat") Then
				LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", frmNull.lstDBs)
				For i = 0 To frmNull.lstDBs.Items.Count - 1
					Dim dbName As String
					dbName = Trim(UCase(GetLineArg(frmNull.lstDBs.Items(i).ToString, 2)))
					If dbName = "SAMPLE" Then dbName = LocalDataPath & "SAMPLEDB\"
					If dbName <> Trim(UCase(NetworkDrive)) Then
						If GetFileDateModified(dbName & "CONFIG\PCHECK2.PSW") <> GetFileDateModified(NetworkDrive & "CONFIG\PCHECK2.PSW") Then
							' The other database's file is loaded into the shared lstPass. For
							' that reason the current file is reloaded once the loop ends. An ID
							' of -1 means the name is not in that database, and its file is left
							' unwritten.
							LoadPassfile(dbName & "CONFIG\PCHECK2.PSW", frmNull.lstPass)
							ID = StringInList(frmNull.lstPass, txtUser.Text & TB, True, 0)
							If ID > -1 Then
                                VB6.SetItemString(frmNull.lstPass, ID, Trim(txtUser.Text) & TB & Trim(txtPass.Text) & TB & tempstring)
								WritePassFileList(dbName & "CONFIG\PCHECK2.PSW", frmNull.lstPass, False)
							End If
						End If
					End If
				Next 
				LoadPassfile(NetworkDrive & "CONFIG\PCHECK2.PSW", frmNull.lstPass)
			End If
			
			' After a change, control falls through to the normal login. CheckPassword then
			' verifies the new password against the reloaded list.
			cmdStart.Enabled = True
			cmdStart.Focus()
			mnuChange.Checked = False
		End If
		
        ' Each check signals failure by clearing txtUser, and CheckComputer may also end the
        ' program. The form is hidden only when both checks pass.
        CheckPassword()
        If txtUser.Text = "" Then Exit Sub
        CheckComputer()
        If txtUser.Text = "" Then Exit Sub
		Hide()
		System.Windows.Forms.Application.DoEvents()
		' Trial mode opens frmTrial modally. Otherwise frmPDM is shown.
		If trialmode Then
            frmTrial.ShowDialog()
        Else
            frmPDM.Show()
        End If
	End Sub
	
	Private Sub txtUser_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUser.MouseEnter
        On Error Resume Next

        HelpID = "Login"
    End Sub
	
    ''' <summary>
    ''' Both lists are reloaded on every activation, so the next login reads the latest password and
    ''' workstation files from the network drive.
    ''' </summary>
    Private Sub frmLogin_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        On Error Resume Next
				
		LoadPassfile(NetworkDrive & "CONFIG\PCHECK2.PSW", frmNull.lstPass)
		LoadPassfile(NetworkDrive & "CONFIG\WRKSTN2.PSW", frmNull.lstComp)
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        GlobalAssign()
        SetMeUp()
    End Sub
	
	''' <summary>
	''' In change mode, Enter or Tab clears the confirmation box and moves to it. Otherwise Enter
	''' logs in and Tab only focuses the start button.
	''' </summary>
	Private Sub txtPass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPass.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)
        On Error Resume Next

		If KeyAscii = 9 Or KeyAscii = 13 Then
			If txtConfirm.Visible = True Then
				txtConfirm.Text = ""
				txtConfirm.Focus()
			Else
                If KeyAscii = 13 Then
                    cmdStart_CheckedChanged(cmdStart, New System.EventArgs())
                Else
                    cmdStart.Focus()
                End If
			End If
		End If
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtPass_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPass.MouseEnter
        On Error Resume Next
        HelpID = "Login"
    End Sub

    Private Sub txtPass_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPass.KeyUp
        On Error Resume Next

        If e.KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
    End Sub

    Private Sub cmdStart_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStart.MouseEnter
        On Error Resume Next
        HelpID = "Login"
    End Sub

    Private Sub cmdStart_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdStart.KeyUp
        Dim KeyCode As Integer = e.KeyCode
        On Error Resume Next

        If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
    End Sub

    Private Sub cmdStart_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmdStart.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        On Error Resume Next
        If KeyAscii = 13 Then cmdStart_CheckedChanged(cmdStart, New System.EventArgs())
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub Picture1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Picture1.MouseEnter
        On Error Resume Next
        HelpID = "SetLoginImage"
    End Sub

    Private Sub txtConfirm_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConfirm.MouseEnter
        On Error Resume Next
        HelpID = "ChangePassword"
    End Sub

    ''' <summary>
    ''' Syncs the language check marks with SetLanguage whenever the menu is opened. Any value other
    ''' than "en" or "es" leaves both unchecked.
    ''' </summary>
    Private Sub mnuPassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPassword.Click
        On Error Resume Next
        EnglishToolStripMenuItem.Checked = False
        SpanishToolStripMenuItem.Checked = False

        If SetLanguage = "en" Then
            EnglishToolStripMenuItem.Checked = True
        ElseIf SetLanguage = "es" Then
            SpanishToolStripMenuItem.Checked = True
        End If
    End Sub
	
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MsgBox(My.Resources.cannotfind)

    End Sub
	
	''' <summary>
	''' The choice is saved to the registry and the form is rebuilt at once under the new culture.
	''' </summary>
	Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
		On Error Resume Next
		SetLanguage = "en"
		Call RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "Language", "en")
		SetMeUp()
	End Sub
	
	Private Sub SpanishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpanishToolStripMenuItem.Click
        On Error Resume Next
        SetLanguage = "es"
        Call RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "Language", "es")
        SetMeUp()
    End Sub

    ''' <summary>
    ''' Rebuilds the form for the current language and login picture. With MultiLanguage on, all
    ''' controls are discarded and InitializeComponent runs again under the new UI culture, so the
    ''' localized resources load. The picture shown before the rebuild is kept in oldPic, so it can
    ''' be disposed once it has been replaced.
    ''' </summary>
    Public Sub SetMeUp()
        On Error Resume Next

        Me.Visible = False
        Dim oldPic As System.Drawing.Image = Picture1.Image
		Dim myCulture As System.Globalization.CultureInfo
        If MultiLanguage Then
            SetLanguageToolStripMenuItem.Visible = True
            myCulture = New System.Globalization.CultureInfo(SetLanguage, True)
            System.Threading.Thread.CurrentThread.CurrentUICulture = myCulture
            Me.SuspendLayout()
            Me.Controls.Clear()
            InitializeComponent()
        Else
            SetLanguageToolStripMenuItem.Visible = False
        End If

        initializeform(Me)
        ' The height is reset after initializeform, which keeps the form short while the
        ' confirmation row is hidden.
        Me.Height = 214

        txtConfirm.Visible = False
        lblConfirm.Visible = False

        ' The designer's picture is captured on the first call only and serves as the fallback
        ' whenever no custom picture file exists.
        If LoginpicDefault Is Nothing Then
            LoginpicDefault = Picture1.Image
        End If

        If Loginpic <> "" And System.IO.File.Exists(Loginpic) Then
            Picture1.Image = System.Drawing.Image.FromFile(Loginpic.Replace("\", IO.Path.DirectorySeparatorChar))
        Else
            Picture1.Image = LoginpicDefault
        End If
        ' The old image is disposed only when it is neither the shared default nor the image now
        ' shown.
        If oldPic IsNot Nothing AndAlso oldPic IsNot LoginpicDefault AndAlso oldPic IsNot Picture1.Image Then
            oldPic.Dispose()
        End If

        ' When debug mode is already on, the lists are loaded and the start routine runs at once,
        ' without waiting for input.
        If debugmode Then
            frmLogin_Activated(Me, New System.EventArgs())
            cmdStart_CheckedChanged(cmdStart, New System.EventArgs())
        End If
        Me.Visible = True
    End Sub

    Private Sub SelectDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectDatabaseToolStripMenuItem.Click
        'Add menu option that will set key showDBChoices to TRUE and call reselect database form RENNENIA
        On Error Resume Next

        ' The flag is written before GlobalAssign runs. Both credential boxes are cleared so that
        ' nothing typed carries over into the rebuilt form.
        Call RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "ShowDBChoices", "YES")
        GlobalAssign()
        Me.Text = "Login"
        txtUser.Text = ""
        txtPass.Text = ""
        Call SetMeUp()

    End Sub
End Class
