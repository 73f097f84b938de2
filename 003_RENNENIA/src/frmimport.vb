Option Strict Off
Option Explicit On

''' <summary>
''' External database information for CurrentImportKey, asked for the same way as frmWatch's
''' status: an empty "key.alk" trigger in the Alliance6 folder is answered by the external system
''' with "key.TXT", whose lines are listed here. No answer within 30 s is a timeout.
''' </summary>
Friend Class frmimport
	Inherits System.Windows.Forms.Form
	Dim Seconds As Integer

	Private Sub frmimport_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.VisibleChanged
		On Error Resume Next
		If Not Me.Visible Then Exit Sub
		Me.Text = "XDB Info: " & CurrentImportKey
		Label1.Text = "Waiting for external database..."
		List1.Items.Clear()
		' The old answer goes before the trigger is written, so a stale one is never shown.
		DeleteFile(NetworkDrive & ExportPath & CurrentImportKey & ".TXT", False)
		WriteFileLine(NetworkDrive & ExportPath & CurrentImportKey & ".alk", "", False)
		Seconds = 0
		Timer1.Enabled = True
	End Sub

	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
		On Error Resume Next
		Seconds = Seconds + 1
		If System.IO.File.Exists(NetworkDrive & ExportPath & CurrentImportKey & ".TXT") Then
			Timer1.Enabled = False
			Label1.Text = "Part Status:"
			LoadfiletoList(NetworkDrive & ExportPath & CurrentImportKey & ".TXT", List1)
		ElseIf Seconds >= 30 Then
			Timer1.Enabled = False
			MsgBox("Import access timeout.")
			' The trigger is removed so that no late answer is made for a closed form.
			DeleteFile(NetworkDrive & ExportPath & CurrentImportKey & ".alk", False)
			Me.Close()
		End If
	End Sub

	Private Sub frmimport_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		On Error Resume Next
		Timer1.Enabled = False
		DeleteFile(NetworkDrive & ExportPath & CurrentImportKey & ".TXT", False)
	End Sub
End Class
