Partial Class frmWhere
    Inherits System.Windows.Forms.Form

    Public WithEvents Check7 As System.Windows.Forms.CheckBox
    Public WithEvents Check6 As System.Windows.Forms.CheckBox
    Public WithEvents Check5 As System.Windows.Forms.CheckBox
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents File1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents lstBOM As System.Windows.Forms.ListBox
    Public WithEvents lstSorted As System.Windows.Forms.ListBox
    Public WithEvents lstFile As System.Windows.Forms.ListBox
    Public WithEvents lstFileSorted As System.Windows.Forms.ListBox
    Public WithEvents lstTemp As System.Windows.Forms.ListBox
    Public WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Public WithEvents List2 As System.Windows.Forms.ListBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Public WithEvents Frame As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
End Class
