Partial Class frmParts
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParts))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSupplyDn = New System.Windows.Forms.Button
        Me.cmdSupplyRt = New System.Windows.Forms.Button
        Me.cmdSupplyLt = New System.Windows.Forms.Button
        Me.cmdSupplyUp = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrfx = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditPrefixes = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditGuide = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWatch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDatasheet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopyClip = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudash = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWatchAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuwhere = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSrch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPNlog = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReports = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAprMfg = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAVL = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MyONHOLDSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudash2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTextImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImpMPL = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImpPref = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImpSup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudash3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTextExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExcel = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTextExportXDB = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExpXDB = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.lstFileSort = New System.Windows.Forms.ListBox
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.cmdComp = New System.Windows.Forms.CheckBox
        Me.cmdAss = New System.Windows.Forms.CheckBox
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.cmdSupDoc = New System.Windows.Forms.CheckBox
        Me.cmdChgDoc = New System.Windows.Forms.CheckBox
        Me.cmdAllSup = New System.Windows.Forms.CheckBox
        Me.cmdChange = New System.Windows.Forms.CheckBox
        Me.cmdSupCancel = New System.Windows.Forms.CheckBox
        Me.cmdSupApply = New System.Windows.Forms.CheckBox
        Me.cmdFrameExit1 = New System.Windows.Forms.CheckBox
        Me.txtLot = New System.Windows.Forms.TextBox
        Me.txtWebLink = New System.Windows.Forms.TextBox
        Me.txtMfgPN = New System.Windows.Forms.TextBox
        Me.txtMinQty = New System.Windows.Forms.TextBox
        Me.txtLead = New System.Windows.Forms.TextBox
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.txtLastQty = New System.Windows.Forms.TextBox
        Me.txtSupNotes = New System.Windows.Forms.TextBox
        Me.txtSupDesc = New System.Windows.Forms.TextBox
        Me.txtMfg = New System.Windows.Forms.TextBox
        Me.txtSupPN = New System.Windows.Forms.TextBox
        Me.lstPNsup = New System.Windows.Forms.ListBox
        Me.lstSuppliers = New System.Windows.Forms.ListBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblSupType = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblSupUOM = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblSupplier = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblCurSups = New System.Windows.Forms.Label
        Me.lblSuppliers = New System.Windows.Forms.Label
        Me.cmdCustCancel = New System.Windows.Forms.CheckBox
        Me.cmdCustApply = New System.Windows.Forms.CheckBox
        Me.cmdFrameExit0 = New System.Windows.Forms.CheckBox
        Me.txtCust_12 = New System.Windows.Forms.TextBox
        Me.txtCust_11 = New System.Windows.Forms.TextBox
        Me.txtCust_10 = New System.Windows.Forms.TextBox
        Me.txtCust_9 = New System.Windows.Forms.TextBox
        Me.txtCust_8 = New System.Windows.Forms.TextBox
        Me.txtCust_7 = New System.Windows.Forms.TextBox
        Me.txtCust_6 = New System.Windows.Forms.TextBox
        Me.txtCust_5 = New System.Windows.Forms.TextBox
        Me.txtCust_4 = New System.Windows.Forms.TextBox
        Me.txtCust_3 = New System.Windows.Forms.TextBox
        Me.txtCust_2 = New System.Windows.Forms.TextBox
        Me.txtCust_1 = New System.Windows.Forms.TextBox
        Me.LblCust_2 = New System.Windows.Forms.Label
        Me.LblCust_12 = New System.Windows.Forms.Label
        Me.LblCust_3 = New System.Windows.Forms.Label
        Me.LblCust_4 = New System.Windows.Forms.Label
        Me.LblCust_5 = New System.Windows.Forms.Label
        Me.LblCust_6 = New System.Windows.Forms.Label
        Me.LblCust_7 = New System.Windows.Forms.Label
        Me.LblCust_8 = New System.Windows.Forms.Label
        Me.LblCust_9 = New System.Windows.Forms.Label
        Me.LblCust_10 = New System.Windows.Forms.Label
        Me.LblCust_11 = New System.Windows.Forms.Label
        Me.LblCust_1 = New System.Windows.Forms.Label
        Me.FramePN = New System.Windows.Forms.GroupBox
        Me.cmdCancel = New System.Windows.Forms.CheckBox
        Me.cmdDelete = New System.Windows.Forms.CheckBox
        Me.cmdEditDesc = New System.Windows.Forms.CheckBox
        Me.cmdDatasheet = New System.Windows.Forms.CheckBox
        Me.cmdAdd = New System.Windows.Forms.CheckBox
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lstPrint = New System.Windows.Forms.ListBox
        Me.lstFileOut = New System.Windows.Forms.ListBox
        Me.lstFile = New System.Windows.Forms.ListBox
        Me.chkCritical = New System.Windows.Forms.CheckBox
        Me.cmbRevs = New System.Windows.Forms.ComboBox
        Me.lstComp = New System.Windows.Forms.ListBox
        Me.lstPrfx = New System.Windows.Forms.ListBox
        Me.Command1 = New System.Windows.Forms.Button
        Me.cmbSrcCode = New System.Windows.Forms.ComboBox
        Me.cmbUOM = New System.Windows.Forms.ComboBox
        Me.lstAss = New System.Windows.Forms.ListBox
        Me.cmbStat = New System.Windows.Forms.ComboBox
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.lstDesc = New System.Windows.Forms.ListBox
        Me.lstNote = New System.Windows.Forms.ListBox
        Me.diaImportOpen = New System.Windows.Forms.OpenFileDialog
        Me.diaImportSave = New System.Windows.Forms.SaveFileDialog
        Me.lstRpt = New System.Windows.Forms.ListBox
        Me.lstGuide = New System.Windows.Forms.ListBox
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.txtPN = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblRevs = New System.Windows.Forms.Label
        Me.lblUOMtxt = New System.Windows.Forms.Label
        Me.lblSrcCode = New System.Windows.Forms.Label
        Me.lblUOM = New System.Windows.Forms.Label
        Me.lblStat = New System.Windows.Forms.Label
        Me.lblBy = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblEdit = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblNote = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPart = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.TabMore = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label23 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cmdWebLink = New System.Windows.Forms.Button
        Me.txtBOMcost = New System.Windows.Forms.TextBox
        Me.cmdBOMcosts = New System.Windows.Forms.Button
        Me.txtMatCost = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtLabCost = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.Label25 = New System.Windows.Forms.Label
        Me.GridPrfx = New System.Windows.Forms.DataGridView
        Me.GPprfx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GPdesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GridParts = New System.Windows.Forms.DataGridView
        Me.ColIcon = New System.Windows.Forms.DataGridViewImageColumn
        Me.GTpn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GTdesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PKey = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chkLatRev = New System.Windows.Forms.CheckBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.lstBOMs = New System.Windows.Forms.ListBox
        Me.lstCustom = New System.Windows.Forms.ListBox
        Me.lstSup = New System.Windows.Forms.ListBox
        Me.MainMenu1.SuspendLayout()
        Me.FramePN.SuspendLayout()
        Me.TabMore.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.GridPrfx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridParts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSupplyDn
        '
        Me.cmdSupplyDn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSupplyDn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSupplyDn.FlatAppearance.BorderSize = 0
        Me.cmdSupplyDn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSupplyDn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSupplyDn.Image = CType(resources.GetObject("cmdSupplyDn.Image"), System.Drawing.Image)
        Me.cmdSupplyDn.Location = New System.Drawing.Point(140, 99)
        Me.cmdSupplyDn.Name = "cmdSupplyDn"
        Me.cmdSupplyDn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSupplyDn.Size = New System.Drawing.Size(25, 22)
        Me.cmdSupplyDn.TabIndex = 60
        Me.cmdSupplyDn.TabStop = False
        Me.cmdSupplyDn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSupplyDn, "Move down")
        Me.cmdSupplyDn.UseVisualStyleBackColor = False
        '
        'cmdSupplyRt
        '
        Me.cmdSupplyRt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSupplyRt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSupplyRt.FlatAppearance.BorderSize = 0
        Me.cmdSupplyRt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSupplyRt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSupplyRt.Image = CType(resources.GetObject("cmdSupplyRt.Image"), System.Drawing.Image)
        Me.cmdSupplyRt.Location = New System.Drawing.Point(140, 77)
        Me.cmdSupplyRt.Name = "cmdSupplyRt"
        Me.cmdSupplyRt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSupplyRt.Size = New System.Drawing.Size(25, 22)
        Me.cmdSupplyRt.TabIndex = 59
        Me.cmdSupplyRt.TabStop = False
        Me.cmdSupplyRt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSupplyRt, "Delete")
        Me.cmdSupplyRt.UseVisualStyleBackColor = False
        '
        'cmdSupplyLt
        '
        Me.cmdSupplyLt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSupplyLt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSupplyLt.FlatAppearance.BorderSize = 0
        Me.cmdSupplyLt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSupplyLt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSupplyLt.Image = CType(resources.GetObject("cmdSupplyLt.Image"), System.Drawing.Image)
        Me.cmdSupplyLt.Location = New System.Drawing.Point(140, 55)
        Me.cmdSupplyLt.Name = "cmdSupplyLt"
        Me.cmdSupplyLt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSupplyLt.Size = New System.Drawing.Size(25, 22)
        Me.cmdSupplyLt.TabIndex = 58
        Me.cmdSupplyLt.TabStop = False
        Me.cmdSupplyLt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSupplyLt, "Add")
        Me.cmdSupplyLt.UseVisualStyleBackColor = False
        '
        'cmdSupplyUp
        '
        Me.cmdSupplyUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSupplyUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSupplyUp.FlatAppearance.BorderSize = 0
        Me.cmdSupplyUp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSupplyUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSupplyUp.Image = CType(resources.GetObject("cmdSupplyUp.Image"), System.Drawing.Image)
        Me.cmdSupplyUp.Location = New System.Drawing.Point(140, 33)
        Me.cmdSupplyUp.Name = "cmdSupplyUp"
        Me.cmdSupplyUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSupplyUp.Size = New System.Drawing.Size(25, 22)
        Me.cmdSupplyUp.TabIndex = 57
        Me.cmdSupplyUp.TabStop = False
        Me.cmdSupplyUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdSupplyUp, "Move up")
        Me.cmdSupplyUp.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuReports, Me.mnuImport, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(899, 24)
        Me.MainMenu1.TabIndex = 123
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrfx, Me.mnuWatch, Me.mnuDatasheet, Me.mnuCopyClip, Me.mnudash, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuPrfx
        '
        Me.mnuPrfx.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditPrefixes, Me.mnuEditGuide})
        Me.mnuPrfx.Name = "mnuPrfx"
        Me.mnuPrfx.Size = New System.Drawing.Size(216, 22)
        Me.mnuPrfx.Text = "&Prefixes"
        '
        'mnuEditPrefixes
        '
        Me.mnuEditPrefixes.Name = "mnuEditPrefixes"
        Me.mnuEditPrefixes.Size = New System.Drawing.Size(174, 22)
        Me.mnuEditPrefixes.Text = "Edit &Prefixes"
        '
        'mnuEditGuide
        '
        Me.mnuEditGuide.Name = "mnuEditGuide"
        Me.mnuEditGuide.Size = New System.Drawing.Size(174, 22)
        Me.mnuEditGuide.Text = "Edit Prefix &Guidelines"
        '
        'mnuWatch
        '
        Me.mnuWatch.Name = "mnuWatch"
        Me.mnuWatch.Size = New System.Drawing.Size(216, 22)
        Me.mnuWatch.Text = "&Watch P/N"
        '
        'mnuDatasheet
        '
        Me.mnuDatasheet.Name = "mnuDatasheet"
        Me.mnuDatasheet.Size = New System.Drawing.Size(216, 22)
        Me.mnuDatasheet.Text = "Attach &Datasheet"
        '
        'mnuCopyClip
        '
        Me.mnuCopyClip.Name = "mnuCopyClip"
        Me.mnuCopyClip.Size = New System.Drawing.Size(216, 22)
        Me.mnuCopyClip.Text = "&Copy Description to Clipboard"
        '
        'mnudash
        '
        Me.mnudash.Name = "mnudash"
        Me.mnudash.Size = New System.Drawing.Size(213, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(216, 22)
        Me.mnuExit.Text = "&Exit"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWatchAll, Me.mnuwhere, Me.mnuSrch, Me.mnuPNlog, Me.mnuInfo})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(41, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuWatchAll
        '
        Me.mnuWatchAll.Name = "mnuWatchAll"
        Me.mnuWatchAll.Size = New System.Drawing.Size(173, 22)
        Me.mnuWatchAll.Text = "All &my Watched P/Ns"
        '
        'mnuwhere
        '
        Me.mnuwhere.Name = "mnuwhere"
        Me.mnuwhere.Size = New System.Drawing.Size(173, 22)
        Me.mnuwhere.Text = "&Where Used"
        '
        'mnuSrch
        '
        Me.mnuSrch.Name = "mnuSrch"
        Me.mnuSrch.Size = New System.Drawing.Size(173, 22)
        Me.mnuSrch.Text = "&Search"
        '
        'mnuPNlog
        '
        Me.mnuPNlog.Name = "mnuPNlog"
        Me.mnuPNlog.Size = New System.Drawing.Size(173, 22)
        Me.mnuPNlog.Text = "P/N &Log"
        '
        'mnuInfo
        '
        Me.mnuInfo.Name = "mnuInfo"
        Me.mnuInfo.Size = New System.Drawing.Size(173, 22)
        Me.mnuInfo.Text = "&XDB Info"
        '
        'mnuReports
        '
        Me.mnuReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAprMfg, Me.mnuAVL, Me.ToolStripSeparator1, Me.MyONHOLDSToolStripMenuItem})
        Me.mnuReports.Name = "mnuReports"
        Me.mnuReports.Size = New System.Drawing.Size(57, 20)
        Me.mnuReports.Text = "&Reports"
        '
        'mnuAprMfg
        '
        Me.mnuAprMfg.Name = "mnuAprMfg"
        Me.mnuAprMfg.Size = New System.Drawing.Size(194, 22)
        Me.mnuAprMfg.Text = "Approved &Manufacturers"
        '
        'mnuAVL
        '
        Me.mnuAVL.Name = "mnuAVL"
        Me.mnuAVL.Size = New System.Drawing.Size(194, 22)
        Me.mnuAVL.Text = "Approved &Vendor List"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(191, 6)
        '
        'MyONHOLDSToolStripMenuItem
        '
        Me.MyONHOLDSToolStripMenuItem.Name = "MyONHOLDSToolStripMenuItem"
        Me.MyONHOLDSToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.MyONHOLDSToolStripMenuItem.Text = "My ""ON &HOLDS"""
        '
        'mnuImport
        '
        Me.mnuImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnudash2, Me.mnuTextImport, Me.mnuImpMPL, Me.mnuImpPref, Me.mnuImpSup, Me.mnudash3, Me.mnuTextExport, Me.mnuExcel, Me.ToolStripSeparator2, Me.mnuTextExportXDB, Me.mnuExpXDB})
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Size = New System.Drawing.Size(87, 20)
        Me.mnuImport.Text = "&Import/Export"
        '
        'mnudash2
        '
        Me.mnudash2.Name = "mnudash2"
        Me.mnudash2.Size = New System.Drawing.Size(169, 6)
        '
        'mnuTextImport
        '
        Me.mnuTextImport.Name = "mnuTextImport"
        Me.mnuTextImport.Size = New System.Drawing.Size(172, 22)
        Me.mnuTextImport.Text = "IMPORT"
        '
        'mnuImpMPL
        '
        Me.mnuImpMPL.Name = "mnuImpMPL"
        Me.mnuImpMPL.Size = New System.Drawing.Size(172, 22)
        Me.mnuImpMPL.Text = "      &Master Parts List"
        '
        'mnuImpPref
        '
        Me.mnuImpPref.Name = "mnuImpPref"
        Me.mnuImpPref.Size = New System.Drawing.Size(172, 22)
        Me.mnuImpPref.Text = "      &P/N Prefixes"
        '
        'mnuImpSup
        '
        Me.mnuImpSup.Name = "mnuImpSup"
        Me.mnuImpSup.Size = New System.Drawing.Size(172, 22)
        Me.mnuImpSup.Text = "      &Supply Info"
        '
        'mnudash3
        '
        Me.mnudash3.Name = "mnudash3"
        Me.mnudash3.Size = New System.Drawing.Size(169, 6)
        '
        'mnuTextExport
        '
        Me.mnuTextExport.Name = "mnuTextExport"
        Me.mnuTextExport.Size = New System.Drawing.Size(172, 22)
        Me.mnuTextExport.Text = "EXPORT"
        '
        'mnuExcel
        '
        Me.mnuExcel.Name = "mnuExcel"
        Me.mnuExcel.Size = New System.Drawing.Size(172, 22)
        Me.mnuExcel.Text = "      Master Parts &List"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(169, 6)
        '
        'mnuTextExportXDB
        '
        Me.mnuTextExportXDB.Name = "mnuTextExportXDB"
        Me.mnuTextExportXDB.Size = New System.Drawing.Size(172, 22)
        Me.mnuTextExportXDB.Text = "EXPORT > XDB"
        '
        'mnuExpXDB
        '
        Me.mnuExpXDB.Name = "mnuExpXDB"
        Me.mnuExpXDB.Size = New System.Drawing.Size(172, 22)
        Me.mnuExpXDB.Text = "      Master Parts Lis&t"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.mnuSearch})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(140, 22)
        Me.mnuAbout.Text = "&About"
        '
        'mnuSearch
        '
        Me.mnuSearch.Name = "mnuSearch"
        Me.mnuSearch.Size = New System.Drawing.Size(140, 22)
        Me.mnuSearch.Text = "User's Manual"
        '
        'lstFileSort
        '
        Me.lstFileSort.BackColor = System.Drawing.SystemColors.Window
        Me.lstFileSort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstFileSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFileSort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFileSort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFileSort.ItemHeight = 14
        Me.lstFileSort.Location = New System.Drawing.Point(600, 764)
        Me.lstFileSort.Name = "lstFileSort"
        Me.lstFileSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFileSort.Size = New System.Drawing.Size(81, 16)
        Me.lstFileSort.TabIndex = 122
        Me.lstFileSort.Visible = False
        '
        'Timer3
        '
        Me.Timer3.Interval = 200
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList1.Images.SetKeyName(0, "nvico4.ico")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        Me.ImageList1.Images.SetKeyName(8, "")
        Me.ImageList1.Images.SetKeyName(9, "")
        Me.ImageList1.Images.SetKeyName(10, "")
        Me.ImageList1.Images.SetKeyName(11, "")
        Me.ImageList1.Images.SetKeyName(12, "glasses32.ico")
        Me.ImageList1.Images.SetKeyName(13, "exit.ico")
        Me.ImageList1.Images.SetKeyName(14, "import.ico")
        Me.ImageList1.Images.SetKeyName(15, "export.ico")
        Me.ImageList1.Images.SetKeyName(16, "NextPN2.ico")
        '
        'Toolbar1
        '
        Me.Toolbar1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.Toolbar1.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(899, 25)
        Me.Toolbar1.TabIndex = 119
        '
        'cmdComp
        '
        Me.cmdComp.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdComp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdComp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdComp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdComp.Location = New System.Drawing.Point(392, 716)
        Me.cmdComp.Name = "cmdComp"
        Me.cmdComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdComp.Size = New System.Drawing.Size(81, 21)
        Me.cmdComp.TabIndex = 8
        Me.cmdComp.Text = "Compliances"
        Me.cmdComp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdComp.UseVisualStyleBackColor = False
        Me.cmdComp.Visible = False
        '
        'cmdAss
        '
        Me.cmdAss.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdAss.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAss.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAss.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAss.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdAss.Location = New System.Drawing.Point(296, 716)
        Me.cmdAss.Name = "cmdAss"
        Me.cmdAss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAss.Size = New System.Drawing.Size(81, 21)
        Me.cmdAss.TabIndex = 7
        Me.cmdAss.Text = "Assignments"
        Me.cmdAss.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAss.UseVisualStyleBackColor = False
        Me.cmdAss.Visible = False
        '
        'txtDate
        '
        Me.txtDate.AcceptsReturn = True
        Me.txtDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDate.Location = New System.Drawing.Point(230, 514)
        Me.txtDate.MaxLength = 0
        Me.txtDate.Name = "txtDate"
        Me.txtDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDate.Size = New System.Drawing.Size(70, 20)
        Me.txtDate.TabIndex = 54
        Me.txtDate.Text = "txtDate"
        '
        'cmdSupDoc
        '
        Me.cmdSupDoc.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdSupDoc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSupDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSupDoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSupDoc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdSupDoc.Location = New System.Drawing.Point(219, 188)
        Me.cmdSupDoc.Name = "cmdSupDoc"
        Me.cmdSupDoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSupDoc.Size = New System.Drawing.Size(80, 21)
        Me.cmdSupDoc.TabIndex = 118
        Me.cmdSupDoc.TabStop = False
        Me.cmdSupDoc.Text = "Document"
        Me.cmdSupDoc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSupDoc.UseVisualStyleBackColor = False
        '
        'cmdChgDoc
        '
        Me.cmdChgDoc.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdChgDoc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChgDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChgDoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChgDoc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdChgDoc.Location = New System.Drawing.Point(219, 208)
        Me.cmdChgDoc.Name = "cmdChgDoc"
        Me.cmdChgDoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChgDoc.Size = New System.Drawing.Size(80, 21)
        Me.cmdChgDoc.TabIndex = 80
        Me.cmdChgDoc.Text = "Del/Chg Doc"
        Me.cmdChgDoc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdChgDoc.UseVisualStyleBackColor = False
        '
        'cmdAllSup
        '
        Me.cmdAllSup.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdAllSup.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAllSup.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAllSup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAllSup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdAllSup.Location = New System.Drawing.Point(164, 121)
        Me.cmdAllSup.Name = "cmdAllSup"
        Me.cmdAllSup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAllSup.Size = New System.Drawing.Size(137, 21)
        Me.cmdAllSup.TabIndex = 77
        Me.cmdAllSup.Text = "Edit All Suppliers"
        Me.cmdAllSup.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAllSup.UseVisualStyleBackColor = False
        '
        'cmdChange
        '
        Me.cmdChange.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdChange.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChange.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdChange.Location = New System.Drawing.Point(5, 121)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChange.Size = New System.Drawing.Size(136, 21)
        Me.cmdChange.TabIndex = 61
        Me.cmdChange.Text = "Change P/N Suppliers"
        Me.cmdChange.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdChange.UseVisualStyleBackColor = False
        '
        'cmdSupCancel
        '
        Me.cmdSupCancel.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdSupCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSupCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSupCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSupCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdSupCancel.Location = New System.Drawing.Point(229, 544)
        Me.cmdSupCancel.Name = "cmdSupCancel"
        Me.cmdSupCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSupCancel.Size = New System.Drawing.Size(70, 21)
        Me.cmdSupCancel.TabIndex = 84
        Me.cmdSupCancel.Text = "Cancel"
        Me.cmdSupCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSupCancel.UseVisualStyleBackColor = False
        '
        'cmdSupApply
        '
        Me.cmdSupApply.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdSupApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSupApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSupApply.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSupApply.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdSupApply.Location = New System.Drawing.Point(80, 544)
        Me.cmdSupApply.Name = "cmdSupApply"
        Me.cmdSupApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSupApply.Size = New System.Drawing.Size(145, 21)
        Me.cmdSupApply.TabIndex = 55
        Me.cmdSupApply.Text = "Apply P/N Supply Changes"
        Me.cmdSupApply.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSupApply.UseVisualStyleBackColor = False
        '
        'cmdFrameExit1
        '
        Me.cmdFrameExit1.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdFrameExit1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFrameExit1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFrameExit1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFrameExit1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdFrameExit1.Location = New System.Drawing.Point(6, 544)
        Me.cmdFrameExit1.Name = "cmdFrameExit1"
        Me.cmdFrameExit1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFrameExit1.Size = New System.Drawing.Size(70, 21)
        Me.cmdFrameExit1.TabIndex = 56
        Me.cmdFrameExit1.Text = "<< Close"
        Me.cmdFrameExit1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdFrameExit1.UseVisualStyleBackColor = False
        '
        'txtLot
        '
        Me.txtLot.AcceptsReturn = True
        Me.txtLot.BackColor = System.Drawing.SystemColors.Window
        Me.txtLot.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLot.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLot.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtLot.Location = New System.Drawing.Point(81, 432)
        Me.txtLot.MaxLength = 0
        Me.txtLot.Name = "txtLot"
        Me.txtLot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLot.Size = New System.Drawing.Size(70, 20)
        Me.txtLot.TabIndex = 50
        Me.txtLot.Text = "txtLot"
        '
        'txtWebLink
        '
        Me.txtWebLink.AcceptsReturn = True
        Me.txtWebLink.BackColor = System.Drawing.SystemColors.Window
        Me.txtWebLink.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWebLink.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWebLink.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtWebLink.Location = New System.Drawing.Point(6, 392)
        Me.txtWebLink.MaxLength = 0
        Me.txtWebLink.Name = "txtWebLink"
        Me.txtWebLink.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWebLink.Size = New System.Drawing.Size(219, 20)
        Me.txtWebLink.TabIndex = 48
        Me.txtWebLink.Text = "txtWebLink"
        '
        'txtMfgPN
        '
        Me.txtMfgPN.AcceptsReturn = True
        Me.txtMfgPN.BackColor = System.Drawing.SystemColors.Window
        Me.txtMfgPN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMfgPN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMfgPN.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtMfgPN.Location = New System.Drawing.Point(154, 275)
        Me.txtMfgPN.MaxLength = 0
        Me.txtMfgPN.Name = "txtMfgPN"
        Me.txtMfgPN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMfgPN.Size = New System.Drawing.Size(145, 20)
        Me.txtMfgPN.TabIndex = 46
        Me.txtMfgPN.Text = "txtMfgPN"
        '
        'txtMinQty
        '
        Me.txtMinQty.AcceptsReturn = True
        Me.txtMinQty.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinQty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMinQty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtMinQty.Location = New System.Drawing.Point(6, 432)
        Me.txtMinQty.MaxLength = 0
        Me.txtMinQty.Name = "txtMinQty"
        Me.txtMinQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMinQty.Size = New System.Drawing.Size(70, 20)
        Me.txtMinQty.TabIndex = 49
        Me.txtMinQty.Text = "txtMinQty"
        '
        'txtLead
        '
        Me.txtLead.AcceptsReturn = True
        Me.txtLead.BackColor = System.Drawing.SystemColors.Window
        Me.txtLead.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLead.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLead.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtLead.Location = New System.Drawing.Point(156, 432)
        Me.txtLead.MaxLength = 0
        Me.txtLead.Name = "txtLead"
        Me.txtLead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLead.Size = New System.Drawing.Size(70, 20)
        Me.txtLead.TabIndex = 53
        Me.txtLead.Text = "txtLead"
        '
        'txtPrice
        '
        Me.txtPrice.AcceptsReturn = True
        Me.txtPrice.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrice.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrice.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtPrice.Location = New System.Drawing.Point(81, 514)
        Me.txtPrice.MaxLength = 0
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrice.Size = New System.Drawing.Size(70, 20)
        Me.txtPrice.TabIndex = 52
        Me.txtPrice.Text = "txtPrice"
        '
        'txtLastQty
        '
        Me.txtLastQty.AcceptsReturn = True
        Me.txtLastQty.BackColor = System.Drawing.SystemColors.Window
        Me.txtLastQty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLastQty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtLastQty.Location = New System.Drawing.Point(156, 514)
        Me.txtLastQty.MaxLength = 0
        Me.txtLastQty.Name = "txtLastQty"
        Me.txtLastQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLastQty.Size = New System.Drawing.Size(70, 20)
        Me.txtLastQty.TabIndex = 51
        Me.txtLastQty.Text = "txtLastQty"
        '
        'txtSupNotes
        '
        Me.txtSupNotes.AcceptsReturn = True
        Me.txtSupNotes.BackColor = System.Drawing.SystemColors.Window
        Me.txtSupNotes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSupNotes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupNotes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtSupNotes.Location = New System.Drawing.Point(6, 312)
        Me.txtSupNotes.MaxLength = 0
        Me.txtSupNotes.Multiline = True
        Me.txtSupNotes.Name = "txtSupNotes"
        Me.txtSupNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSupNotes.Size = New System.Drawing.Size(293, 61)
        Me.txtSupNotes.TabIndex = 47
        Me.txtSupNotes.Text = "txtSupNotes"
        '
        'txtSupDesc
        '
        Me.txtSupDesc.AcceptsReturn = True
        Me.txtSupDesc.BackColor = System.Drawing.SystemColors.Window
        Me.txtSupDesc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSupDesc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupDesc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtSupDesc.Location = New System.Drawing.Point(6, 236)
        Me.txtSupDesc.MaxLength = 0
        Me.txtSupDesc.Name = "txtSupDesc"
        Me.txtSupDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSupDesc.Size = New System.Drawing.Size(293, 20)
        Me.txtSupDesc.TabIndex = 44
        Me.txtSupDesc.Text = "txtSupDesc"
        '
        'txtMfg
        '
        Me.txtMfg.AcceptsReturn = True
        Me.txtMfg.BackColor = System.Drawing.SystemColors.Window
        Me.txtMfg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMfg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMfg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtMfg.Location = New System.Drawing.Point(6, 275)
        Me.txtMfg.MaxLength = 0
        Me.txtMfg.Name = "txtMfg"
        Me.txtMfg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMfg.Size = New System.Drawing.Size(145, 20)
        Me.txtMfg.TabIndex = 45
        Me.txtMfg.Text = "txtMfg"
        '
        'txtSupPN
        '
        Me.txtSupPN.AcceptsReturn = True
        Me.txtSupPN.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtSupPN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSupPN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupPN.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtSupPN.Location = New System.Drawing.Point(6, 199)
        Me.txtSupPN.MaxLength = 0
        Me.txtSupPN.Name = "txtSupPN"
        Me.txtSupPN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSupPN.Size = New System.Drawing.Size(209, 20)
        Me.txtSupPN.TabIndex = 43
        Me.txtSupPN.Text = "txtSupPN"
        '
        'lstPNsup
        '
        Me.lstPNsup.BackColor = System.Drawing.SystemColors.Window
        Me.lstPNsup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPNsup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPNsup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstPNsup.ItemHeight = 14
        Me.lstPNsup.Location = New System.Drawing.Point(6, 33)
        Me.lstPNsup.Name = "lstPNsup"
        Me.lstPNsup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPNsup.Size = New System.Drawing.Size(134, 88)
        Me.lstPNsup.TabIndex = 42
        '
        'lstSuppliers
        '
        Me.lstSuppliers.BackColor = System.Drawing.SystemColors.Window
        Me.lstSuppliers.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSuppliers.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSuppliers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstSuppliers.ItemHeight = 14
        Me.lstSuppliers.Location = New System.Drawing.Point(165, 33)
        Me.lstSuppliers.Name = "lstSuppliers"
        Me.lstSuppliers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSuppliers.Size = New System.Drawing.Size(135, 88)
        Me.lstSuppliers.TabIndex = 41
        Me.lstSuppliers.TabStop = False
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(5, 376)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(89, 16)
        Me.Label19.TabIndex = 85
        Me.Label19.Text = "Supplier Weblink"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(153, 259)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(137, 17)
        Me.Label13.TabIndex = 83
        Me.Label13.Text = "Manufacturer Part Number"
        '
        'lblSupType
        '
        Me.lblSupType.BackColor = System.Drawing.Color.White
        Me.lblSupType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSupType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSupType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSupType.Location = New System.Drawing.Point(220, 163)
        Me.lblSupType.Name = "lblSupType"
        Me.lblSupType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSupType.Size = New System.Drawing.Size(80, 19)
        Me.lblSupType.TabIndex = 81
        Me.lblSupType.Text = "lblSupType"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(219, 146)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(81, 17)
        Me.Label8.TabIndex = 82
        Me.Label8.Text = "Supplier Type"
        '
        'lblSupUOM
        '
        Me.lblSupUOM.BackColor = System.Drawing.SystemColors.Control
        Me.lblSupUOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSupUOM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupUOM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSupUOM.Location = New System.Drawing.Point(80, 416)
        Me.lblSupUOM.Name = "lblSupUOM"
        Me.lblSupUOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSupUOM.Size = New System.Drawing.Size(73, 13)
        Me.lblSupUOM.TabIndex = 75
        Me.lblSupUOM.Text = "Min Pkg Qty"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(5, 416)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(73, 13)
        Me.Label18.TabIndex = 74
        Me.Label18.Text = "Min Buy Qty"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(229, 498)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(63, 13)
        Me.Label17.TabIndex = 73
        Me.Label17.Text = "Date"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(154, 416)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(65, 13)
        Me.Label16.TabIndex = 72
        Me.Label16.Text = "Leadtime"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(80, 498)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(57, 13)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "Unit Price"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(155, 498)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(62, 13)
        Me.Label14.TabIndex = 70
        Me.Label14.Text = "Qty"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(5, 297)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(57, 17)
        Me.Label12.TabIndex = 69
        Me.Label12.Text = "Notes"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(5, 221)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(81, 13)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "Description"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(5, 259)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(81, 17)
        Me.Label10.TabIndex = 67
        Me.Label10.Text = "Manufacturer"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(5, 183)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(121, 13)
        Me.Label9.TabIndex = 66
        Me.Label9.Text = "Supplier Part Number"
        '
        'lblSupplier
        '
        Me.lblSupplier.BackColor = System.Drawing.Color.White
        Me.lblSupplier.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSupplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSupplier.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplier.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSupplier.Location = New System.Drawing.Point(6, 163)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSupplier.Size = New System.Drawing.Size(209, 19)
        Me.lblSupplier.TabIndex = 65
        Me.lblSupplier.Text = "lblSupplier"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(5, 146)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(89, 17)
        Me.Label7.TabIndex = 64
        Me.Label7.Text = "Supplier"
        '
        'lblCurSups
        '
        Me.lblCurSups.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurSups.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurSups.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSups.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblCurSups.Location = New System.Drawing.Point(237, 16)
        Me.lblCurSups.Name = "lblCurSups"
        Me.lblCurSups.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurSups.Size = New System.Drawing.Size(65, 17)
        Me.lblCurSups.TabIndex = 63
        Me.lblCurSups.Text = "All Suppliers"
        Me.lblCurSups.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSuppliers
        '
        Me.lblSuppliers.BackColor = System.Drawing.SystemColors.Control
        Me.lblSuppliers.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSuppliers.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSuppliers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSuppliers.Location = New System.Drawing.Point(6, 17)
        Me.lblSuppliers.Name = "lblSuppliers"
        Me.lblSuppliers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSuppliers.Size = New System.Drawing.Size(185, 17)
        Me.lblSuppliers.TabIndex = 62
        Me.lblSuppliers.Text = "ID            Supplier"
        '
        'cmdCustCancel
        '
        Me.cmdCustCancel.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdCustCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCustCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCustCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCustCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdCustCancel.Location = New System.Drawing.Point(233, 545)
        Me.cmdCustCancel.Name = "cmdCustCancel"
        Me.cmdCustCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCustCancel.Size = New System.Drawing.Size(57, 21)
        Me.cmdCustCancel.TabIndex = 112
        Me.cmdCustCancel.Text = "Cancel"
        Me.cmdCustCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCustCancel.UseVisualStyleBackColor = False
        '
        'cmdCustApply
        '
        Me.cmdCustApply.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdCustApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCustApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCustApply.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCustApply.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdCustApply.Location = New System.Drawing.Point(77, 545)
        Me.cmdCustApply.Name = "cmdCustApply"
        Me.cmdCustApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCustApply.Size = New System.Drawing.Size(153, 21)
        Me.cmdCustApply.TabIndex = 111
        Me.cmdCustApply.Text = "Apply P/N Attribute Changes"
        Me.cmdCustApply.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCustApply.UseVisualStyleBackColor = False
        '
        'cmdFrameExit0
        '
        Me.cmdFrameExit0.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdFrameExit0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFrameExit0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFrameExit0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFrameExit0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdFrameExit0.Location = New System.Drawing.Point(9, 545)
        Me.cmdFrameExit0.Name = "cmdFrameExit0"
        Me.cmdFrameExit0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFrameExit0.Size = New System.Drawing.Size(65, 21)
        Me.cmdFrameExit0.TabIndex = 113
        Me.cmdFrameExit0.Text = "<< Close"
        Me.cmdFrameExit0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdFrameExit0.UseVisualStyleBackColor = False
        '
        'txtCust_12
        '
        Me.txtCust_12.AcceptsReturn = True
        Me.txtCust_12.BackColor = System.Drawing.SystemColors.Window
        Me.txtCust_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCust_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCust_12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCust_12.Location = New System.Drawing.Point(9, 511)
        Me.txtCust_12.MaxLength = 0
        Me.txtCust_12.Name = "txtCust_12"
        Me.txtCust_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCust_12.Size = New System.Drawing.Size(281, 20)
        Me.txtCust_12.TabIndex = 110
        Me.txtCust_12.Text = "txtCust12"
        '
        'txtCust_11
        '
        Me.txtCust_11.AcceptsReturn = True
        Me.txtCust_11.BackColor = System.Drawing.SystemColors.Window
        Me.txtCust_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCust_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCust_11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCust_11.Location = New System.Drawing.Point(9, 468)
        Me.txtCust_11.MaxLength = 0
        Me.txtCust_11.Name = "txtCust_11"
        Me.txtCust_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCust_11.Size = New System.Drawing.Size(281, 20)
        Me.txtCust_11.TabIndex = 109
        Me.txtCust_11.Text = "txtCust11"
        '
        'txtCust_10
        '
        Me.txtCust_10.AcceptsReturn = True
        Me.txtCust_10.BackColor = System.Drawing.SystemColors.Window
        Me.txtCust_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCust_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCust_10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCust_10.Location = New System.Drawing.Point(9, 425)
        Me.txtCust_10.MaxLength = 0
        Me.txtCust_10.Name = "txtCust_10"
        Me.txtCust_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCust_10.Size = New System.Drawing.Size(281, 20)
        Me.txtCust_10.TabIndex = 108
        Me.txtCust_10.Text = "txtCust10"
        '
        'txtCust_9
        '
        Me.txtCust_9.AcceptsReturn = True
        Me.txtCust_9.BackColor = System.Drawing.SystemColors.Window
        Me.txtCust_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCust_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCust_9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCust_9.Location = New System.Drawing.Point(9, 382)
        Me.txtCust_9.MaxLength = 0
        Me.txtCust_9.Name = "txtCust_9"
        Me.txtCust_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCust_9.Size = New System.Drawing.Size(281, 20)
        Me.txtCust_9.TabIndex = 107
        Me.txtCust_9.Text = "txtCust9"
        '
        'txtCust_8
        '
        Me.txtCust_8.AcceptsReturn = True
        Me.txtCust_8.BackColor = System.Drawing.SystemColors.Window
        Me.txtCust_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCust_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCust_8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCust_8.Location = New System.Drawing.Point(9, 339)
        Me.txtCust_8.MaxLength = 0
        Me.txtCust_8.Name = "txtCust_8"
        Me.txtCust_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCust_8.Size = New System.Drawing.Size(281, 20)
        Me.txtCust_8.TabIndex = 106
        Me.txtCust_8.Text = "txtCust8"
        '
        'txtCust_7
        '
        Me.txtCust_7.AcceptsReturn = True
        Me.txtCust_7.BackColor = System.Drawing.SystemColors.Window
        Me.txtCust_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCust_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCust_7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCust_7.Location = New System.Drawing.Point(9, 296)
        Me.txtCust_7.MaxLength = 0
        Me.txtCust_7.Name = "txtCust_7"
        Me.txtCust_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCust_7.Size = New System.Drawing.Size(281, 20)
        Me.txtCust_7.TabIndex = 105
        Me.txtCust_7.Text = "txtCust7"
        '
        'txtCust_6
        '
        Me.txtCust_6.AcceptsReturn = True
        Me.txtCust_6.BackColor = System.Drawing.SystemColors.Window
        Me.txtCust_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCust_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCust_6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCust_6.Location = New System.Drawing.Point(9, 253)
        Me.txtCust_6.MaxLength = 0
        Me.txtCust_6.Name = "txtCust_6"
        Me.txtCust_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCust_6.Size = New System.Drawing.Size(281, 20)
        Me.txtCust_6.TabIndex = 104
        Me.txtCust_6.Text = "txtCust6"
        '
        'txtCust_5
        '
        Me.txtCust_5.AcceptsReturn = True
        Me.txtCust_5.BackColor = System.Drawing.SystemColors.Window
        Me.txtCust_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCust_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCust_5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCust_5.Location = New System.Drawing.Point(9, 210)
        Me.txtCust_5.MaxLength = 0
        Me.txtCust_5.Name = "txtCust_5"
        Me.txtCust_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCust_5.Size = New System.Drawing.Size(281, 20)
        Me.txtCust_5.TabIndex = 103
        Me.txtCust_5.Text = "txtCust5"
        '
        'txtCust_4
        '
        Me.txtCust_4.AcceptsReturn = True
        Me.txtCust_4.BackColor = System.Drawing.SystemColors.Window
        Me.txtCust_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCust_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCust_4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCust_4.Location = New System.Drawing.Point(9, 167)
        Me.txtCust_4.MaxLength = 0
        Me.txtCust_4.Name = "txtCust_4"
        Me.txtCust_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCust_4.Size = New System.Drawing.Size(281, 20)
        Me.txtCust_4.TabIndex = 102
        Me.txtCust_4.Text = "txtCust4"
        '
        'txtCust_3
        '
        Me.txtCust_3.AcceptsReturn = True
        Me.txtCust_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtCust_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCust_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCust_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCust_3.Location = New System.Drawing.Point(9, 124)
        Me.txtCust_3.MaxLength = 0
        Me.txtCust_3.Name = "txtCust_3"
        Me.txtCust_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCust_3.Size = New System.Drawing.Size(281, 20)
        Me.txtCust_3.TabIndex = 101
        Me.txtCust_3.Text = "txtCust3"
        '
        'txtCust_2
        '
        Me.txtCust_2.AcceptsReturn = True
        Me.txtCust_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtCust_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCust_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCust_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCust_2.Location = New System.Drawing.Point(9, 81)
        Me.txtCust_2.MaxLength = 0
        Me.txtCust_2.Name = "txtCust_2"
        Me.txtCust_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCust_2.Size = New System.Drawing.Size(281, 20)
        Me.txtCust_2.TabIndex = 100
        Me.txtCust_2.Text = "txtCust2"
        '
        'txtCust_1
        '
        Me.txtCust_1.AcceptsReturn = True
        Me.txtCust_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtCust_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCust_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCust_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCust_1.Location = New System.Drawing.Point(9, 38)
        Me.txtCust_1.MaxLength = 0
        Me.txtCust_1.Name = "txtCust_1"
        Me.txtCust_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCust_1.Size = New System.Drawing.Size(281, 20)
        Me.txtCust_1.TabIndex = 99
        Me.txtCust_1.Text = "txtCust1"
        '
        'LblCust_2
        '
        Me.LblCust_2.BackColor = System.Drawing.SystemColors.Control
        Me.LblCust_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCust_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCust_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblCust_2.Location = New System.Drawing.Point(9, 66)
        Me.LblCust_2.Name = "LblCust_2"
        Me.LblCust_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCust_2.Size = New System.Drawing.Size(281, 17)
        Me.LblCust_2.TabIndex = 114
        Me.LblCust_2.Text = "LblCust2"
        '
        'LblCust_12
        '
        Me.LblCust_12.BackColor = System.Drawing.SystemColors.Control
        Me.LblCust_12.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCust_12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCust_12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblCust_12.Location = New System.Drawing.Point(9, 496)
        Me.LblCust_12.Name = "LblCust_12"
        Me.LblCust_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCust_12.Size = New System.Drawing.Size(281, 17)
        Me.LblCust_12.TabIndex = 98
        Me.LblCust_12.Text = "LblCust12"
        '
        'LblCust_3
        '
        Me.LblCust_3.BackColor = System.Drawing.SystemColors.Control
        Me.LblCust_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCust_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCust_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblCust_3.Location = New System.Drawing.Point(8, 109)
        Me.LblCust_3.Name = "LblCust_3"
        Me.LblCust_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCust_3.Size = New System.Drawing.Size(281, 17)
        Me.LblCust_3.TabIndex = 97
        Me.LblCust_3.Text = "LblCust3"
        '
        'LblCust_4
        '
        Me.LblCust_4.BackColor = System.Drawing.SystemColors.Control
        Me.LblCust_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCust_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCust_4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblCust_4.Location = New System.Drawing.Point(9, 152)
        Me.LblCust_4.Name = "LblCust_4"
        Me.LblCust_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCust_4.Size = New System.Drawing.Size(281, 17)
        Me.LblCust_4.TabIndex = 96
        Me.LblCust_4.Text = "LblCust4"
        '
        'LblCust_5
        '
        Me.LblCust_5.BackColor = System.Drawing.SystemColors.Control
        Me.LblCust_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCust_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCust_5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblCust_5.Location = New System.Drawing.Point(9, 195)
        Me.LblCust_5.Name = "LblCust_5"
        Me.LblCust_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCust_5.Size = New System.Drawing.Size(281, 17)
        Me.LblCust_5.TabIndex = 95
        Me.LblCust_5.Text = "LblCust5"
        '
        'LblCust_6
        '
        Me.LblCust_6.BackColor = System.Drawing.SystemColors.Control
        Me.LblCust_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCust_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCust_6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblCust_6.Location = New System.Drawing.Point(9, 238)
        Me.LblCust_6.Name = "LblCust_6"
        Me.LblCust_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCust_6.Size = New System.Drawing.Size(281, 17)
        Me.LblCust_6.TabIndex = 94
        Me.LblCust_6.Text = "LblCust6"
        '
        'LblCust_7
        '
        Me.LblCust_7.BackColor = System.Drawing.SystemColors.Control
        Me.LblCust_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCust_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCust_7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblCust_7.Location = New System.Drawing.Point(9, 281)
        Me.LblCust_7.Name = "LblCust_7"
        Me.LblCust_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCust_7.Size = New System.Drawing.Size(281, 17)
        Me.LblCust_7.TabIndex = 93
        Me.LblCust_7.Text = "LblCust7"
        '
        'LblCust_8
        '
        Me.LblCust_8.BackColor = System.Drawing.SystemColors.Control
        Me.LblCust_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCust_8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCust_8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblCust_8.Location = New System.Drawing.Point(9, 324)
        Me.LblCust_8.Name = "LblCust_8"
        Me.LblCust_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCust_8.Size = New System.Drawing.Size(281, 17)
        Me.LblCust_8.TabIndex = 92
        Me.LblCust_8.Text = "LblCust8"
        '
        'LblCust_9
        '
        Me.LblCust_9.BackColor = System.Drawing.SystemColors.Control
        Me.LblCust_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCust_9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCust_9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblCust_9.Location = New System.Drawing.Point(9, 367)
        Me.LblCust_9.Name = "LblCust_9"
        Me.LblCust_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCust_9.Size = New System.Drawing.Size(281, 17)
        Me.LblCust_9.TabIndex = 91
        Me.LblCust_9.Text = "LblCust9"
        '
        'LblCust_10
        '
        Me.LblCust_10.BackColor = System.Drawing.SystemColors.Control
        Me.LblCust_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCust_10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCust_10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblCust_10.Location = New System.Drawing.Point(9, 410)
        Me.LblCust_10.Name = "LblCust_10"
        Me.LblCust_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCust_10.Size = New System.Drawing.Size(281, 17)
        Me.LblCust_10.TabIndex = 90
        Me.LblCust_10.Text = "LblCust10"
        '
        'LblCust_11
        '
        Me.LblCust_11.BackColor = System.Drawing.SystemColors.Control
        Me.LblCust_11.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCust_11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCust_11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblCust_11.Location = New System.Drawing.Point(9, 453)
        Me.LblCust_11.Name = "LblCust_11"
        Me.LblCust_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCust_11.Size = New System.Drawing.Size(281, 17)
        Me.LblCust_11.TabIndex = 89
        Me.LblCust_11.Text = "LblCust11"
        '
        'LblCust_1
        '
        Me.LblCust_1.BackColor = System.Drawing.SystemColors.Control
        Me.LblCust_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCust_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCust_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblCust_1.Location = New System.Drawing.Point(9, 23)
        Me.LblCust_1.Name = "LblCust_1"
        Me.LblCust_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCust_1.Size = New System.Drawing.Size(281, 17)
        Me.LblCust_1.TabIndex = 88
        Me.LblCust_1.Text = "LblCust1"
        '
        'FramePN
        '
        Me.FramePN.BackColor = System.Drawing.SystemColors.Control
        Me.FramePN.Controls.Add(Me.cmdCancel)
        Me.FramePN.Controls.Add(Me.cmdDelete)
        Me.FramePN.Controls.Add(Me.cmdEditDesc)
        Me.FramePN.Controls.Add(Me.cmdDatasheet)
        Me.FramePN.Controls.Add(Me.cmdAdd)
        Me.FramePN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FramePN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FramePN.Location = New System.Drawing.Point(496, 668)
        Me.FramePN.Name = "FramePN"
        Me.FramePN.Padding = New System.Windows.Forms.Padding(0)
        Me.FramePN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePN.Size = New System.Drawing.Size(113, 89)
        Me.FramePN.TabIndex = 117
        Me.FramePN.TabStop = False
        Me.FramePN.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdCancel.Location = New System.Drawing.Point(15, 64)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(65, 21)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.Color.Red
        Me.cmdDelete.Location = New System.Drawing.Point(8, 37)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(65, 21)
        Me.cmdDelete.TabIndex = 12
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdEditDesc
        '
        Me.cmdEditDesc.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdEditDesc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditDesc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditDesc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdEditDesc.Location = New System.Drawing.Point(0, 28)
        Me.cmdEditDesc.Name = "cmdEditDesc"
        Me.cmdEditDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditDesc.Size = New System.Drawing.Size(65, 21)
        Me.cmdEditDesc.TabIndex = 11
        Me.cmdEditDesc.Text = "Update"
        Me.cmdEditDesc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdEditDesc.UseVisualStyleBackColor = False
        '
        'cmdDatasheet
        '
        Me.cmdDatasheet.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdDatasheet.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDatasheet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDatasheet.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDatasheet.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdDatasheet.Location = New System.Drawing.Point(8, 48)
        Me.cmdDatasheet.Name = "cmdDatasheet"
        Me.cmdDatasheet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDatasheet.Size = New System.Drawing.Size(65, 33)
        Me.cmdDatasheet.TabIndex = 9
        Me.cmdDatasheet.Text = "Datasheet"
        Me.cmdDatasheet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDatasheet.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdAdd.Location = New System.Drawing.Point(8, 12)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(65, 29)
        Me.cmdAdd.TabIndex = 10
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 50
        '
        'lstPrint
        '
        Me.lstPrint.BackColor = System.Drawing.SystemColors.Window
        Me.lstPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPrint.ItemHeight = 14
        Me.lstPrint.Location = New System.Drawing.Point(496, 760)
        Me.lstPrint.Name = "lstPrint"
        Me.lstPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPrint.Size = New System.Drawing.Size(89, 18)
        Me.lstPrint.TabIndex = 87
        Me.lstPrint.Visible = False
        '
        'lstFileOut
        '
        Me.lstFileOut.BackColor = System.Drawing.SystemColors.Window
        Me.lstFileOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFileOut.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFileOut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFileOut.ItemHeight = 14
        Me.lstFileOut.Location = New System.Drawing.Point(392, 760)
        Me.lstFileOut.Name = "lstFileOut"
        Me.lstFileOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFileOut.Size = New System.Drawing.Size(97, 18)
        Me.lstFileOut.TabIndex = 79
        Me.lstFileOut.Visible = False
        '
        'lstFile
        '
        Me.lstFile.BackColor = System.Drawing.SystemColors.Window
        Me.lstFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFile.ItemHeight = 14
        Me.lstFile.Location = New System.Drawing.Point(304, 760)
        Me.lstFile.Name = "lstFile"
        Me.lstFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFile.Size = New System.Drawing.Size(81, 18)
        Me.lstFile.TabIndex = 78
        Me.lstFile.Visible = False
        '
        'chkCritical
        '
        Me.chkCritical.AutoSize = True
        Me.chkCritical.BackColor = System.Drawing.SystemColors.Control
        Me.chkCritical.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCritical.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCritical.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkCritical.Location = New System.Drawing.Point(226, 124)
        Me.chkCritical.Name = "chkCritical"
        Me.chkCritical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCritical.Size = New System.Drawing.Size(58, 18)
        Me.chkCritical.TabIndex = 6
        Me.chkCritical.Text = "Critical"
        Me.chkCritical.UseVisualStyleBackColor = False
        '
        'cmbRevs
        '
        Me.cmbRevs.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRevs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRevs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbRevs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRevs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cmbRevs.Location = New System.Drawing.Point(329, 72)
        Me.cmbRevs.Name = "cmbRevs"
        Me.cmbRevs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRevs.Size = New System.Drawing.Size(81, 22)
        Me.cmbRevs.TabIndex = 36
        Me.cmbRevs.TabStop = False
        '
        'lstComp
        '
        Me.lstComp.BackColor = System.Drawing.SystemColors.Window
        Me.lstComp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstComp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstComp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstComp.ItemHeight = 14
        Me.lstComp.Location = New System.Drawing.Point(415, 116)
        Me.lstComp.Name = "lstComp"
        Me.lstComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstComp.Size = New System.Drawing.Size(81, 56)
        Me.lstComp.TabIndex = 35
        Me.lstComp.TabStop = False
        '
        'lstPrfx
        '
        Me.lstPrfx.BackColor = System.Drawing.SystemColors.Window
        Me.lstPrfx.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstPrfx.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPrfx.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPrfx.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPrfx.ItemHeight = 14
        Me.lstPrfx.Location = New System.Drawing.Point(168, 812)
        Me.lstPrfx.Name = "lstPrfx"
        Me.lstPrfx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPrfx.Size = New System.Drawing.Size(73, 16)
        Me.lstPrfx.Sorted = True
        Me.lstPrfx.TabIndex = 34
        Me.lstPrfx.Visible = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(60, 671)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(57, 17)
        Me.Command1.TabIndex = 32
        Me.Command1.Text = "Special"
        Me.Command1.UseVisualStyleBackColor = False
        Me.Command1.Visible = False
        '
        'cmbSrcCode
        '
        Me.cmbSrcCode.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSrcCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSrcCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSrcCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSrcCode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSrcCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cmbSrcCode.Location = New System.Drawing.Point(81, 124)
        Me.cmbSrcCode.Name = "cmbSrcCode"
        Me.cmbSrcCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSrcCode.Size = New System.Drawing.Size(137, 22)
        Me.cmbSrcCode.TabIndex = 2
        '
        'cmbUOM
        '
        Me.cmbUOM.BackColor = System.Drawing.SystemColors.Window
        Me.cmbUOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUOM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbUOM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUOM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cmbUOM.Items.AddRange(New Object() {"BTU", "BX", "CM", "CNT", "CS", "DAY", "DR", "DZ", "EA", "FO", "FT", "GAL", "GR", "HR", "IN", "KG", "LB", "LI", "LOT", "ME", "M2", "M3", "MI", "MIN", "ML", "MO", "OZ", "PK", "PR", "QT", "RL", "SET", "SHT", "TON", "TUBE", "WK", "YD", "YR"})
        Me.cmbUOM.Location = New System.Drawing.Point(81, 98)
        Me.cmbUOM.Name = "cmbUOM"
        Me.cmbUOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUOM.Size = New System.Drawing.Size(65, 22)
        Me.cmbUOM.TabIndex = 1
        '
        'lstAss
        '
        Me.lstAss.BackColor = System.Drawing.SystemColors.Window
        Me.lstAss.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstAss.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstAss.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAss.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstAss.ItemHeight = 14
        Me.lstAss.Location = New System.Drawing.Point(329, 116)
        Me.lstAss.Name = "lstAss"
        Me.lstAss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstAss.Size = New System.Drawing.Size(81, 56)
        Me.lstAss.TabIndex = 29
        Me.lstAss.TabStop = False
        '
        'cmbStat
        '
        Me.cmbStat.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbStat.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cmbStat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbStat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cmbStat.Location = New System.Drawing.Point(81, 150)
        Me.cmbStat.Name = "cmbStat"
        Me.cmbStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbStat.Size = New System.Drawing.Size(137, 21)
        Me.cmbStat.TabIndex = 3
        '
        'txtNote
        '
        Me.txtNote.AcceptsReturn = True
        Me.txtNote.BackColor = System.Drawing.Color.White
        Me.txtNote.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNote.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtNote.Location = New System.Drawing.Point(80, 195)
        Me.txtNote.MaxLength = 0
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(425, 46)
        Me.txtNote.TabIndex = 5
        Me.txtNote.Text = "txtNote"
        '
        'lstDesc
        '
        Me.lstDesc.BackColor = System.Drawing.SystemColors.Window
        Me.lstDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDesc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDesc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDesc.ItemHeight = 14
        Me.lstDesc.Location = New System.Drawing.Point(217, 760)
        Me.lstDesc.Name = "lstDesc"
        Me.lstDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDesc.Size = New System.Drawing.Size(81, 18)
        Me.lstDesc.TabIndex = 20
        Me.lstDesc.Visible = False
        '
        'lstNote
        '
        Me.lstNote.BackColor = System.Drawing.SystemColors.Window
        Me.lstNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstNote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstNote.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstNote.ItemHeight = 14
        Me.lstNote.Location = New System.Drawing.Point(168, 788)
        Me.lstNote.Name = "lstNote"
        Me.lstNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstNote.Size = New System.Drawing.Size(81, 18)
        Me.lstNote.Sorted = True
        Me.lstNote.TabIndex = 19
        Me.lstNote.Visible = False
        '
        'lstRpt
        '
        Me.lstRpt.BackColor = System.Drawing.SystemColors.Window
        Me.lstRpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstRpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstRpt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstRpt.ItemHeight = 14
        Me.lstRpt.Location = New System.Drawing.Point(168, 772)
        Me.lstRpt.Name = "lstRpt"
        Me.lstRpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstRpt.Size = New System.Drawing.Size(81, 18)
        Me.lstRpt.TabIndex = 18
        Me.lstRpt.Visible = False
        '
        'lstGuide
        '
        Me.lstGuide.BackColor = System.Drawing.Color.White
        Me.lstGuide.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstGuide.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstGuide.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstGuide.ItemHeight = 14
        Me.lstGuide.Location = New System.Drawing.Point(80, 396)
        Me.lstGuide.Name = "lstGuide"
        Me.lstGuide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstGuide.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstGuide.Size = New System.Drawing.Size(425, 130)
        Me.lstGuide.TabIndex = 17
        Me.lstGuide.TabStop = False
        '
        'txtDesc
        '
        Me.txtDesc.AcceptsReturn = True
        Me.txtDesc.BackColor = System.Drawing.Color.White
        Me.txtDesc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDesc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtDesc.Location = New System.Drawing.Point(80, 174)
        Me.txtDesc.MaxLength = 0
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDesc.Size = New System.Drawing.Size(425, 20)
        Me.txtDesc.TabIndex = 4
        Me.txtDesc.Text = "txtDesc"
        '
        'txtPN
        '
        Me.txtPN.AcceptsReturn = True
        Me.txtPN.BackColor = System.Drawing.Color.White
        Me.txtPN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPN.Font = New System.Drawing.Font("Arial", 10.5!)
        Me.txtPN.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtPN.Location = New System.Drawing.Point(80, 72)
        Me.txtPN.MaxLength = 0
        Me.txtPN.Name = "txtPN"
        Me.txtPN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPN.Size = New System.Drawing.Size(216, 24)
        Me.txtPN.TabIndex = 0
        Me.txtPN.Text = "txtPN"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(414, 99)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(81, 17)
        Me.Label21.TabIndex = 121
        Me.Label21.Text = "Compliances"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(329, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(81, 17)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "Assignments"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRevs
        '
        Me.lblRevs.BackColor = System.Drawing.SystemColors.Control
        Me.lblRevs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRevs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRevs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblRevs.Location = New System.Drawing.Point(299, 77)
        Me.lblRevs.Name = "lblRevs"
        Me.lblRevs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRevs.Size = New System.Drawing.Size(33, 13)
        Me.lblRevs.TabIndex = 37
        Me.lblRevs.Text = "Rev"
        '
        'lblUOMtxt
        '
        Me.lblUOMtxt.BackColor = System.Drawing.SystemColors.Control
        Me.lblUOMtxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUOMtxt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUOMtxt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblUOMtxt.Location = New System.Drawing.Point(152, 102)
        Me.lblUOMtxt.Name = "lblUOMtxt"
        Me.lblUOMtxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUOMtxt.Size = New System.Drawing.Size(172, 17)
        Me.lblUOMtxt.TabIndex = 33
        Me.lblUOMtxt.Text = "lblUOMtxt"
        '
        'lblSrcCode
        '
        Me.lblSrcCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblSrcCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSrcCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSrcCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSrcCode.Location = New System.Drawing.Point(8, 128)
        Me.lblSrcCode.Name = "lblSrcCode"
        Me.lblSrcCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSrcCode.Size = New System.Drawing.Size(57, 13)
        Me.lblSrcCode.TabIndex = 31
        Me.lblSrcCode.Text = "Src Code"
        '
        'lblUOM
        '
        Me.lblUOM.BackColor = System.Drawing.SystemColors.Control
        Me.lblUOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUOM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblUOM.Location = New System.Drawing.Point(8, 103)
        Me.lblUOM.Name = "lblUOM"
        Me.lblUOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUOM.Size = New System.Drawing.Size(33, 13)
        Me.lblUOM.TabIndex = 30
        Me.lblUOM.Text = "UOM"
        '
        'lblStat
        '
        Me.lblStat.BackColor = System.Drawing.SystemColors.Control
        Me.lblStat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStat.Location = New System.Drawing.Point(242, 151)
        Me.lblStat.Name = "lblStat"
        Me.lblStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStat.Size = New System.Drawing.Size(82, 20)
        Me.lblStat.TabIndex = 28
        Me.lblStat.Text = "lblStat"
        Me.lblStat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBy
        '
        Me.lblBy.BackColor = System.Drawing.SystemColors.Control
        Me.lblBy.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBy.Location = New System.Drawing.Point(223, 154)
        Me.lblBy.Name = "lblBy"
        Me.lblBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBy.Size = New System.Drawing.Size(23, 19)
        Me.lblBy.TabIndex = 27
        Me.lblBy.Text = "By:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Status"
        '
        'lblEdit
        '
        Me.lblEdit.BackColor = System.Drawing.SystemColors.Control
        Me.lblEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblEdit.Location = New System.Drawing.Point(8, 284)
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEdit.Size = New System.Drawing.Size(66, 89)
        Me.lblEdit.TabIndex = 25
        Me.lblEdit.Text = "double-click to edit"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(8, 536)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Prefixes"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(8, 396)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Guide"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(8, 256)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(77, 29)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Existing P/Ns"
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblNote.Location = New System.Drawing.Point(8, 200)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNote.Size = New System.Drawing.Size(49, 13)
        Me.lblNote.TabIndex = 21
        Me.lblNote.Text = "Notes"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(8, 178)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Description"
        '
        'lblPart
        '
        Me.lblPart.BackColor = System.Drawing.Color.Transparent
        Me.lblPart.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPart.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblPart.Location = New System.Drawing.Point(8, 77)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPart.Size = New System.Drawing.Size(77, 18)
        Me.lblPart.TabIndex = 15
        Me.lblPart.Text = "Part Number"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(7, 55)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(57, 17)
        Me.Button1.TabIndex = 124
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'TabMore
        '
        Me.TabMore.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.TabMore.Controls.Add(Me.TabPage2)
        Me.TabMore.Controls.Add(Me.TabPage1)
        Me.TabMore.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabMore.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabMore.ItemSize = New System.Drawing.Size(80, 20)
        Me.TabMore.Location = New System.Drawing.Point(511, 65)
        Me.TabMore.Multiline = True
        Me.TabMore.Name = "TabMore"
        Me.TabMore.SelectedIndex = 0
        Me.TabMore.Size = New System.Drawing.Size(333, 580)
        Me.TabMore.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabMore.TabIndex = 125
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.cmdCustCancel)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.cmdCustApply)
        Me.TabPage2.Controls.Add(Me.cmdFrameExit0)
        Me.TabPage2.Controls.Add(Me.txtCust_1)
        Me.TabPage2.Controls.Add(Me.txtCust_12)
        Me.TabPage2.Controls.Add(Me.txtCust_11)
        Me.TabPage2.Controls.Add(Me.txtCust_2)
        Me.TabPage2.Controls.Add(Me.txtCust_10)
        Me.TabPage2.Controls.Add(Me.txtCust_9)
        Me.TabPage2.Controls.Add(Me.txtCust_3)
        Me.TabPage2.Controls.Add(Me.txtCust_8)
        Me.TabPage2.Controls.Add(Me.txtCust_7)
        Me.TabPage2.Controls.Add(Me.txtCust_4)
        Me.TabPage2.Controls.Add(Me.txtCust_6)
        Me.TabPage2.Controls.Add(Me.txtCust_5)
        Me.TabPage2.Controls.Add(Me.LblCust_4)
        Me.TabPage2.Controls.Add(Me.LblCust_3)
        Me.TabPage2.Controls.Add(Me.LblCust_2)
        Me.TabPage2.Controls.Add(Me.LblCust_1)
        Me.TabPage2.Controls.Add(Me.LblCust_5)
        Me.TabPage2.Controls.Add(Me.LblCust_6)
        Me.TabPage2.Controls.Add(Me.LblCust_7)
        Me.TabPage2.Controls.Add(Me.LblCust_8)
        Me.TabPage2.Controls.Add(Me.LblCust_9)
        Me.TabPage2.Controls.Add(Me.LblCust_10)
        Me.TabPage2.Controls.Add(Me.LblCust_11)
        Me.TabPage2.Controls.Add(Me.LblCust_12)
        Me.TabPage2.Location = New System.Drawing.Point(24, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(305, 572)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "More Info"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(8, 2)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(74, 14)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "More Part Info"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.cmdWebLink)
        Me.TabPage1.Controls.Add(Me.txtWebLink)
        Me.TabPage1.Controls.Add(Me.txtBOMcost)
        Me.TabPage1.Controls.Add(Me.cmdBOMcosts)
        Me.TabPage1.Controls.Add(Me.lstSuppliers)
        Me.TabPage1.Controls.Add(Me.lstPNsup)
        Me.TabPage1.Controls.Add(Me.txtMatCost)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.txtSupNotes)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.lblSupUOM)
        Me.TabPage1.Controls.Add(Me.txtLot)
        Me.TabPage1.Controls.Add(Me.txtDate)
        Me.TabPage1.Controls.Add(Me.txtLabCost)
        Me.TabPage1.Controls.Add(Me.txtMinQty)
        Me.TabPage1.Controls.Add(Me.lblSuppliers)
        Me.TabPage1.Controls.Add(Me.txtLastQty)
        Me.TabPage1.Controls.Add(Me.txtPrice)
        Me.TabPage1.Controls.Add(Me.txtLead)
        Me.TabPage1.Controls.Add(Me.cmdFrameExit1)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.cmdSupApply)
        Me.TabPage1.Controls.Add(Me.cmdSupCancel)
        Me.TabPage1.Controls.Add(Me.cmdSupDoc)
        Me.TabPage1.Controls.Add(Me.cmdChgDoc)
        Me.TabPage1.Controls.Add(Me.cmdAllSup)
        Me.TabPage1.Controls.Add(Me.cmdChange)
        Me.TabPage1.Controls.Add(Me.lblCurSups)
        Me.TabPage1.Controls.Add(Me.txtMfgPN)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.lblSupplier)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.lblSupType)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtMfg)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtSupDesc)
        Me.TabPage1.Controls.Add(Me.txtSupPN)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.ShapeContainer1)
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.cmdSupplyUp)
        Me.TabPage1.Controls.Add(Me.cmdSupplyLt)
        Me.TabPage1.Controls.Add(Me.cmdSupplyRt)
        Me.TabPage1.Controls.Add(Me.cmdSupplyDn)
        Me.TabPage1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TabPage1.Location = New System.Drawing.Point(24, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(305, 572)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Suppliers"
        '
        'cmdWebLink
        '
        Me.cmdWebLink.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWebLink.ForeColor = System.Drawing.Color.Green
        Me.cmdWebLink.Location = New System.Drawing.Point(229, 392)
        Me.cmdWebLink.Name = "cmdWebLink"
        Me.cmdWebLink.Size = New System.Drawing.Size(70, 21)
        Me.cmdWebLink.TabIndex = 131
        Me.cmdWebLink.Text = ">  Weblink"
        Me.cmdWebLink.UseVisualStyleBackColor = False
        '
        'txtBOMcost
        '
        Me.txtBOMcost.Location = New System.Drawing.Point(156, 471)
        Me.txtBOMcost.Name = "txtBOMcost"
        Me.txtBOMcost.Size = New System.Drawing.Size(70, 20)
        Me.txtBOMcost.TabIndex = 123
        Me.txtBOMcost.Text = "txtBOMcost"
        '
        'cmdBOMcosts
        '
        Me.cmdBOMcosts.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBOMcosts.ForeColor = System.Drawing.Color.Navy
        Me.cmdBOMcosts.Location = New System.Drawing.Point(229, 471)
        Me.cmdBOMcosts.Name = "cmdBOMcosts"
        Me.cmdBOMcosts.Size = New System.Drawing.Size(70, 21)
        Me.cmdBOMcosts.TabIndex = 130
        Me.cmdBOMcosts.Text = "<     Get"
        Me.cmdBOMcosts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBOMcosts.UseVisualStyleBackColor = False
        '
        'txtMatCost
        '
        Me.txtMatCost.Location = New System.Drawing.Point(81, 471)
        Me.txtMatCost.Name = "txtMatCost"
        Me.txtMatCost.Size = New System.Drawing.Size(70, 20)
        Me.txtMatCost.TabIndex = 128
        Me.txtMatCost.Text = "txtMatCost"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(80, 455)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(73, 13)
        Me.Label26.TabIndex = 127
        Me.Label26.Text = "Material Cost"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(155, 455)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(140, 17)
        Me.Label20.TabIndex = 124
        Me.Label20.Text = "BOM Pri Sup Total Costs"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 2)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(300, 14)
        Me.Label22.TabIndex = 119
        Me.Label22.Text = "Suppliers (d'click to edit)"
        '
        'txtLabCost
        '
        Me.txtLabCost.Location = New System.Drawing.Point(6, 471)
        Me.txtLabCost.Name = "txtLabCost"
        Me.txtLabCost.Size = New System.Drawing.Size(70, 20)
        Me.txtLabCost.TabIndex = 121
        Me.txtLabCost.Text = "txtLabCost"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(5, 455)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(73, 13)
        Me.Label24.TabIndex = 122
        Me.Label24.Text = "Labor Cost"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(305, 572)
        Me.ShapeContainer1.TabIndex = 126
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RectangleShape1.Location = New System.Drawing.Point(5, 497)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(296, 39)
        '
        'Label25
        '
        Me.Label25.ForeColor = System.Drawing.Color.Navy
        Me.Label25.Location = New System.Drawing.Point(11, 501)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(63, 32)
        Me.Label25.TabIndex = 125
        Me.Label25.Text = "LAST PURCHASE"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GridPrfx
        '
        Me.GridPrfx.AllowUserToAddRows = False
        Me.GridPrfx.AllowUserToDeleteRows = False
        Me.GridPrfx.AllowUserToResizeRows = False
        Me.GridPrfx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.GridPrfx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridPrfx.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridPrfx.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.GridPrfx.ColumnHeadersHeight = 20
        Me.GridPrfx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridPrfx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GPprfx, Me.GPdesc})
        Me.GridPrfx.Location = New System.Drawing.Point(80, 536)
        Me.GridPrfx.MultiSelect = False
        Me.GridPrfx.Name = "GridPrfx"
        Me.GridPrfx.ReadOnly = True
        Me.GridPrfx.RowHeadersVisible = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Navy
        Me.GridPrfx.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.GridPrfx.RowTemplate.Height = 16
        Me.GridPrfx.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GridPrfx.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridPrfx.Size = New System.Drawing.Size(425, 129)
        Me.GridPrfx.StandardTab = True
        Me.GridPrfx.TabIndex = 126
        Me.GridPrfx.TabStop = False
        '
        'GPprfx
        '
        Me.GPprfx.HeaderText = "Prefix"
        Me.GPprfx.Name = "GPprfx"
        Me.GPprfx.ReadOnly = True
        '
        'GPdesc
        '
        Me.GPdesc.HeaderText = "Description"
        Me.GPdesc.Name = "GPdesc"
        Me.GPdesc.ReadOnly = True
        '
        'GridParts
        '
        Me.GridParts.AllowUserToAddRows = False
        Me.GridParts.AllowUserToDeleteRows = False
        Me.GridParts.AllowUserToResizeRows = False
        Me.GridParts.BackgroundColor = System.Drawing.SystemColors.Window
        Me.GridParts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridParts.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridParts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.GridParts.ColumnHeadersHeight = 20
        Me.GridParts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridParts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColIcon, Me.GTpn, Me.GTdesc, Me.PKey})
        Me.GridParts.Location = New System.Drawing.Point(80, 258)
        Me.GridParts.MultiSelect = False
        Me.GridParts.Name = "GridParts"
        Me.GridParts.ReadOnly = True
        Me.GridParts.RowHeadersVisible = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Navy
        Me.GridParts.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.GridParts.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridParts.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Navy
        Me.GridParts.RowTemplate.Height = 16
        Me.GridParts.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GridParts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridParts.Size = New System.Drawing.Size(425, 137)
        Me.GridParts.StandardTab = True
        Me.GridParts.TabIndex = 127
        Me.GridParts.TabStop = False
        '
        'ColIcon
        '
        Me.ColIcon.HeaderText = ""
        Me.ColIcon.Name = "ColIcon"
        Me.ColIcon.ReadOnly = True
        Me.ColIcon.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColIcon.Width = 19
        '
        'GTpn
        '
        Me.GTpn.HeaderText = "P/N"
        Me.GTpn.Name = "GTpn"
        Me.GTpn.ReadOnly = True
        '
        'GTdesc
        '
        Me.GTdesc.HeaderText = "Description"
        Me.GTdesc.Name = "GTdesc"
        Me.GTdesc.ReadOnly = True
        '
        'PKey
        '
        Me.PKey.HeaderText = "PKey"
        Me.PKey.Name = "PKey"
        Me.PKey.ReadOnly = True
        Me.PKey.Visible = False
        '
        'chkLatRev
        '
        Me.chkLatRev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLatRev.ForeColor = System.Drawing.Color.Navy
        Me.chkLatRev.Location = New System.Drawing.Point(80, 243)
        Me.chkLatRev.Name = "chkLatRev"
        Me.chkLatRev.Size = New System.Drawing.Size(149, 17)
        Me.chkLatRev.TabIndex = 128
        Me.chkLatRev.Text = "Show Latest Revs only"
        Me.chkLatRev.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.Location = New System.Drawing.Point(80, 97)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(67, 24)
        Me.TextBox1.TabIndex = 130
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.Location = New System.Drawing.Point(80, 122)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(139, 24)
        Me.TextBox2.TabIndex = 131
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.Location = New System.Drawing.Point(80, 148)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(139, 24)
        Me.TextBox3.TabIndex = 132
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.White
        Me.TextBox4.Location = New System.Drawing.Point(328, 71)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(83, 24)
        Me.TextBox4.TabIndex = 133
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.Location = New System.Drawing.Point(413, 113)
        Me.TextBox5.Multiline = True
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(85, 60)
        Me.TextBox5.TabIndex = 134
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.Location = New System.Drawing.Point(326, 113)
        Me.TextBox6.Multiline = True
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Size = New System.Drawing.Size(85, 60)
        Me.TextBox6.TabIndex = 135
        '
        'lstBOMs
        '
        Me.lstBOMs.FormattingEnabled = True
        Me.lstBOMs.ItemHeight = 14
        Me.lstBOMs.Location = New System.Drawing.Point(256, 815)
        Me.lstBOMs.Name = "lstBOMs"
        Me.lstBOMs.Size = New System.Drawing.Size(70, 18)
        Me.lstBOMs.TabIndex = 136
        Me.lstBOMs.Visible = False
        '
        'lstCustom
        '
        Me.lstCustom.FormattingEnabled = True
        Me.lstCustom.ItemHeight = 14
        Me.lstCustom.Location = New System.Drawing.Point(332, 817)
        Me.lstCustom.Name = "lstCustom"
        Me.lstCustom.Size = New System.Drawing.Size(81, 18)
        Me.lstCustom.TabIndex = 137
        Me.lstCustom.Visible = False
        '
        'lstSup
        '
        Me.lstSup.FormattingEnabled = True
        Me.lstSup.ItemHeight = 14
        Me.lstSup.Location = New System.Drawing.Point(426, 814)
        Me.lstSup.Name = "lstSup"
        Me.lstSup.Size = New System.Drawing.Size(85, 18)
        Me.lstSup.TabIndex = 138
        Me.lstSup.Visible = False
        '
        'frmParts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(899, 879)
        Me.Controls.Add(Me.lstSup)
        Me.Controls.Add(Me.lstCustom)
        Me.Controls.Add(Me.lstBOMs)
        Me.Controls.Add(Me.lstAss)
        Me.Controls.Add(Me.cmbUOM)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.GridParts)
        Me.Controls.Add(Me.GridPrfx)
        Me.Controls.Add(Me.TabMore)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lstFileSort)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.cmdComp)
        Me.Controls.Add(Me.cmdAss)
        Me.Controls.Add(Me.FramePN)
        Me.Controls.Add(Me.lstPrint)
        Me.Controls.Add(Me.lstFileOut)
        Me.Controls.Add(Me.lstFile)
        Me.Controls.Add(Me.chkCritical)
        Me.Controls.Add(Me.cmbRevs)
        Me.Controls.Add(Me.lstComp)
        Me.Controls.Add(Me.lstPrfx)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.cmbSrcCode)
        Me.Controls.Add(Me.cmbStat)
        Me.Controls.Add(Me.lstDesc)
        Me.Controls.Add(Me.lstNote)
        Me.Controls.Add(Me.lstRpt)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtPN)
        Me.Controls.Add(Me.lblUOMtxt)
        Me.Controls.Add(Me.lblSrcCode)
        Me.Controls.Add(Me.lblUOM)
        Me.Controls.Add(Me.lblStat)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblEdit)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.chkLatRev)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblRevs)
        Me.Controls.Add(Me.lblBy)
        Me.Controls.Add(Me.lblPart)
        Me.Controls.Add(Me.lstGuide)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(301, 83)
        Me.MinimumSize = New System.Drawing.Size(545, 695)
        Me.Name = "frmParts"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Parts"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.FramePN.ResumeLayout(False)
        Me.TabMore.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.GridPrfx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridParts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
