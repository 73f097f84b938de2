Option Strict Off
Option Explicit On

''' <summary>
''' Read-only text viewer. Callers either fill lstView themselves and leave lblfile empty, or put
''' a file's path in lblfile, which loads that file's lines into lstView.
''' </summary>
Friend Class frmViewer
	Inherits System.Windows.Forms.Form

	Private Sub lblfile_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblfile.TextChanged
		On Error Resume Next
		If lblfile.Text <> "" Then LoadfiletoList(lblfile.Text, lstView)
	End Sub
End Class
