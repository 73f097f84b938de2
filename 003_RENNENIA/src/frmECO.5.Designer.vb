Partial Class frmECO
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmECO))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optAprvl5 = New System.Windows.Forms.CheckBox()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.optAprvl4 = New System.Windows.Forms.CheckBox()
        Me.optAprvl3 = New System.Windows.Forms.CheckBox()
        Me.optAprvl2 = New System.Windows.Forms.CheckBox()
        Me.optAprvl1 = New System.Windows.Forms.CheckBox()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCommit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUnimpl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudash = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuECOReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApprovalReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudash3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToPrinter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenECO = New System.Windows.Forms.ToolStripMenuItem()
        Me.frameAprvls = New System.Windows.Forms.GroupBox()
        Me.chkDone = New System.Windows.Forms.RadioButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.chkNoAction = New System.Windows.Forms.CheckBox()
        Me.Check3D4 = New System.Windows.Forms.CheckBox()
        Me.Check3D2 = New System.Windows.Forms.CheckBox()
        Me.Check3D1 = New System.Windows.Forms.CheckBox()
        Me.Check3D3 = New System.Windows.Forms.CheckBox()
        Me.Check3D5 = New System.Windows.Forms.CheckBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Check3D14 = New System.Windows.Forms.CheckBox()
        Me.Check3D15 = New System.Windows.Forms.CheckBox()
        Me.Check3D10 = New System.Windows.Forms.CheckBox()
        Me.Check3D9 = New System.Windows.Forms.CheckBox()
        Me.Check3D8 = New System.Windows.Forms.CheckBox()
        Me.Check3D7 = New System.Windows.Forms.CheckBox()
        Me.Check3D6 = New System.Windows.Forms.CheckBox()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.Check6 = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Check7 = New System.Windows.Forms.CheckBox()
        Me.Check8 = New System.Windows.Forms.CheckBox()
        Me.Check5 = New System.Windows.Forms.CheckBox()
        Me.Check3 = New System.Windows.Forms.CheckBox()
        Me.Check2 = New System.Windows.Forms.CheckBox()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.lblDisp = New System.Windows.Forms.Label()
        Me.Check4 = New System.Windows.Forms.CheckBox()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.Check3D19 = New System.Windows.Forms.CheckBox()
        Me.Check3D18 = New System.Windows.Forms.CheckBox()
        Me.Check3D17 = New System.Windows.Forms.CheckBox()
        Me.Check3D16 = New System.Windows.Forms.CheckBox()
        Me.Check3D13 = New System.Windows.Forms.CheckBox()
        Me.Check3D12 = New System.Windows.Forms.CheckBox()
        Me.Check3D11 = New System.Windows.Forms.CheckBox()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.txtImpRef = New System.Windows.Forms.TextBox()
        Me.txtImpDate = New System.Windows.Forms.TextBox()
        Me.lblImpRef = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblOpenBy = New System.Windows.Forms.Label()
        Me.lblCloseDate = New System.Windows.Forms.Label()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblImpDate = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdDocDone = New System.Windows.Forms.Button()
        Me.lstUndo = New System.Windows.Forms.ListBox()
        Me.Picture2 = New System.Windows.Forms.PictureBox()
        Me.cmdPrevECO = New System.Windows.Forms.Button()
        Me.cmdNextECO = New System.Windows.Forms.Button()
        Me.lstChgAfctsB = New System.Windows.Forms.ListBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lstAss = New System.Windows.Forms.ListBox()
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me.lstSuffix = New System.Windows.Forms.ListBox()
        Me.lstPrefix = New System.Windows.Forms.ListBox()
        Me.lstCurECOchain = New System.Windows.Forms.ListBox()
        Me.lstECOchain = New System.Windows.Forms.ListBox()
        Me.lstExpBOM = New System.Windows.Forms.ListBox()
        Me.lstFile = New System.Windows.Forms.ListBox()
        Me.lstUser = New System.Windows.Forms.ListBox()
        Me.lstPrint = New System.Windows.Forms.ListBox()
        Me.lstAprFile = New System.Windows.Forms.ListBox()
        Me.lstApprovals = New System.Windows.Forms.ListBox()
        Me.TextBOMItem = New System.Windows.Forms.TextBox()
        Me.ListBOM = New System.Windows.Forms.ListBox()
        Me.ListClose = New System.Windows.Forms.ListBox()
        Me.ListNewPart = New System.Windows.Forms.ListBox()
        Me.lstAllECO = New System.Windows.Forms.ListBox()
        Me.lstSorted = New System.Windows.Forms.ListBox()
        Me.lstOpenECO = New System.Windows.Forms.ListBox()
        Me.lstChgAfcts = New System.Windows.Forms.ListBox()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.txtNewDesc = New System.Windows.Forms.TextBox()
        Me.cmdTransferDocs = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblOldDesc = New System.Windows.Forms.Label()
        Me.lblOldPart = New System.Windows.Forms.Label()
        Me.lblPN1 = New System.Windows.Forms.Label()
        Me.lblNewRev = New System.Windows.Forms.Label()
        Me.lblNewPart = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPN2 = New System.Windows.Forms.Label()
        Me.lblOldRev = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblChgAffects = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lstUpdtCat = New System.Windows.Forms.ListBox()
        Me.lstDisp = New System.Windows.Forms.ListBox()
        Me.cmdSaveECO = New System.Windows.Forms.Button()
        Me.cmdBOMDiff = New System.Windows.Forms.Button()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.lblOldStatus = New System.Windows.Forms.Label()
        Me.lblOldStatBy = New System.Windows.Forms.Label()
        Me.MainMenu1.SuspendLayout()
        Me.frameAprvls.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame5.SuspendLayout()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optAprvl5
        '
        Me.optAprvl5.Appearance = System.Windows.Forms.Appearance.Button
        Me.optAprvl5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optAprvl5.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAprvl5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAprvl5.ForeColor = System.Drawing.Color.Red
        Me.optAprvl5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optAprvl5.ImageKey = "discuss-blnk3.jpg"
        Me.optAprvl5.ImageList = Me.ImageList2
        Me.optAprvl5.Location = New System.Drawing.Point(8, 135)
        Me.optAprvl5.Name = "optAprvl5"
        Me.optAprvl5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAprvl5.Size = New System.Drawing.Size(113, 23)
        Me.optAprvl5.TabIndex = 95
        Me.optAprvl5.TabStop = False
        Me.optAprvl5.Text = "optAprvl5"
        Me.optAprvl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.optAprvl5, "Left-click to approve.  Right-click to respond")
        Me.optAprvl5.UseVisualStyleBackColor = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "discuss-red6.jpg")
        Me.ImageList2.Images.SetKeyName(1, "discuss-grn6.jpg")
        Me.ImageList2.Images.SetKeyName(2, "discuss-blnk6.jpg")
        '
        'optAprvl4
        '
        Me.optAprvl4.Appearance = System.Windows.Forms.Appearance.Button
        Me.optAprvl4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optAprvl4.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAprvl4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAprvl4.ForeColor = System.Drawing.Color.Red
        Me.optAprvl4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optAprvl4.ImageKey = "discuss-blnk3.jpg"
        Me.optAprvl4.ImageList = Me.ImageList2
        Me.optAprvl4.Location = New System.Drawing.Point(8, 111)
        Me.optAprvl4.Name = "optAprvl4"
        Me.optAprvl4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAprvl4.Size = New System.Drawing.Size(113, 23)
        Me.optAprvl4.TabIndex = 94
        Me.optAprvl4.TabStop = False
        Me.optAprvl4.Text = "optAprvl4"
        Me.optAprvl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.optAprvl4, "Left-click to approve.  Right-click to respond")
        Me.optAprvl4.UseVisualStyleBackColor = False
        '
        'optAprvl3
        '
        Me.optAprvl3.Appearance = System.Windows.Forms.Appearance.Button
        Me.optAprvl3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optAprvl3.BackgroundImage = CType(resources.GetObject("optAprvl3.BackgroundImage"), System.Drawing.Image)
        Me.optAprvl3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.optAprvl3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAprvl3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAprvl3.ForeColor = System.Drawing.Color.Red
        Me.optAprvl3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optAprvl3.ImageKey = "discuss-blnk3.jpg"
        Me.optAprvl3.ImageList = Me.ImageList2
        Me.optAprvl3.Location = New System.Drawing.Point(8, 87)
        Me.optAprvl3.Name = "optAprvl3"
        Me.optAprvl3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAprvl3.Size = New System.Drawing.Size(113, 23)
        Me.optAprvl3.TabIndex = 93
        Me.optAprvl3.TabStop = False
        Me.optAprvl3.Text = "optAprvl3"
        Me.optAprvl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.optAprvl3, "Left-click to approve.  Right-click to respond")
        Me.optAprvl3.UseVisualStyleBackColor = False
        '
        'optAprvl2
        '
        Me.optAprvl2.Appearance = System.Windows.Forms.Appearance.Button
        Me.optAprvl2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optAprvl2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAprvl2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAprvl2.ForeColor = System.Drawing.Color.Red
        Me.optAprvl2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optAprvl2.ImageKey = "discuss-blnk3.jpg"
        Me.optAprvl2.ImageList = Me.ImageList2
        Me.optAprvl2.Location = New System.Drawing.Point(8, 63)
        Me.optAprvl2.Name = "optAprvl2"
        Me.optAprvl2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAprvl2.Size = New System.Drawing.Size(113, 23)
        Me.optAprvl2.TabIndex = 92
        Me.optAprvl2.TabStop = False
        Me.optAprvl2.Text = "optAprvl2"
        Me.optAprvl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.optAprvl2, "Left-click to approve.  Right-click to respond")
        Me.optAprvl2.UseVisualStyleBackColor = False
        '
        'optAprvl1
        '
        Me.optAprvl1.Appearance = System.Windows.Forms.Appearance.Button
        Me.optAprvl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optAprvl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAprvl1.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.optAprvl1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAprvl1.ForeColor = System.Drawing.Color.Red
        Me.optAprvl1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optAprvl1.ImageKey = "discuss-blnk3.jpg"
        Me.optAprvl1.ImageList = Me.ImageList2
        Me.optAprvl1.Location = New System.Drawing.Point(8, 39)
        Me.optAprvl1.Name = "optAprvl1"
        Me.optAprvl1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAprvl1.Size = New System.Drawing.Size(113, 23)
        Me.optAprvl1.TabIndex = 91
        Me.optAprvl1.TabStop = False
        Me.optAprvl1.Text = "optAprvl1"
        Me.optAprvl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.optAprvl1, "Left-click to approve.  Right-click to respond")
        Me.optAprvl1.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuReport, Me.mnuView})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(659, 24)
        Me.MainMenu1.TabIndex = 90
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCommit, Me.mnuUndo, Me.mnuUnimpl, Me.mnudash, Me.mnuExit, Me.mnuSave})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuCommit
        '
        Me.mnuCommit.Name = "mnuCommit"
        Me.mnuCommit.Size = New System.Drawing.Size(211, 22)
        Me.mnuCommit.Text = "&Save ECO"
        '
        'mnuUndo
        '
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.Size = New System.Drawing.Size(211, 22)
        Me.mnuUndo.Text = "&Undo ECO"
        '
        'mnuUnimpl
        '
        Me.mnuUnimpl.Name = "mnuUnimpl"
        Me.mnuUnimpl.Size = New System.Drawing.Size(211, 22)
        Me.mnuUnimpl.Text = "Close as Un-&Implemented"
        '
        'mnudash
        '
        Me.mnudash.Name = "mnudash"
        Me.mnudash.Size = New System.Drawing.Size(208, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(211, 22)
        Me.mnuExit.Text = "&Cancel ECO"
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(211, 22)
        Me.mnuSave.Text = "&Exit"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuECOReport, Me.ApprovalReportToolStripMenuItem, Me.mnudash3, Me.mnuToPrinter, Me.mnuToScreen, Me.mnuToFile})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(54, 20)
        Me.mnuReport.Text = "&Report"
        '
        'mnuECOReport
        '
        Me.mnuECOReport.Name = "mnuECOReport"
        Me.mnuECOReport.Size = New System.Drawing.Size(160, 22)
        Me.mnuECOReport.Text = "&ECO Report"
        '
        'ApprovalReportToolStripMenuItem
        '
        Me.ApprovalReportToolStripMenuItem.Name = "ApprovalReportToolStripMenuItem"
        Me.ApprovalReportToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ApprovalReportToolStripMenuItem.Text = "&Approval Report"
        '
        'mnudash3
        '
        Me.mnudash3.Name = "mnudash3"
        Me.mnudash3.Size = New System.Drawing.Size(157, 6)
        '
        'mnuToPrinter
        '
        Me.mnuToPrinter.Checked = True
        Me.mnuToPrinter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuToPrinter.Name = "mnuToPrinter"
        Me.mnuToPrinter.Size = New System.Drawing.Size(160, 22)
        Me.mnuToPrinter.Text = "to &Printer"
        '
        'mnuToScreen
        '
        Me.mnuToScreen.Name = "mnuToScreen"
        Me.mnuToScreen.Size = New System.Drawing.Size(160, 22)
        Me.mnuToScreen.Text = "to &Screen"
        '
        'mnuToFile
        '
        Me.mnuToFile.Name = "mnuToFile"
        Me.mnuToFile.Size = New System.Drawing.Size(160, 22)
        Me.mnuToFile.Text = "to &File"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenECO})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuOpenECO
        '
        Me.mnuOpenECO.Name = "mnuOpenECO"
        Me.mnuOpenECO.Size = New System.Drawing.Size(134, 22)
        Me.mnuOpenECO.Text = "&Open ECOs"
        '
        'frameAprvls
        '
        Me.frameAprvls.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.frameAprvls.Controls.Add(Me.optAprvl5)
        Me.frameAprvls.Controls.Add(Me.optAprvl4)
        Me.frameAprvls.Controls.Add(Me.optAprvl3)
        Me.frameAprvls.Controls.Add(Me.optAprvl2)
        Me.frameAprvls.Controls.Add(Me.optAprvl1)
        Me.frameAprvls.Controls.Add(Me.chkDone)
        Me.frameAprvls.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameAprvls.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.frameAprvls.Location = New System.Drawing.Point(520, 352)
        Me.frameAprvls.Name = "frameAprvls"
        Me.frameAprvls.Padding = New System.Windows.Forms.Padding(0)
        Me.frameAprvls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameAprvls.Size = New System.Drawing.Size(129, 165)
        Me.frameAprvls.TabIndex = 89
        Me.frameAprvls.TabStop = False
        Me.frameAprvls.Text = "Signoffs"
        '
        'chkDone
        '
        Me.chkDone.AutoCheck = False
        Me.chkDone.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkDone.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDone.ForeColor = System.Drawing.Color.Red
        Me.chkDone.Location = New System.Drawing.Point(8, 18)
        Me.chkDone.Name = "chkDone"
        Me.chkDone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDone.Size = New System.Drawing.Size(113, 17)
        Me.chkDone.TabIndex = 90
        Me.chkDone.Text = "Work Done"
        Me.chkDone.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "save.ico")
        Me.ImageList1.Images.SetKeyName(1, "undo.ico")
        Me.ImageList1.Images.SetKeyName(2, "delete.ico")
        Me.ImageList1.Images.SetKeyName(3, "exit.ico")
        Me.ImageList1.Images.SetKeyName(4, "eco32.ico")
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame2.Controls.Add(Me.chkNoAction)
        Me.Frame2.Controls.Add(Me.Check3D4)
        Me.Frame2.Controls.Add(Me.Check3D2)
        Me.Frame2.Controls.Add(Me.Check3D1)
        Me.Frame2.Controls.Add(Me.Check3D3)
        Me.Frame2.Controls.Add(Me.Check3D5)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Frame2.Location = New System.Drawing.Point(392, 352)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(130, 165)
        Me.Frame2.TabIndex = 82
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Action Required By"
        '
        'chkNoAction
        '
        Me.chkNoAction.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.chkNoAction.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoAction.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoAction.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.chkNoAction.Location = New System.Drawing.Point(8, 140)
        Me.chkNoAction.Name = "chkNoAction"
        Me.chkNoAction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoAction.Size = New System.Drawing.Size(121, 17)
        Me.chkNoAction.TabIndex = 88
        Me.chkNoAction.Text = "No Action Req."
        Me.chkNoAction.UseVisualStyleBackColor = False
        '
        'Check3D4
        '
        Me.Check3D4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D4.Location = New System.Drawing.Point(8, 116)
        Me.Check3D4.Name = "Check3D4"
        Me.Check3D4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D4.Size = New System.Drawing.Size(121, 18)
        Me.Check3D4.TabIndex = 87
        Me.Check3D4.Text = "Shipping"
        Me.Check3D4.UseVisualStyleBackColor = False
        '
        'Check3D2
        '
        Me.Check3D2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D2.Location = New System.Drawing.Point(8, 92)
        Me.Check3D2.Name = "Check3D2"
        Me.Check3D2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D2.Size = New System.Drawing.Size(121, 17)
        Me.Check3D2.TabIndex = 86
        Me.Check3D2.Text = "Final Test"
        Me.Check3D2.UseVisualStyleBackColor = False
        '
        'Check3D1
        '
        Me.Check3D1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D1.Location = New System.Drawing.Point(8, 68)
        Me.Check3D1.Name = "Check3D1"
        Me.Check3D1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D1.Size = New System.Drawing.Size(121, 17)
        Me.Check3D1.TabIndex = 85
        Me.Check3D1.Text = "Production"
        Me.Check3D1.UseVisualStyleBackColor = False
        '
        'Check3D3
        '
        Me.Check3D3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D3.Location = New System.Drawing.Point(8, 44)
        Me.Check3D3.Name = "Check3D3"
        Me.Check3D3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D3.Size = New System.Drawing.Size(121, 18)
        Me.Check3D3.TabIndex = 84
        Me.Check3D3.Text = "Mach. Shop"
        Me.Check3D3.UseVisualStyleBackColor = False
        '
        'Check3D5
        '
        Me.Check3D5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D5.Location = New System.Drawing.Point(8, 20)
        Me.Check3D5.Name = "Check3D5"
        Me.Check3D5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D5.Size = New System.Drawing.Size(121, 17)
        Me.Check3D5.TabIndex = 83
        Me.Check3D5.Text = "Purchasing"
        Me.Check3D5.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame1.Controls.Add(Me.Check3D14)
        Me.Frame1.Controls.Add(Me.Check3D15)
        Me.Frame1.Controls.Add(Me.Check3D10)
        Me.Frame1.Controls.Add(Me.Check3D9)
        Me.Frame1.Controls.Add(Me.Check3D8)
        Me.Frame1.Controls.Add(Me.Check3D7)
        Me.Frame1.Controls.Add(Me.Check3D6)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Frame1.Location = New System.Drawing.Point(127, 352)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(121, 165)
        Me.Frame1.TabIndex = 74
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Effect of Change"
        '
        'Check3D14
        '
        Me.Check3D14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D14.Location = New System.Drawing.Point(8, 140)
        Me.Check3D14.Name = "Check3D14"
        Me.Check3D14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D14.Size = New System.Drawing.Size(109, 17)
        Me.Check3D14.TabIndex = 81
        Me.Check3D14.Text = "Sugg. Upgrade"
        Me.Check3D14.UseVisualStyleBackColor = False
        '
        'Check3D15
        '
        Me.Check3D15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D15.Location = New System.Drawing.Point(8, 120)
        Me.Check3D15.Name = "Check3D15"
        Me.Check3D15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D15.Size = New System.Drawing.Size(109, 17)
        Me.Check3D15.TabIndex = 80
        Me.Check3D15.Text = "Agency Aprvl."
        Me.Check3D15.UseVisualStyleBackColor = False
        '
        'Check3D10
        '
        Me.Check3D10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D10.Location = New System.Drawing.Point(8, 100)
        Me.Check3D10.Name = "Check3D10"
        Me.Check3D10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D10.Size = New System.Drawing.Size(109, 17)
        Me.Check3D10.TabIndex = 79
        Me.Check3D10.Text = "Product Recall"
        Me.Check3D10.UseVisualStyleBackColor = False
        '
        'Check3D9
        '
        Me.Check3D9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D9.Location = New System.Drawing.Point(8, 80)
        Me.Check3D9.Name = "Check3D9"
        Me.Check3D9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D9.Size = New System.Drawing.Size(109, 17)
        Me.Check3D9.TabIndex = 78
        Me.Check3D9.Text = "Units in Progress"
        Me.Check3D9.UseVisualStyleBackColor = False
        '
        'Check3D8
        '
        Me.Check3D8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D8.Location = New System.Drawing.Point(8, 60)
        Me.Check3D8.Name = "Check3D8"
        Me.Check3D8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D8.Size = New System.Drawing.Size(109, 17)
        Me.Check3D8.TabIndex = 77
        Me.Check3D8.Text = "Future Units"
        Me.Check3D8.UseVisualStyleBackColor = False
        '
        'Check3D7
        '
        Me.Check3D7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D7.Location = New System.Drawing.Point(8, 40)
        Me.Check3D7.Name = "Check3D7"
        Me.Check3D7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D7.Size = New System.Drawing.Size(109, 17)
        Me.Check3D7.TabIndex = 76
        Me.Check3D7.Text = "Parts in Stock"
        Me.Check3D7.UseVisualStyleBackColor = False
        '
        'Check3D6
        '
        Me.Check3D6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D6.Location = New System.Drawing.Point(8, 20)
        Me.Check3D6.Name = "Check3D6"
        Me.Check3D6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D6.Size = New System.Drawing.Size(109, 17)
        Me.Check3D6.TabIndex = 75
        Me.Check3D6.Text = "Documentation"
        Me.Check3D6.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame4.Controls.Add(Me.Check6)
        Me.Frame4.Controls.Add(Me.Label15)
        Me.Frame4.Controls.Add(Me.Label3)
        Me.Frame4.Controls.Add(Me.Check7)
        Me.Frame4.Controls.Add(Me.Check8)
        Me.Frame4.Controls.Add(Me.Check5)
        Me.Frame4.Controls.Add(Me.Check3)
        Me.Frame4.Controls.Add(Me.Check2)
        Me.Frame4.Controls.Add(Me.Check1)
        Me.Frame4.Controls.Add(Me.lblDisp)
        Me.Frame4.Controls.Add(Me.Check4)
        Me.Frame4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Frame4.Location = New System.Drawing.Point(246, 352)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(148, 165)
        Me.Frame4.TabIndex = 65
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Stock Disposition"
        '
        'Check6
        '
        Me.Check6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check6.Location = New System.Drawing.Point(8, 91)
        Me.Check6.Name = "Check6"
        Me.Check6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check6.Size = New System.Drawing.Size(63, 17)
        Me.Check6.TabIndex = 70
        Me.Check6.Text = "Deplete"
        Me.Check6.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(77, 38)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 14)
        Me.Label15.TabIndex = 76
        Me.Label15.Text = "Status:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(7, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 14)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "Usage:"
        '
        'Check7
        '
        Me.Check7.AutoSize = True
        Me.Check7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check7.Location = New System.Drawing.Point(77, 72)
        Me.Check7.Name = "Check7"
        Me.Check7.Size = New System.Drawing.Size(63, 18)
        Me.Check7.TabIndex = 73
        Me.Check7.Text = "Inactive"
        Me.Check7.UseVisualStyleBackColor = True
        '
        'Check8
        '
        Me.Check8.AutoSize = True
        Me.Check8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check8.Location = New System.Drawing.Point(77, 53)
        Me.Check8.Name = "Check8"
        Me.Check8.Size = New System.Drawing.Size(57, 18)
        Me.Check8.TabIndex = 74
        Me.Check8.Text = "Active"
        Me.Check8.UseVisualStyleBackColor = True
        '
        'Check5
        '
        Me.Check5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check5.Location = New System.Drawing.Point(8, 141)
        Me.Check5.Name = "Check5"
        Me.Check5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check5.Size = New System.Drawing.Size(113, 17)
        Me.Check5.TabIndex = 72
        Me.Check5.Text = "No changes"
        Me.Check5.UseVisualStyleBackColor = False
        '
        'Check3
        '
        Me.Check3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3.Location = New System.Drawing.Point(8, 72)
        Me.Check3.Name = "Check3"
        Me.Check3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3.Size = New System.Drawing.Size(72, 17)
        Me.Check3.TabIndex = 69
        Me.Check3.Text = "Rework"
        Me.Check3.UseVisualStyleBackColor = False
        '
        'Check2
        '
        Me.Check2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check2.Location = New System.Drawing.Point(77, 91)
        Me.Check2.Name = "Check2"
        Me.Check2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check2.Size = New System.Drawing.Size(71, 17)
        Me.Check2.TabIndex = 68
        Me.Check2.Text = "Obsolete"
        Me.Check2.UseVisualStyleBackColor = False
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check1.Location = New System.Drawing.Point(8, 53)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(63, 17)
        Me.Check1.TabIndex = 67
        Me.Check1.Text = "Scrap"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'lblDisp
        '
        Me.lblDisp.BackColor = System.Drawing.SystemColors.Control
        Me.lblDisp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDisp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDisp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblDisp.Location = New System.Drawing.Point(8, 16)
        Me.lblDisp.Name = "lblDisp"
        Me.lblDisp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisp.Size = New System.Drawing.Size(133, 17)
        Me.lblDisp.TabIndex = 66
        '
        'Check4
        '
        Me.Check4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check4.Location = New System.Drawing.Point(8, 110)
        Me.Check4.Name = "Check4"
        Me.Check4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check4.Size = New System.Drawing.Size(113, 17)
        Me.Check4.TabIndex = 71
        Me.Check4.Text = "Modify safety"
        Me.Check4.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame3.Controls.Add(Me.Check3D19)
        Me.Frame3.Controls.Add(Me.Check3D18)
        Me.Frame3.Controls.Add(Me.Check3D17)
        Me.Frame3.Controls.Add(Me.Check3D16)
        Me.Frame3.Controls.Add(Me.Check3D13)
        Me.Frame3.Controls.Add(Me.Check3D12)
        Me.Frame3.Controls.Add(Me.Check3D11)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Frame3.Location = New System.Drawing.Point(8, 352)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(121, 165)
        Me.Frame3.TabIndex = 61
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Priority Class"
        '
        'Check3D19
        '
        Me.Check3D19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D19.Location = New System.Drawing.Point(8, 140)
        Me.Check3D19.Name = "Check3D19"
        Me.Check3D19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D19.Size = New System.Drawing.Size(109, 17)
        Me.Check3D19.TabIndex = 68
        Me.Check3D19.Text = "7"
        Me.Check3D19.UseVisualStyleBackColor = False
        '
        'Check3D18
        '
        Me.Check3D18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D18.Location = New System.Drawing.Point(8, 120)
        Me.Check3D18.Name = "Check3D18"
        Me.Check3D18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D18.Size = New System.Drawing.Size(109, 17)
        Me.Check3D18.TabIndex = 67
        Me.Check3D18.Text = "6"
        Me.Check3D18.UseVisualStyleBackColor = False
        '
        'Check3D17
        '
        Me.Check3D17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D17.Location = New System.Drawing.Point(8, 100)
        Me.Check3D17.Name = "Check3D17"
        Me.Check3D17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D17.Size = New System.Drawing.Size(109, 17)
        Me.Check3D17.TabIndex = 66
        Me.Check3D17.Text = "5"
        Me.Check3D17.UseVisualStyleBackColor = False
        '
        'Check3D16
        '
        Me.Check3D16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D16.Location = New System.Drawing.Point(8, 80)
        Me.Check3D16.Name = "Check3D16"
        Me.Check3D16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D16.Size = New System.Drawing.Size(109, 17)
        Me.Check3D16.TabIndex = 65
        Me.Check3D16.Text = "4"
        Me.Check3D16.UseVisualStyleBackColor = False
        '
        'Check3D13
        '
        Me.Check3D13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D13.Location = New System.Drawing.Point(8, 60)
        Me.Check3D13.Name = "Check3D13"
        Me.Check3D13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D13.Size = New System.Drawing.Size(109, 17)
        Me.Check3D13.TabIndex = 64
        Me.Check3D13.Text = "Routine"
        Me.Check3D13.UseVisualStyleBackColor = False
        '
        'Check3D12
        '
        Me.Check3D12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D12.Location = New System.Drawing.Point(8, 40)
        Me.Check3D12.Name = "Check3D12"
        Me.Check3D12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D12.Size = New System.Drawing.Size(109, 17)
        Me.Check3D12.TabIndex = 63
        Me.Check3D12.Text = "Improvement"
        Me.Check3D12.UseVisualStyleBackColor = False
        '
        'Check3D11
        '
        Me.Check3D11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Check3D11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3D11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3D11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Check3D11.Location = New System.Drawing.Point(8, 20)
        Me.Check3D11.Name = "Check3D11"
        Me.Check3D11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3D11.Size = New System.Drawing.Size(109, 17)
        Me.Check3D11.TabIndex = 62
        Me.Check3D11.Text = "Safety"
        Me.Check3D11.UseVisualStyleBackColor = False
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame5.Controls.Add(Me.txtImpRef)
        Me.Frame5.Controls.Add(Me.txtImpDate)
        Me.Frame5.Controls.Add(Me.lblImpRef)
        Me.Frame5.Controls.Add(Me.lblDate)
        Me.Frame5.Controls.Add(Me.lblOpenBy)
        Me.Frame5.Controls.Add(Me.lblCloseDate)
        Me.Frame5.Controls.Add(Me.lblClose)
        Me.Frame5.Controls.Add(Me.lblImpDate)
        Me.Frame5.Controls.Add(Me.Label22)
        Me.Frame5.Controls.Add(Me.Label2)
        Me.Frame5.Controls.Add(Me.Label9)
        Me.Frame5.Controls.Add(Me.Label16)
        Me.Frame5.Controls.Add(Me.Label7)
        Me.Frame5.Controls.Add(Me.Label13)
        Me.Frame5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Frame5.Location = New System.Drawing.Point(416, 24)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(233, 159)
        Me.Frame5.TabIndex = 46
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Records"
        '
        'txtImpRef
        '
        Me.txtImpRef.AcceptsReturn = True
        Me.txtImpRef.BackColor = System.Drawing.SystemColors.Window
        Me.txtImpRef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtImpRef.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImpRef.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtImpRef.Location = New System.Drawing.Point(95, 134)
        Me.txtImpRef.MaxLength = 0
        Me.txtImpRef.Name = "txtImpRef"
        Me.txtImpRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtImpRef.Size = New System.Drawing.Size(130, 20)
        Me.txtImpRef.TabIndex = 54
        '
        'txtImpDate
        '
        Me.txtImpDate.AcceptsReturn = True
        Me.txtImpDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtImpDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtImpDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImpDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtImpDate.Location = New System.Drawing.Point(95, 112)
        Me.txtImpDate.MaxLength = 0
        Me.txtImpDate.Name = "txtImpDate"
        Me.txtImpDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtImpDate.Size = New System.Drawing.Size(130, 20)
        Me.txtImpDate.TabIndex = 53
        '
        'lblImpRef
        '
        Me.lblImpRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblImpRef.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblImpRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblImpRef.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImpRef.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblImpRef.Location = New System.Drawing.Point(95, 136)
        Me.lblImpRef.Name = "lblImpRef"
        Me.lblImpRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblImpRef.Size = New System.Drawing.Size(130, 17)
        Me.lblImpRef.TabIndex = 60
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblDate.Location = New System.Drawing.Point(95, 16)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate.Size = New System.Drawing.Size(130, 17)
        Me.lblDate.TabIndex = 59
        '
        'lblOpenBy
        '
        Me.lblOpenBy.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpenBy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOpenBy.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOpenBy.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpenBy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblOpenBy.Location = New System.Drawing.Point(95, 40)
        Me.lblOpenBy.Name = "lblOpenBy"
        Me.lblOpenBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOpenBy.Size = New System.Drawing.Size(130, 17)
        Me.lblOpenBy.TabIndex = 58
        '
        'lblCloseDate
        '
        Me.lblCloseDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblCloseDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCloseDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCloseDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCloseDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCloseDate.Location = New System.Drawing.Point(95, 64)
        Me.lblCloseDate.Name = "lblCloseDate"
        Me.lblCloseDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCloseDate.Size = New System.Drawing.Size(130, 17)
        Me.lblCloseDate.TabIndex = 57
        '
        'lblClose
        '
        Me.lblClose.BackColor = System.Drawing.SystemColors.Control
        Me.lblClose.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClose.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblClose.Location = New System.Drawing.Point(95, 88)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblClose.Size = New System.Drawing.Size(130, 17)
        Me.lblClose.TabIndex = 56
        '
        'lblImpDate
        '
        Me.lblImpDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblImpDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblImpDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblImpDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImpDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblImpDate.Location = New System.Drawing.Point(95, 112)
        Me.lblImpDate.Name = "lblImpDate"
        Me.lblImpDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblImpDate.Size = New System.Drawing.Size(130, 17)
        Me.lblImpDate.TabIndex = 55
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(8, 136)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(81, 17)
        Me.Label22.TabIndex = 52
        Me.Label22.Text = "Reference #:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(7, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(90, 17)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Implement date:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(8, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(81, 17)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "Closed by:"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(8, 64)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(81, 17)
        Me.Label16.TabIndex = 49
        Me.Label16.Text = "Close date:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(8, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(81, 17)
        Me.Label7.TabIndex = 48
        Me.Label7.Text = "Opened by:"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(8, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(89, 17)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "Open date, time:"
        '
        'cmdDocDone
        '
        Me.cmdDocDone.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDocDone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDocDone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDocDone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDocDone.Image = CType(resources.GetObject("cmdDocDone.Image"), System.Drawing.Image)
        Me.cmdDocDone.Location = New System.Drawing.Point(385, 40)
        Me.cmdDocDone.Name = "cmdDocDone"
        Me.cmdDocDone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDocDone.Size = New System.Drawing.Size(41, 145)
        Me.cmdDocDone.TabIndex = 44
        Me.cmdDocDone.TabStop = False
        Me.cmdDocDone.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDocDone.UseVisualStyleBackColor = False
        '
        'lstUndo
        '
        Me.lstUndo.BackColor = System.Drawing.SystemColors.Window
        Me.lstUndo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstUndo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstUndo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstUndo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstUndo.ItemHeight = 14
        Me.lstUndo.Location = New System.Drawing.Point(302, 608)
        Me.lstUndo.Name = "lstUndo"
        Me.lstUndo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstUndo.Size = New System.Drawing.Size(99, 16)
        Me.lstUndo.TabIndex = 25
        Me.lstUndo.Visible = False
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture2.Image = CType(resources.GetObject("Picture2.Image"), System.Drawing.Image)
        Me.Picture2.Location = New System.Drawing.Point(176, 104)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.Size = New System.Drawing.Size(17, 17)
        Me.Picture2.TabIndex = 40
        Me.Picture2.TabStop = False
        '
        'cmdPrevECO
        '
        Me.cmdPrevECO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdPrevECO.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrevECO.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrevECO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrevECO.Image = CType(resources.GetObject("cmdPrevECO.Image"), System.Drawing.Image)
        Me.cmdPrevECO.Location = New System.Drawing.Point(368, 40)
        Me.cmdPrevECO.Name = "cmdPrevECO"
        Me.cmdPrevECO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrevECO.Size = New System.Drawing.Size(41, 57)
        Me.cmdPrevECO.TabIndex = 39
        Me.cmdPrevECO.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrevECO.UseVisualStyleBackColor = False
        '
        'cmdNextECO
        '
        Me.cmdNextECO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdNextECO.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNextECO.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNextECO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNextECO.Image = CType(resources.GetObject("cmdNextECO.Image"), System.Drawing.Image)
        Me.cmdNextECO.Location = New System.Drawing.Point(368, 126)
        Me.cmdNextECO.Name = "cmdNextECO"
        Me.cmdNextECO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNextECO.Size = New System.Drawing.Size(41, 57)
        Me.cmdNextECO.TabIndex = 38
        Me.cmdNextECO.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNextECO.UseVisualStyleBackColor = False
        '
        'lstChgAfctsB
        '
        Me.lstChgAfctsB.BackColor = System.Drawing.SystemColors.Control
        Me.lstChgAfctsB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstChgAfctsB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstChgAfctsB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstChgAfctsB.ItemHeight = 14
        Me.lstChgAfctsB.Location = New System.Drawing.Point(416, 189)
        Me.lstChgAfctsB.Name = "lstChgAfctsB"
        Me.lstChgAfctsB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstChgAfctsB.Size = New System.Drawing.Size(233, 130)
        Me.lstChgAfctsB.TabIndex = 37
        Me.lstChgAfctsB.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'lstAss
        '
        Me.lstAss.BackColor = System.Drawing.SystemColors.Window
        Me.lstAss.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstAss.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAss.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstAss.ItemHeight = 14
        Me.lstAss.Location = New System.Drawing.Point(304, 568)
        Me.lstAss.Name = "lstAss"
        Me.lstAss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstAss.Size = New System.Drawing.Size(97, 18)
        Me.lstAss.TabIndex = 30
        Me.lstAss.Visible = False
        '
        'lstSuffix
        '
        Me.lstSuffix.BackColor = System.Drawing.SystemColors.Window
        Me.lstSuffix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstSuffix.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSuffix.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSuffix.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSuffix.ItemHeight = 14
        Me.lstSuffix.Location = New System.Drawing.Point(208, 624)
        Me.lstSuffix.Name = "lstSuffix"
        Me.lstSuffix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSuffix.Size = New System.Drawing.Size(81, 16)
        Me.lstSuffix.TabIndex = 29
        Me.lstSuffix.Visible = False
        '
        'lstPrefix
        '
        Me.lstPrefix.BackColor = System.Drawing.SystemColors.Window
        Me.lstPrefix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstPrefix.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPrefix.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPrefix.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPrefix.ItemHeight = 14
        Me.lstPrefix.Location = New System.Drawing.Point(208, 608)
        Me.lstPrefix.Name = "lstPrefix"
        Me.lstPrefix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPrefix.Size = New System.Drawing.Size(81, 16)
        Me.lstPrefix.TabIndex = 28
        Me.lstPrefix.Visible = False
        '
        'lstCurECOchain
        '
        Me.lstCurECOchain.BackColor = System.Drawing.SystemColors.Window
        Me.lstCurECOchain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstCurECOchain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCurECOchain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCurECOchain.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCurECOchain.ItemHeight = 14
        Me.lstCurECOchain.Location = New System.Drawing.Point(302, 628)
        Me.lstCurECOchain.Name = "lstCurECOchain"
        Me.lstCurECOchain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCurECOchain.Size = New System.Drawing.Size(98, 16)
        Me.lstCurECOchain.TabIndex = 27
        Me.lstCurECOchain.Visible = False
        '
        'lstECOchain
        '
        Me.lstECOchain.BackColor = System.Drawing.SystemColors.Window
        Me.lstECOchain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstECOchain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstECOchain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstECOchain.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstECOchain.ItemHeight = 14
        Me.lstECOchain.Location = New System.Drawing.Point(304, 592)
        Me.lstECOchain.Name = "lstECOchain"
        Me.lstECOchain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstECOchain.Size = New System.Drawing.Size(81, 16)
        Me.lstECOchain.TabIndex = 26
        Me.lstECOchain.Visible = False
        '
        'lstExpBOM
        '
        Me.lstExpBOM.BackColor = System.Drawing.SystemColors.Window
        Me.lstExpBOM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstExpBOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstExpBOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstExpBOM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstExpBOM.ItemHeight = 14
        Me.lstExpBOM.Location = New System.Drawing.Point(16, 576)
        Me.lstExpBOM.Name = "lstExpBOM"
        Me.lstExpBOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstExpBOM.Size = New System.Drawing.Size(81, 16)
        Me.lstExpBOM.TabIndex = 24
        Me.lstExpBOM.Visible = False
        '
        'lstFile
        '
        Me.lstFile.BackColor = System.Drawing.SystemColors.Window
        Me.lstFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFile.ItemHeight = 14
        Me.lstFile.Location = New System.Drawing.Point(16, 560)
        Me.lstFile.Name = "lstFile"
        Me.lstFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFile.Size = New System.Drawing.Size(81, 16)
        Me.lstFile.TabIndex = 23
        Me.lstFile.Visible = False
        '
        'lstUser
        '
        Me.lstUser.BackColor = System.Drawing.SystemColors.Window
        Me.lstUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstUser.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstUser.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstUser.ItemHeight = 14
        Me.lstUser.Location = New System.Drawing.Point(16, 544)
        Me.lstUser.Name = "lstUser"
        Me.lstUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstUser.Size = New System.Drawing.Size(81, 16)
        Me.lstUser.Sorted = True
        Me.lstUser.TabIndex = 22
        Me.lstUser.Visible = False
        '
        'lstPrint
        '
        Me.lstPrint.BackColor = System.Drawing.SystemColors.Window
        Me.lstPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPrint.ItemHeight = 14
        Me.lstPrint.Location = New System.Drawing.Point(112, 576)
        Me.lstPrint.Name = "lstPrint"
        Me.lstPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPrint.Size = New System.Drawing.Size(81, 16)
        Me.lstPrint.TabIndex = 21
        Me.lstPrint.Visible = False
        '
        'lstAprFile
        '
        Me.lstAprFile.BackColor = System.Drawing.SystemColors.Window
        Me.lstAprFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstAprFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstAprFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAprFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstAprFile.ItemHeight = 14
        Me.lstAprFile.Location = New System.Drawing.Point(16, 592)
        Me.lstAprFile.Name = "lstAprFile"
        Me.lstAprFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstAprFile.Size = New System.Drawing.Size(81, 16)
        Me.lstAprFile.TabIndex = 20
        Me.lstAprFile.Visible = False
        '
        'lstApprovals
        '
        Me.lstApprovals.BackColor = System.Drawing.SystemColors.Window
        Me.lstApprovals.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstApprovals.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstApprovals.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstApprovals.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstApprovals.ItemHeight = 14
        Me.lstApprovals.Location = New System.Drawing.Point(112, 628)
        Me.lstApprovals.Name = "lstApprovals"
        Me.lstApprovals.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstApprovals.Size = New System.Drawing.Size(81, 16)
        Me.lstApprovals.TabIndex = 19
        Me.lstApprovals.Visible = False
        '
        'TextBOMItem
        '
        Me.TextBOMItem.AcceptsReturn = True
        Me.TextBOMItem.BackColor = System.Drawing.SystemColors.Window
        Me.TextBOMItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBOMItem.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBOMItem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBOMItem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBOMItem.Location = New System.Drawing.Point(208, 544)
        Me.TextBOMItem.MaxLength = 0
        Me.TextBOMItem.Name = "TextBOMItem"
        Me.TextBOMItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBOMItem.Size = New System.Drawing.Size(81, 20)
        Me.TextBOMItem.TabIndex = 18
        Me.TextBOMItem.Visible = False
        '
        'ListBOM
        '
        Me.ListBOM.BackColor = System.Drawing.SystemColors.Window
        Me.ListBOM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListBOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBOM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListBOM.ItemHeight = 14
        Me.ListBOM.Location = New System.Drawing.Point(112, 592)
        Me.ListBOM.Name = "ListBOM"
        Me.ListBOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListBOM.Size = New System.Drawing.Size(81, 16)
        Me.ListBOM.TabIndex = 17
        Me.ListBOM.Visible = False
        '
        'ListClose
        '
        Me.ListClose.BackColor = System.Drawing.SystemColors.Window
        Me.ListClose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListClose.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListClose.ItemHeight = 14
        Me.ListClose.Location = New System.Drawing.Point(112, 608)
        Me.ListClose.Name = "ListClose"
        Me.ListClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListClose.Size = New System.Drawing.Size(81, 16)
        Me.ListClose.TabIndex = 16
        Me.ListClose.TabStop = False
        Me.ListClose.Visible = False
        '
        'ListNewPart
        '
        Me.ListNewPart.BackColor = System.Drawing.SystemColors.Window
        Me.ListNewPart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListNewPart.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListNewPart.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListNewPart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListNewPart.ItemHeight = 14
        Me.ListNewPart.Location = New System.Drawing.Point(16, 608)
        Me.ListNewPart.Name = "ListNewPart"
        Me.ListNewPart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListNewPart.Size = New System.Drawing.Size(81, 16)
        Me.ListNewPart.Sorted = True
        Me.ListNewPart.TabIndex = 15
        Me.ListNewPart.TabStop = False
        Me.ListNewPart.Visible = False
        '
        'lstAllECO
        '
        Me.lstAllECO.BackColor = System.Drawing.SystemColors.Window
        Me.lstAllECO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstAllECO.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstAllECO.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAllECO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstAllECO.ItemHeight = 14
        Me.lstAllECO.Location = New System.Drawing.Point(304, 546)
        Me.lstAllECO.Name = "lstAllECO"
        Me.lstAllECO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstAllECO.Size = New System.Drawing.Size(89, 16)
        Me.lstAllECO.TabIndex = 14
        Me.lstAllECO.TabStop = False
        Me.lstAllECO.Visible = False
        '
        'lstSorted
        '
        Me.lstSorted.BackColor = System.Drawing.SystemColors.Window
        Me.lstSorted.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstSorted.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSorted.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSorted.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSorted.ItemHeight = 14
        Me.lstSorted.Location = New System.Drawing.Point(112, 560)
        Me.lstSorted.Name = "lstSorted"
        Me.lstSorted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSorted.Size = New System.Drawing.Size(81, 16)
        Me.lstSorted.Sorted = True
        Me.lstSorted.TabIndex = 12
        Me.lstSorted.TabStop = False
        Me.lstSorted.Visible = False
        '
        'lstOpenECO
        '
        Me.lstOpenECO.BackColor = System.Drawing.SystemColors.Window
        Me.lstOpenECO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstOpenECO.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstOpenECO.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOpenECO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstOpenECO.ItemHeight = 14
        Me.lstOpenECO.Location = New System.Drawing.Point(112, 544)
        Me.lstOpenECO.Name = "lstOpenECO"
        Me.lstOpenECO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOpenECO.Size = New System.Drawing.Size(81, 16)
        Me.lstOpenECO.TabIndex = 11
        Me.lstOpenECO.TabStop = False
        Me.lstOpenECO.Visible = False
        '
        'lstChgAfcts
        '
        Me.lstChgAfcts.BackColor = System.Drawing.SystemColors.Control
        Me.lstChgAfcts.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstChgAfcts.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstChgAfcts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstChgAfcts.ItemHeight = 14
        Me.lstChgAfcts.Location = New System.Drawing.Point(416, 208)
        Me.lstChgAfcts.Name = "lstChgAfcts"
        Me.lstChgAfcts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstChgAfcts.Size = New System.Drawing.Size(233, 130)
        Me.lstChgAfcts.TabIndex = 9
        Me.lstChgAfcts.TabStop = False
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.Color.White
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Text1.Location = New System.Drawing.Point(8, 208)
        Me.Text1.MaxLength = 0
        Me.Text1.Multiline = True
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Text1.Size = New System.Drawing.Size(401, 129)
        Me.Text1.TabIndex = 1
        '
        'txtNewDesc
        '
        Me.txtNewDesc.AcceptsReturn = True
        Me.txtNewDesc.BackColor = System.Drawing.SystemColors.Control
        Me.txtNewDesc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewDesc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewDesc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtNewDesc.Location = New System.Drawing.Point(8, 164)
        Me.txtNewDesc.MaxLength = 0
        Me.txtNewDesc.Name = "txtNewDesc"
        Me.txtNewDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewDesc.Size = New System.Drawing.Size(353, 20)
        Me.txtNewDesc.TabIndex = 0
        '
        'cmdTransferDocs
        '
        Me.cmdTransferDocs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTransferDocs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTransferDocs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTransferDocs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTransferDocs.Image = CType(resources.GetObject("cmdTransferDocs.Image"), System.Drawing.Image)
        Me.cmdTransferDocs.Location = New System.Drawing.Point(368, 40)
        Me.cmdTransferDocs.Name = "cmdTransferDocs"
        Me.cmdTransferDocs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTransferDocs.Size = New System.Drawing.Size(41, 145)
        Me.cmdTransferDocs.TabIndex = 45
        Me.cmdTransferDocs.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTransferDocs.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(407, 546)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(73, 25)
        Me.Label14.TabIndex = 43
        Me.Label14.Text = "lstUndo"
        Me.Label14.Visible = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(407, 608)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(137, 17)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "lstCurECOchain"
        Me.Label12.Visible = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(16, 624)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(89, 25)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "lstECOchain"
        Me.Label11.Visible = False
        '
        'lblOldDesc
        '
        Me.lblOldDesc.BackColor = System.Drawing.SystemColors.Control
        Me.lblOldDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOldDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOldDesc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldDesc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblOldDesc.Location = New System.Drawing.Point(8, 80)
        Me.lblOldDesc.Name = "lblOldDesc"
        Me.lblOldDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOldDesc.Size = New System.Drawing.Size(353, 17)
        Me.lblOldDesc.TabIndex = 7
        '
        'lblOldPart
        '
        Me.lblOldPart.BackColor = System.Drawing.SystemColors.Control
        Me.lblOldPart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOldPart.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOldPart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldPart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblOldPart.Location = New System.Drawing.Point(8, 48)
        Me.lblOldPart.Name = "lblOldPart"
        Me.lblOldPart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOldPart.Size = New System.Drawing.Size(353, 17)
        Me.lblOldPart.TabIndex = 8
        '
        'lblPN1
        '
        Me.lblPN1.BackColor = System.Drawing.SystemColors.Control
        Me.lblPN1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPN1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPN1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPN1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPN1.Location = New System.Drawing.Point(8, 40)
        Me.lblPN1.Name = "lblPN1"
        Me.lblPN1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPN1.Size = New System.Drawing.Size(353, 17)
        Me.lblPN1.TabIndex = 31
        '
        'lblNewRev
        '
        Me.lblNewRev.BackColor = System.Drawing.SystemColors.Control
        Me.lblNewRev.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewRev.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewRev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewRev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblNewRev.Location = New System.Drawing.Point(280, 144)
        Me.lblNewRev.Name = "lblNewRev"
        Me.lblNewRev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewRev.Size = New System.Drawing.Size(81, 17)
        Me.lblNewRev.TabIndex = 34
        Me.lblNewRev.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNewPart
        '
        Me.lblNewPart.BackColor = System.Drawing.SystemColors.Control
        Me.lblNewPart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewPart.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewPart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewPart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblNewPart.Location = New System.Drawing.Point(8, 132)
        Me.lblNewPart.Name = "lblNewPart"
        Me.lblNewPart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewPart.Size = New System.Drawing.Size(353, 17)
        Me.lblNewPart.TabIndex = 6
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(8, 108)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(97, 17)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "New Revision P/N"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(137, 17)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "P/N"
        '
        'lblPN2
        '
        Me.lblPN2.BackColor = System.Drawing.SystemColors.Control
        Me.lblPN2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPN2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPN2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPN2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPN2.Location = New System.Drawing.Point(8, 124)
        Me.lblPN2.Name = "lblPN2"
        Me.lblPN2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPN2.Size = New System.Drawing.Size(353, 17)
        Me.lblPN2.TabIndex = 33
        '
        'lblOldRev
        '
        Me.lblOldRev.BackColor = System.Drawing.SystemColors.Control
        Me.lblOldRev.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOldRev.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOldRev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldRev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblOldRev.Location = New System.Drawing.Point(280, 60)
        Me.lblOldRev.Name = "lblOldRev"
        Me.lblOldRev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOldRev.Size = New System.Drawing.Size(81, 17)
        Me.lblOldRev.TabIndex = 32
        Me.lblOldRev.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(8, 148)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(217, 13)
        Me.Label18.TabIndex = 13
        Me.Label18.Text = "New Description"
        '
        'lblChgAffects
        '
        Me.lblChgAffects.BackColor = System.Drawing.Color.Transparent
        Me.lblChgAffects.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChgAffects.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChgAffects.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblChgAffects.Location = New System.Drawing.Point(416, 192)
        Me.lblChgAffects.Name = "lblChgAffects"
        Me.lblChgAffects.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChgAffects.Size = New System.Drawing.Size(89, 17)
        Me.lblChgAffects.TabIndex = 10
        Me.lblChgAffects.Text = "Change affects"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(8, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(185, 17)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Description of Change/s"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(224, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "New Rev"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(8, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(105, 17)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Old Description"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(224, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(53, 17)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Old Rev"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(111, 148)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(65, 16)
        Me.Button1.TabIndex = 91
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'lstUpdtCat
        '
        Me.lstUpdtCat.FormattingEnabled = True
        Me.lstUpdtCat.ItemHeight = 14
        Me.lstUpdtCat.Location = New System.Drawing.Point(209, 568)
        Me.lstUpdtCat.Name = "lstUpdtCat"
        Me.lstUpdtCat.Size = New System.Drawing.Size(79, 18)
        Me.lstUpdtCat.TabIndex = 92
        Me.lstUpdtCat.Visible = False
        '
        'lstDisp
        '
        Me.lstDisp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDisp.FormattingEnabled = True
        Me.lstDisp.ItemHeight = 14
        Me.lstDisp.Location = New System.Drawing.Point(211, 586)
        Me.lstDisp.Name = "lstDisp"
        Me.lstDisp.Size = New System.Drawing.Size(77, 18)
        Me.lstDisp.TabIndex = 94
        Me.lstDisp.Visible = False
        '
        'cmdSaveECO
        '
        Me.cmdSaveECO.ForeColor = System.Drawing.Color.Blue
        Me.cmdSaveECO.Location = New System.Drawing.Point(326, 40)
        Me.cmdSaveECO.Name = "cmdSaveECO"
        Me.cmdSaveECO.Size = New System.Drawing.Size(41, 145)
        Me.cmdSaveECO.TabIndex = 95
        Me.cmdSaveECO.Text = "Save ECO"
        Me.cmdSaveECO.UseVisualStyleBackColor = False
        '
        'cmdBOMDiff
        '
        Me.cmdBOMDiff.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBOMDiff.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdBOMDiff.Location = New System.Drawing.Point(233, 99)
        Me.cmdBOMDiff.Name = "cmdBOMDiff"
        Me.cmdBOMDiff.Size = New System.Drawing.Size(128, 22)
        Me.cmdBOMDiff.TabIndex = 96
        Me.cmdBOMDiff.Text = "View BOM Differences"
        Me.cmdBOMDiff.UseVisualStyleBackColor = False
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Location = New System.Drawing.Point(426, 565)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(62, 14)
        Me.lblDummy.TabIndex = 97
        Me.lblDummy.Text = "lblDummy"
        Me.lblDummy.Visible = False
        '
        'lblOldStatus
        '
        Me.lblOldStatus.AutoSize = True
        Me.lblOldStatus.Location = New System.Drawing.Point(492, 548)
        Me.lblOldStatus.Name = "lblOldStatus"
        Me.lblOldStatus.Size = New System.Drawing.Size(73, 14)
        Me.lblOldStatus.TabIndex = 98
        Me.lblOldStatus.Text = "lblOldStatus"
        Me.lblOldStatus.Visible = False
        '
        'lblOldStatBy
        '
        Me.lblOldStatBy.AutoSize = True
        Me.lblOldStatBy.Location = New System.Drawing.Point(499, 566)
        Me.lblOldStatBy.Name = "lblOldStatBy"
        Me.lblOldStatBy.Size = New System.Drawing.Size(72, 14)
        Me.lblOldStatBy.TabIndex = 99
        Me.lblOldStatBy.Text = "lblOldStatBy"
        Me.lblOldStatBy.Visible = False
        '
        'frmECO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(659, 529)
        Me.Controls.Add(Me.lblOldStatBy)
        Me.Controls.Add(Me.lblOldStatus)
        Me.Controls.Add(Me.lstChgAfcts)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.cmdSaveECO)
        Me.Controls.Add(Me.lblNewPart)
        Me.Controls.Add(Me.cmdBOMDiff)
        Me.Controls.Add(Me.lstDisp)
        Me.Controls.Add(Me.lstUpdtCat)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.frameAprvls)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.cmdDocDone)
        Me.Controls.Add(Me.lstUndo)
        Me.Controls.Add(Me.Picture2)
        Me.Controls.Add(Me.cmdPrevECO)
        Me.Controls.Add(Me.cmdNextECO)
        Me.Controls.Add(Me.lstChgAfctsB)
        Me.Controls.Add(Me.lstAss)
        Me.Controls.Add(Me.lstSuffix)
        Me.Controls.Add(Me.lstPrefix)
        Me.Controls.Add(Me.lstCurECOchain)
        Me.Controls.Add(Me.lstECOchain)
        Me.Controls.Add(Me.lstExpBOM)
        Me.Controls.Add(Me.lstFile)
        Me.Controls.Add(Me.lstUser)
        Me.Controls.Add(Me.lstPrint)
        Me.Controls.Add(Me.lstAprFile)
        Me.Controls.Add(Me.lstApprovals)
        Me.Controls.Add(Me.TextBOMItem)
        Me.Controls.Add(Me.ListBOM)
        Me.Controls.Add(Me.ListClose)
        Me.Controls.Add(Me.ListNewPart)
        Me.Controls.Add(Me.lstAllECO)
        Me.Controls.Add(Me.lstSorted)
        Me.Controls.Add(Me.lstOpenECO)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.txtNewDesc)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblOldDesc)
        Me.Controls.Add(Me.lblOldPart)
        Me.Controls.Add(Me.lblPN1)
        Me.Controls.Add(Me.lblNewRev)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPN2)
        Me.Controls.Add(Me.lblOldRev)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.lblChgAffects)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.cmdTransferDocs)
        Me.Controls.Add(Me.Label10)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(434, 207)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmECO"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ECOs"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.frameAprvls.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
