Option Strict Off
Option Explicit On

''' <summary>
''' Shows the program's name, and its version and copyright from the assembly information.
''' </summary>
Friend Class frmAbout
	Inherits System.Windows.Forms.Form

	Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Text = "About " & Me.ProductName
		lblTitle.Text = Me.ProductName
		With My.Application.Info
			lblVersion.Text = "Version " & .Version.ToString
			lblCopyright.Text = Trim(.Copyright & " " & .CompanyName)
		End With
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Me.Close()
	End Sub
End Class
