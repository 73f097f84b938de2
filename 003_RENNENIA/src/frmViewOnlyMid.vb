Option Strict Off
Option Explicit On

''' <summary>
''' Brief notice in the middle of the screen for AlertMode: ViewOnlyMidText in the OLE colour
''' ViewOnlyMidColor. It closes itself after Timer1's interval, which ends AlertMode's ShowDialog.
''' </summary>
Friend Class frmViewOnlyMid
	Inherits System.Windows.Forms.Form

	Private Sub frmViewOnlyMid_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.VisibleChanged
		If Not Me.Visible Then Exit Sub
		Label1.Text = ViewOnlyMidText
		Label1.ForeColor = System.Drawing.ColorTranslator.FromOle(ViewOnlyMidColor)
		Timer1.Enabled = True
	End Sub

	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
		Timer1.Enabled = False
		Me.Close()
	End Sub
End Class
