Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    Public WithEvents Line8 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents Command3 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command6 As System.Windows.Forms.Button
    Public WithEvents Command9 As System.Windows.Forms.Button
    Public WithEvents Command15 As System.Windows.Forms.Button
    Public WithEvents Command13 As System.Windows.Forms.Button
    Public WithEvents cmdAddComp As System.Windows.Forms.Button
    Public WithEvents cmdAddSrccd As System.Windows.Forms.Button
    Public WithEvents cmdAddStat As System.Windows.Forms.Button
    Public WithEvents cmdDelComp As System.Windows.Forms.Button
    Public WithEvents cmdDelSrccd As System.Windows.Forms.Button
    Public WithEvents cmdDelStat As System.Windows.Forms.Button
    Public WithEvents Command18 As System.Windows.Forms.Button
    Public WithEvents Command14 As System.Windows.Forms.Button
    Public WithEvents Command10 As System.Windows.Forms.Button
    Public WithEvents cmdDelCat As System.Windows.Forms.Button
    Public WithEvents cmdAddCat As System.Windows.Forms.Button
    Public WithEvents Command12 As System.Windows.Forms.Button
    Public WithEvents Command11 As System.Windows.Forms.Button
    Public WithEvents CmdAdd As System.Windows.Forms.Button
    Public WithEvents EOFadd As System.Windows.Forms.Button
    Public WithEvents PriorityAdd As System.Windows.Forms.Button
    Public WithEvents EOFdelete As System.Windows.Forms.Button
    Public WithEvents PriorityDelete As System.Windows.Forms.Button
    Public WithEvents EOFdown As System.Windows.Forms.Button
    Public WithEvents PriorityDown As System.Windows.Forms.Button
End Class
