Option Strict Off
Option Explicit On

''' <summary>
''' Modal password prompt. Callers set Label1 and read TextBox1 after ShowDialog; Cancel leaves
''' "CANCEL" in TextBox1.
''' </summary>
Friend Class frmInput
	Inherits System.Windows.Forms.Form

	Private Sub frmInput_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.VisibleChanged
		If Me.Visible Then TextBox1.Select()
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		TextBox1.Text = "CANCEL"
		Me.Close()
	End Sub
End Class
