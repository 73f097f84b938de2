Partial Class frmECO
    Inherits System.Windows.Forms.Form

End Class
