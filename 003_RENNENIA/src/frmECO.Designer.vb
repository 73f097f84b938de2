<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmECO
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mnuCommit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudash As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuECOReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudash3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpenECO As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents optAprvl5 As System.Windows.Forms.CheckBox
    Public WithEvents optAprvl4 As System.Windows.Forms.CheckBox
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblPN1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPN2 As System.Windows.Forms.Label
    Friend WithEvents lblOldRev As System.Windows.Forms.Label
    Friend WithEvents lblChgAffects As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lstUpdtCat As System.Windows.Forms.ListBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lstDisp As System.Windows.Forms.ListBox
    Friend WithEvents cmdSaveECO As System.Windows.Forms.Button
    Friend WithEvents mnuToPrinter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdBOMDiff As System.Windows.Forms.Button
    Friend WithEvents Check7 As System.Windows.Forms.CheckBox
    Friend WithEvents Check8 As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mnuUnimpl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApprovalReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents lblOldStatus As System.Windows.Forms.Label
    Friend WithEvents lblOldStatBy As System.Windows.Forms.Label
#End Region 
	Private ECOCount As Integer
	Private PresentECO As Integer
	Private ECOOpen As Boolean
	Private RootDescription As String
	Private LatestRev As String
	Private FoundWhereUsed As Short
	Private ECOApproved As Boolean
	Private checkarray(35) As Short
	Private firsttimeeco As Boolean
	Private foundbegrev As String
	Private foundendrev As String
	Private foundindex As Integer
	Private foundappid As Integer
	Private currentstate As Boolean
	Private currentindex As Integer
	Private CurPart As PDM1.PARTATTRIB
	Private DoneStat As Boolean
	Private chgmade As Boolean
	Private docfound As Boolean
	Private previndex As Integer
	Private firsttimesearchdocs As Boolean
	Private ECOSaveInProcess As Boolean
	Private TriedtoExit As Boolean
	Private stdbackcolor As System.Drawing.Color
	Private readytocontinue As Boolean
End Class
