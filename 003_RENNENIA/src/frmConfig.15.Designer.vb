Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    Public WithEvents EOFup As System.Windows.Forms.Button
    Public WithEvents PriorityUp As System.Windows.Forms.Button
End Class
