Option Strict Off
Option Explicit On

''' <summary>
''' Progress of an ECO undo: frmECO.UndoPNECO makes Picture1(n) visible as step n is done, and
''' enables Command1 when every row is undone.
''' </summary>
Friend Class frmUndoECO
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Hides every step mark before the next row is undone.
	''' </summary>
	Public Sub clearall()
		Dim n As Short
		For n = 0 To 8
			Picture1(n).Visible = False
		Next n
	End Sub

	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		Me.Close()
	End Sub
End Class
