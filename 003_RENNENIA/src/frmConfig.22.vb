Option Strict Off
Option Explicit On
Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form

    Private flashOn As Boolean

    ' Fields of a logs\log*.DAT line as Logevent writes it: user, action, item, part number, date/time.
    Private Enum SLog As Short
        User = 1
        Act = 2
        RowType = 3
        ID = 4
        Time = 5
    End Enum

    ' Either assignment option changes _optNoAssEdit_0, so one handler marks the tab changed.
    Private Sub optNoAssEdit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optNoAssEdit_0.CheckedChanged
        On Error Resume Next
        cmdStatApply.Enabled = True
    End Sub
End Class
