' Lets the user pick a directory through drive and directory list controls or by typing, then
' closes, leaving the choice in the shared DirBrowsePath. OK and Enter both upper-case the path
' and append a trailing backslash, while Cancel clears it and sets newdocoutstat to "CANCEL". Load
' reads back the path that OK last stored, so the dialog reopens where the user left off.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmDirBrowse
    Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Both buttons act as push buttons: a checked state is reset at once, and the unchecked change
	''' event this raises is the one that does the work.
	''' </summary>
	Private Sub Command1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.CheckStateChanged
		On Error Resume Next
		If Command1.CheckState = System.Windows.Forms.CheckState.Checked Then
			Command1.CheckState = System.Windows.Forms.CheckState.Unchecked
			Exit Sub
		End If
		newdocoutstat = "CANCEL"
		DirBrowsePath = ""
		Me.Close()
	End Sub
	
	Private Sub Command2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.CheckStateChanged
		On Error Resume Next
		If Command2.CheckState = System.Windows.Forms.CheckState.Checked Then
			Command2.CheckState = System.Windows.Forms.CheckState.Unchecked
			Exit Sub
		End If
		DirBrowsePath = UCase(txtDir.Text)
		If VB.Right(DirBrowsePath, 1) <> "\" Then DirBrowsePath = DirBrowsePath & "\"
		' Only an existing directory is remembered; pressing Enter in the text box closes without
		' storing anything.
		If System.IO.Directory.Exists(DirBrowsePath) Then
			Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastDirBrowsePath", DirBrowsePath)
		End If
		Me.Close()
		System.Windows.Forms.Application.DoEvents()
	End Sub
	
	Private Sub Dir1_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Dir1.Change
		On Error Resume Next
		txtDir.Text = UCase(Dir1.Path)
	End Sub
	
	Private Sub Drive1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Drive1.MouseClick
		
		
	End Sub
	
	Private Sub frmDirBrowse_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim mydir As String
		On Error Resume Next
		initializeform((Me))
		mydir = ADVAPI32.RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastDirBrowsePath")
		' A missing or empty stored path leaves the directory list at its default location.
		If System.IO.Directory.Exists(mydir) Then Dir1.Path = mydir
		txtDir.Text = UCase(Dir1.Path)
	End Sub
	
	Private Sub txtDir_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDir.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		On Error Resume Next
		' The key is upper-cased before the filter check, so filenamechars only ever sees
		' upper-case codes.
		KeyAscii = Asc(UCase(Chr(KeyAscii)))
		If KeyAscii = 13 Then
			DirBrowsePath = UCase(txtDir.Text)
			If VB.Right(DirBrowsePath, 1) <> "\" Then DirBrowsePath = DirBrowsePath & "\"
			Me.Close()
			Exit Sub
		Else
			' Rejected keys become 0 and are marked handled, so the text box drops them.
			If filenamechars(KeyAscii) = False Then KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub
	
	Private Sub Dir1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Dir1.MouseClick
		On Error Resume Next
		With Dir1
			' A single click moves the list into the clicked entry rather than only selecting it.
			.Path = .DirList(.DirListIndex)
		End With
	End Sub
	
	Private Sub Command2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.CheckedChanged
		
	End Sub
	
	Private Sub Drive1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Drive1.SelectedValueChanged
		On Error Resume Next
		' Moving the directory list raises its Change event, which refreshes txtDir.
		Dir1.Path = Drive1.Drive
	End Sub
End Class
