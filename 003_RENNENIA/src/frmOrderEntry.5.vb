Option Strict Off
Option Explicit On
Partial Friend Class frmOrderEntry
    Inherits System.Windows.Forms.Form

    ' Set when a saved order is picked from the order list to be shown.
    Private ShowHistory As Boolean
End Class
