Option Strict Off
Option Explicit On

''' <summary>
''' Greeting shown beside the prompts of the administrative first-time setup.
''' </summary>
Friend Class frmWelcome
	Inherits System.Windows.Forms.Form

	Private Sub frmWelcome_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		lblTitle.Text = "Welcome to " & Me.ProductName
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub
End Class
