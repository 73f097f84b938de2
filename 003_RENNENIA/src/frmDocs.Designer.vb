<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDocs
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
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNewDoc As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNewECO As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuECR As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnudash3 As System.Windows.Forms.ToolStripSeparator
	''' <summary>Recent documents 1 to 8 (RefreshLastDocsMenu); index 0 is not used.</summary>
	Public mnuLast(8) As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBOMTree As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuMyECOs As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuInUse As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents TreeView1 As System.Windows.Forms.TreeView
	Public WithEvents TreeView As System.Windows.Forms.TreeView
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	Public WithEvents ImageList3 As System.Windows.Forms.ImageList
	Public WithEvents lblDocFrm As System.Windows.Forms.Label
	Public WithEvents pnlDocs As System.Windows.Forms.FlowLayoutPanel
	''' <summary>One button per document type of DOCS.CFG (doc rows 0 to 20).</summary>
	Public cmdDoc(20) As System.Windows.Forms.CheckBox
	Public WithEvents lstTemp As System.Windows.Forms.ListBox
	'NOTE: The following procedure is required by the Windows Form Designer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim i As Integer
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNewDoc = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuNewECO = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuECR = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnudash3 = New System.Windows.Forms.ToolStripSeparator()
		Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuBOMTree = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuMyECOs = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuInUse = New System.Windows.Forms.ToolStripMenuItem()
		Me.TreeView1 = New System.Windows.Forms.TreeView()
		Me.TreeView = New System.Windows.Forms.TreeView()
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
		Me.lblDocFrm = New System.Windows.Forms.Label()
		Me.pnlDocs = New System.Windows.Forms.FlowLayoutPanel()
		Me.lstTemp = New System.Windows.Forms.ListBox()
		Me.MainMenu1.SuspendLayout()
		Me.pnlDocs.SuspendLayout()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView})
		Me.MainMenu1.Name = "MainMenu1"
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewDoc, Me.mnuNewECO, Me.mnuECR, Me.mnudash3})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Text = "&File"
		Me.mnuNewDoc.Name = "mnuNewDoc"
		Me.mnuNewDoc.Text = "&New Document"
		Me.mnuNewDoc.Enabled = False
		Me.mnuNewECO.Name = "mnuNewECO"
		Me.mnuNewECO.Text = "New &ECO"
		Me.mnuNewECO.Enabled = False
		Me.mnuECR.Name = "mnuECR"
		Me.mnuECR.Text = "New Eng. Change &Request"
		Me.mnuECR.Enabled = False
		Me.mnudash3.Name = "mnudash3"
		Me.mnudash3.Visible = False
		For i = 1 To 8
			Me.mnuLast(i) = New System.Windows.Forms.ToolStripMenuItem()
			Me.mnuLast(i).Name = "_mnuLast_" & i
			Me.mnuLast(i).Visible = False
			Me.mnuFile.DropDownItems.Add(Me.mnuLast(i))
			AddHandler Me.mnuLast(i).Click, AddressOf mnuLast_Click
		Next
		Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBOMTree, Me.mnuMyECOs, Me.mnuInUse})
		Me.mnuView.Name = "mnuView"
		Me.mnuView.Text = "&View"
		Me.mnuBOMTree.CheckOnClick = True
		Me.mnuBOMTree.Name = "mnuBOMTree"
		Me.mnuBOMTree.Text = "&BOM Tree"
		Me.mnuMyECOs.Name = "mnuMyECOs"
		Me.mnuMyECOs.Text = "&My ECOs"
		Me.mnuInUse.Name = "mnuInUse"
		Me.mnuInUse.Text = "All &Reserved Documents"
		'
		'ImageList1 (part icons, 37) and ImageList3 (16): blank placeholders
		'
		Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
		For i = 0 To 36
			Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
		Next
		Me.ImageList3.ImageSize = New System.Drawing.Size(16, 16)
		For i = 0 To 15
			Me.ImageList3.Images.Add(New System.Drawing.Bitmap(16, 16))
		Next
		'
		'TreeView1: categories and their P/Ns
		'
		Me.TreeView1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
		Me.TreeView1.HideSelection = False
		Me.TreeView1.ImageList = Me.ImageList1
		Me.TreeView1.Location = New System.Drawing.Point(0, 28)
		Me.TreeView1.Name = "TreeView1"
		Me.TreeView1.Size = New System.Drawing.Size(260, 432)
		Me.TreeView1.TabIndex = 0
		'
		'TreeView: the selected P/N and its BOM
		'
		Me.TreeView.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.TreeView.HideSelection = False
		Me.TreeView.ImageList = Me.ImageList1
		Me.TreeView.Location = New System.Drawing.Point(262, 28)
		Me.TreeView.Name = "TreeView"
		Me.TreeView.Size = New System.Drawing.Size(210, 432)
		Me.TreeView.TabIndex = 1
		'
		'lblDocFrm and the document buttons
		'
		Me.lblDocFrm.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.lblDocFrm.Location = New System.Drawing.Point(476, 28)
		Me.lblDocFrm.Name = "lblDocFrm"
		Me.lblDocFrm.Size = New System.Drawing.Size(160, 17)
		Me.lblDocFrm.Text = "Documents"
		Me.pnlDocs.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.pnlDocs.AutoScroll = True
		Me.pnlDocs.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
		Me.pnlDocs.Location = New System.Drawing.Point(474, 48)
		Me.pnlDocs.Name = "pnlDocs"
		Me.pnlDocs.Size = New System.Drawing.Size(166, 412)
		Me.pnlDocs.WrapContents = False
		For i = 0 To 20
			Me.cmdDoc(i) = New System.Windows.Forms.CheckBox()
			Me.cmdDoc(i).Appearance = System.Windows.Forms.Appearance.Button
			Me.cmdDoc(i).Name = "_cmdDoc_" & i
			Me.cmdDoc(i).Size = New System.Drawing.Size(140, 24)
			Me.cmdDoc(i).TextAlign = System.Drawing.ContentAlignment.MiddleCenter
			Me.pnlDocs.Controls.Add(Me.cmdDoc(i))
			AddHandler Me.cmdDoc(i).CheckStateChanged, AddressOf cmdDoc_CheckStateChanged
		Next
		Me.lstTemp.Name = "lstTemp"
		Me.lstTemp.Visible = False
		'
		'frmDocs
		'
		Me.ClientSize = New System.Drawing.Size(640, 460)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TreeView1, Me.TreeView, Me.lblDocFrm, Me.pnlDocs, Me.lstTemp, Me.MainMenu1})
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.MainMenuStrip = Me.MainMenu1
		Me.Name = "frmDocs"
		Me.Text = "Documents"
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.pnlDocs.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
