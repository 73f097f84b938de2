Partial Class frmParts
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdEditDesc As System.Windows.Forms.CheckBox
    Public WithEvents cmdDatasheet As System.Windows.Forms.CheckBox
    Public WithEvents cmdAdd As System.Windows.Forms.CheckBox
    Public WithEvents FramePN As System.Windows.Forms.GroupBox
    Public WithEvents Timer2 As System.Windows.Forms.Timer
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents lstPrint As System.Windows.Forms.ListBox
    Public WithEvents lstFileOut As System.Windows.Forms.ListBox
    Public WithEvents lstFile As System.Windows.Forms.ListBox
    Public WithEvents chkCritical As System.Windows.Forms.CheckBox
    Public WithEvents cmbRevs As System.Windows.Forms.ComboBox
    Public WithEvents lstComp As System.Windows.Forms.ListBox
    Public WithEvents lstPrfx As System.Windows.Forms.ListBox
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents cmbSrcCode As System.Windows.Forms.ComboBox
    Public WithEvents cmbUOM As System.Windows.Forms.ComboBox
    Public WithEvents lstAss As System.Windows.Forms.ListBox
    Public WithEvents cmbStat As System.Windows.Forms.ComboBox
    Public WithEvents txtNote As System.Windows.Forms.TextBox
    Public WithEvents lstDesc As System.Windows.Forms.ListBox
    Public WithEvents lstNote As System.Windows.Forms.ListBox
    Public WithEvents lstRpt As System.Windows.Forms.ListBox
    Public WithEvents lstGuide As System.Windows.Forms.ListBox
    Public WithEvents txtDesc As System.Windows.Forms.TextBox
    Public WithEvents txtPN As System.Windows.Forms.TextBox
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents lblRevs As System.Windows.Forms.Label
    Public WithEvents lblUOMtxt As System.Windows.Forms.Label
    Public WithEvents lblSrcCode As System.Windows.Forms.Label
    Public WithEvents lblUOM As System.Windows.Forms.Label
    Public WithEvents lblStat As System.Windows.Forms.Label
    Public WithEvents lblBy As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblEdit As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblNote As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblPart As System.Windows.Forms.Label
End Class
