Option Strict Off
Option Explicit On

''' <summary>
''' Single-line entry dialog; all of its setup is in the designer file.
''' </summary>
Friend Class frmTextInput
	Inherits System.Windows.Forms.Form
	
    Private Sub frmTextInput_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub
End Class
