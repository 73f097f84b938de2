Partial Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMakeEdit))
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudash = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImpInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBOMSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBOMAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBOMAllCond = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudash2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCost = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLabCost = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMinCost = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudash4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTextfrmt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabbedfrmt = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFiltBOM = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpt1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpt2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpt3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCustomFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportPickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudash1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRedline = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTextImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuImportBOMs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudash3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTextExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEXPCurrentBOM = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExpIndent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMultLvl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSinglePicklist = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMultiPicklist = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRFQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAprMfg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSource = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuExpAllBOMsTDF = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTextExportXDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEXPCurrent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExpAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.Frame2 = New System.Windows.Forms.Panel()
        Me.lblUOM = New System.Windows.Forms.Label()
        Me.txtRefs = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkUcase = New System.Windows.Forms.CheckBox()
        Me.cmdDn = New System.Windows.Forms.Button()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.cmbRevs = New System.Windows.Forms.ComboBox()
        Me.txtPN = New System.Windows.Forms.TextBox()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblRev = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblRevs = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdDel = New System.Windows.Forms.CheckBox()
        Me.cmdUpdate = New System.Windows.Forms.CheckBox()
        Me.cmdAdd = New System.Windows.Forms.CheckBox()
        Me.lstnew = New System.Windows.Forms.ListBox()
        Me.lstprev = New System.Windows.Forms.ListBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.List4 = New System.Windows.Forms.ListBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.lstImpBOM = New System.Windows.Forms.ListBox()
        Me.lstSortBOM = New System.Windows.Forms.ListBox()
        Me.lstCondBOM = New System.Windows.Forms.ListBox()
        Me.lstPrint = New System.Windows.Forms.ListBox()
        Me.lstNote = New System.Windows.Forms.ListBox()
        Me.lstExport = New System.Windows.Forms.ListBox()
        Me.diaImportOpen = New System.Windows.Forms.OpenFileDialog()
        Me.diaImportSave = New System.Windows.Forms.SaveFileDialog()
        Me.lstBOMs = New System.Windows.Forms.ListBox()
        Me.Text4 = New System.Windows.Forms.TextBox()
        Me.cmdLoadBOM = New System.Windows.Forms.CheckBox()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPrefixes = New System.Windows.Forms.Label()
        Me.GridPrfx = New System.Windows.Forms.DataGridView()
        Me.GPprfx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GPdesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridParts = New System.Windows.Forms.DataGridView()
        Me.ColIcon = New System.Windows.Forms.DataGridViewImageColumn()
        Me.GTpn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GTdesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PKey = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridBom = New System.Windows.Forms.DataGridView()
        Me.GBitem = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Icn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.GBpn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GBqty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GBdesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GBrefs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GBnull = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lstRefs = New System.Windows.Forms.ListBox()
        Me.chkLatRev = New System.Windows.Forms.CheckBox()
        Me.lstexpsort = New System.Windows.Forms.ListBox()
        Me.lstPNpath = New System.Windows.Forms.ListBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSchPN = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSchDesc = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.MainMenu1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        CType(Me.GridPrfx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridParts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridBom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuReport, Me.mnuExport, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(794, 24)
        Me.MainMenu1.TabIndex = 26
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLoad, Me.mnuCopy, Me.mnudash, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuLoad
        '
        Me.mnuLoad.Name = "mnuLoad"
        Me.mnuLoad.Size = New System.Drawing.Size(124, 22)
        Me.mnuLoad.Text = "&Load BOM"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(124, 22)
        Me.mnuCopy.Text = "&Copy BOM"
        '
        'mnudash
        '
        Me.mnudash.Name = "mnudash"
        Me.mnudash.Size = New System.Drawing.Size(121, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(124, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImpInfo})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(41, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuImpInfo
        '
        Me.mnuImpInfo.Name = "mnuImpInfo"
        Me.mnuImpInfo.Size = New System.Drawing.Size(116, 22)
        Me.mnuImpInfo.Text = "&XDB Info"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBOMSingle, Me.mnuBOMAll, Me.mnuBOMAllCond, Me.mnudash2, Me.mnuCost, Me.mnuLabCost, Me.mnuMinCost, Me.mnudash4, Me.mnuTextfrmt, Me.mnuTabbedfrmt, Me.ToolStripSeparator2, Me.mnuPrint, Me.mnuFiltBOM, Me.mnuReportPickList, Me.mnudash1, Me.mnuRedline})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(57, 20)
        Me.mnuReport.Text = "&Reports"
        '
        'mnuBOMSingle
        '
        Me.mnuBOMSingle.Checked = True
        Me.mnuBOMSingle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuBOMSingle.Name = "mnuBOMSingle"
        Me.mnuBOMSingle.Size = New System.Drawing.Size(184, 22)
        Me.mnuBOMSingle.Text = "&Single Level"
        '
        'mnuBOMAll
        '
        Me.mnuBOMAll.Name = "mnuBOMAll"
        Me.mnuBOMAll.Size = New System.Drawing.Size(184, 22)
        Me.mnuBOMAll.Text = "&Multi-levels"
        '
        'mnuBOMAllCond
        '
        Me.mnuBOMAllCond.Name = "mnuBOMAllCond"
        Me.mnuBOMAllCond.Size = New System.Drawing.Size(184, 22)
        Me.mnuBOMAllCond.Text = "Multi-levels &Condensed"
        '
        'mnudash2
        '
        Me.mnudash2.Name = "mnudash2"
        Me.mnudash2.Size = New System.Drawing.Size(181, 6)
        '
        'mnuCost
        '
        Me.mnuCost.Name = "mnuCost"
        Me.mnuCost.Size = New System.Drawing.Size(184, 22)
        Me.mnuCost.Text = "C&osts Included"
        '
        'mnuLabCost
        '
        Me.mnuLabCost.Name = "mnuLabCost"
        Me.mnuLabCost.Size = New System.Drawing.Size(184, 22)
        Me.mnuLabCost.Text = "&Labor Costs Included"
        Me.mnuLabCost.Visible = False
        '
        'mnuMinCost
        '
        Me.mnuMinCost.Name = "mnuMinCost"
        Me.mnuMinCost.Size = New System.Drawing.Size(184, 22)
        Me.mnuMinCost.Text = "Find M&inimum Costs"
        '
        'mnudash4
        '
        Me.mnudash4.Name = "mnudash4"
        Me.mnudash4.Size = New System.Drawing.Size(181, 6)
        '
        'mnuTextfrmt
        '
        Me.mnuTextfrmt.Checked = True
        Me.mnuTextfrmt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTextfrmt.Name = "mnuTextfrmt"
        Me.mnuTextfrmt.Size = New System.Drawing.Size(184, 22)
        Me.mnuTextfrmt.Text = "Te&xt Format"
        '
        'mnuTabbedfrmt
        '
        Me.mnuTabbedfrmt.Name = "mnuTabbedfrmt"
        Me.mnuTabbedfrmt.Size = New System.Drawing.Size(184, 22)
        Me.mnuTabbedfrmt.Text = "Ta&bbed Format"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(181, 6)
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(184, 22)
        Me.mnuPrint.Text = "Get &BOM"
        '
        'mnuFiltBOM
        '
        Me.mnuFiltBOM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpt1, Me.mnuOpt2, Me.mnuOpt3, Me.mnuCustomFilter})
        Me.mnuFiltBOM.Name = "mnuFiltBOM"
        Me.mnuFiltBOM.Size = New System.Drawing.Size(184, 22)
        Me.mnuFiltBOM.Text = "Get &Filtered BOM"
        '
        'mnuOpt1
        '
        Me.mnuOpt1.Name = "mnuOpt1"
        Me.mnuOpt1.Size = New System.Drawing.Size(168, 22)
        Me.mnuOpt1.Text = "Filter Prefix 1"
        '
        'mnuOpt2
        '
        Me.mnuOpt2.Name = "mnuOpt2"
        Me.mnuOpt2.Size = New System.Drawing.Size(168, 22)
        Me.mnuOpt2.Text = "Filter Prefix 2"
        '
        'mnuOpt3
        '
        Me.mnuOpt3.Name = "mnuOpt3"
        Me.mnuOpt3.Size = New System.Drawing.Size(168, 22)
        Me.mnuOpt3.Text = "Filter Prefix 3"
        '
        'mnuCustomFilter
        '
        Me.mnuCustomFilter.Name = "mnuCustomFilter"
        Me.mnuCustomFilter.Size = New System.Drawing.Size(168, 22)
        Me.mnuCustomFilter.Text = "Custom Prefix Filter"
        '
        'mnuReportPickList
        '
        Me.mnuReportPickList.Name = "mnuReportPickList"
        Me.mnuReportPickList.Size = New System.Drawing.Size(184, 22)
        Me.mnuReportPickList.Text = "Get &PickList"
        '
        'mnudash1
        '
        Me.mnudash1.Name = "mnudash1"
        Me.mnudash1.Size = New System.Drawing.Size(181, 6)
        '
        'mnuRedline
        '
        Me.mnuRedline.Name = "mnuRedline"
        Me.mnuRedline.Size = New System.Drawing.Size(184, 22)
        Me.mnuRedline.Text = "&Redline BOM"
        '
        'mnuExport
        '
        Me.mnuExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTextImport, Me.mnuImportBOMs, Me.mnudash3, Me.mnuTextExport, Me.mnuEXPCurrentBOM, Me.mnuExpIndent, Me.mnuMultLvl, Me.mnuSinglePicklist, Me.mnuMultiPicklist, Me.mnuRFQ, Me.mnuAprMfg, Me.mnuSource, Me.MnuExpAllBOMsTDF, Me.ToolStripSeparator1, Me.mnuTextExportXDB, Me.mnuEXPCurrent, Me.mnuExpAll})
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.Size = New System.Drawing.Size(87, 20)
        Me.mnuExport.Text = "&Import/Export"
        '
        'mnuTextImport
        '
        Me.mnuTextImport.Name = "mnuTextImport"
        Me.mnuTextImport.Size = New System.Drawing.Size(186, 22)
        Me.mnuTextImport.Text = "IMPORT"
        '
        'mnuImportBOMs
        '
        Me.mnuImportBOMs.Name = "mnuImportBOMs"
        Me.mnuImportBOMs.Size = New System.Drawing.Size(186, 22)
        Me.mnuImportBOMs.Text = "        BOMs"
        '
        'mnudash3
        '
        Me.mnudash3.Name = "mnudash3"
        Me.mnudash3.Size = New System.Drawing.Size(183, 6)
        '
        'mnuTextExport
        '
        Me.mnuTextExport.Name = "mnuTextExport"
        Me.mnuTextExport.Size = New System.Drawing.Size(186, 22)
        Me.mnuTextExport.Text = "EXPORT"
        '
        'mnuEXPCurrentBOM
        '
        Me.mnuEXPCurrentBOM.Name = "mnuEXPCurrentBOM"
        Me.mnuEXPCurrentBOM.Size = New System.Drawing.Size(186, 22)
        Me.mnuEXPCurrentBOM.Text = "        Current &BOM"
        '
        'mnuExpIndent
        '
        Me.mnuExpIndent.Name = "mnuExpIndent"
        Me.mnuExpIndent.Size = New System.Drawing.Size(186, 22)
        Me.mnuExpIndent.Text = "        &Indented BOM"
        '
        'mnuMultLvl
        '
        Me.mnuMultLvl.Name = "mnuMultLvl"
        Me.mnuMultLvl.Size = New System.Drawing.Size(186, 22)
        Me.mnuMultLvl.Text = "        &Multi-level BOM"
        '
        'mnuSinglePicklist
        '
        Me.mnuSinglePicklist.Name = "mnuSinglePicklist"
        Me.mnuSinglePicklist.Size = New System.Drawing.Size(186, 22)
        Me.mnuSinglePicklist.Text = "        &Single-level Picklist"
        '
        'mnuMultiPicklist
        '
        Me.mnuMultiPicklist.Name = "mnuMultiPicklist"
        Me.mnuMultiPicklist.Size = New System.Drawing.Size(186, 22)
        Me.mnuMultiPicklist.Text = "        Multi-level &Picklist"
        '
        'mnuRFQ
        '
        Me.mnuRFQ.Name = "mnuRFQ"
        Me.mnuRFQ.Size = New System.Drawing.Size(186, 22)
        Me.mnuRFQ.Text = "        &RFQ List"
        '
        'mnuAprMfg
        '
        Me.mnuAprMfg.Name = "mnuAprMfg"
        Me.mnuAprMfg.Size = New System.Drawing.Size(186, 22)
        Me.mnuAprMfg.Text = "        &Approved Mfgs"
        '
        'mnuSource
        '
        Me.mnuSource.Name = "mnuSource"
        Me.mnuSource.Size = New System.Drawing.Size(186, 22)
        Me.mnuSource.Text = "        Sourcing &Options"
        '
        'MnuExpAllBOMsTDF
        '
        Me.MnuExpAllBOMsTDF.Name = "MnuExpAllBOMsTDF"
        Me.MnuExpAllBOMsTDF.Size = New System.Drawing.Size(186, 22)
        Me.MnuExpAllBOMsTDF.Text = "        &All BOMs"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(183, 6)
        '
        'mnuTextExportXDB
        '
        Me.mnuTextExportXDB.Name = "mnuTextExportXDB"
        Me.mnuTextExportXDB.Size = New System.Drawing.Size(186, 22)
        Me.mnuTextExportXDB.Text = "EXPORT > XDB"
        '
        'mnuEXPCurrent
        '
        Me.mnuEXPCurrent.Name = "mnuEXPCurrent"
        Me.mnuEXPCurrent.Size = New System.Drawing.Size(186, 22)
        Me.mnuEXPCurrent.Text = "        Current BOM"
        '
        'mnuExpAll
        '
        Me.mnuExpAll.Name = "mnuExpAll"
        Me.mnuExpAll.Size = New System.Drawing.Size(186, 22)
        Me.mnuExpAll.Text = "        All BOMs"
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
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.lblUOM)
        Me.Frame2.Controls.Add(Me.txtRefs)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame2.Controls.Add(Me.chkUcase)
        Me.Frame2.Controls.Add(Me.cmdDn)
        Me.Frame2.Controls.Add(Me.cmdUp)
        Me.Frame2.Controls.Add(Me.cmbRevs)
        Me.Frame2.Controls.Add(Me.txtPN)
        Me.Frame2.Controls.Add(Me.txtQty)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Controls.Add(Me.lblRev)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Controls.Add(Me.lblRevs)
        Me.Frame2.Controls.Add(Me.Label6)
        Me.Frame2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(11, 395)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(513, 51)
        Me.Frame2.TabIndex = 25
        '
        'lblUOM
        '
        Me.lblUOM.BackColor = System.Drawing.SystemColors.Control
        Me.lblUOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUOM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUOM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblUOM.Location = New System.Drawing.Point(195, 24)
        Me.lblUOM.Name = "lblUOM"
        Me.lblUOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUOM.Size = New System.Drawing.Size(88, 18)
        Me.lblUOM.TabIndex = 33
        Me.lblUOM.Text = "lblUOM"
        '
        'txtRefs
        '
        Me.txtRefs.AcceptsReturn = True
        Me.txtRefs.BackColor = System.Drawing.SystemColors.Window
        Me.txtRefs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtRefs.Location = New System.Drawing.Point(320, 2)
        Me.txtRefs.MaxLength = 0
        Me.txtRefs.Multiline = True
        Me.txtRefs.Name = "txtRefs"
        Me.txtRefs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRefs.Size = New System.Drawing.Size(169, 48)
        Me.txtRefs.TabIndex = 35
        Me.txtRefs.Text = "txtRefs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(281, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(40, 15)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "UCase"
        '
        'chkUcase
        '
        Me.chkUcase.Location = New System.Drawing.Point(295, 19)
        Me.chkUcase.Name = "chkUcase"
        Me.chkUcase.Size = New System.Drawing.Size(21, 18)
        Me.chkUcase.TabIndex = 66
        Me.chkUcase.UseVisualStyleBackColor = True
        '
        'cmdDn
        '
        Me.cmdDn.Image = CType(resources.GetObject("cmdDn.Image"), System.Drawing.Image)
        Me.cmdDn.Location = New System.Drawing.Point(170, 25)
        Me.cmdDn.Name = "cmdDn"
        Me.cmdDn.Size = New System.Drawing.Size(22, 24)
        Me.cmdDn.TabIndex = 65
        Me.cmdDn.UseVisualStyleBackColor = True
        '
        'cmdUp
        '
        Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
        Me.cmdUp.Location = New System.Drawing.Point(170, 1)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(22, 24)
        Me.cmdUp.TabIndex = 36
        Me.cmdUp.UseVisualStyleBackColor = True
        '
        'cmbRevs
        '
        Me.cmbRevs.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRevs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRevs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRevs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbRevs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRevs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmbRevs.Location = New System.Drawing.Point(79, 26)
        Me.cmbRevs.Name = "cmbRevs"
        Me.cmbRevs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRevs.Size = New System.Drawing.Size(89, 22)
        Me.cmbRevs.TabIndex = 30
        '
        'txtPN
        '
        Me.txtPN.AcceptsReturn = True
        Me.txtPN.BackColor = System.Drawing.SystemColors.Window
        Me.txtPN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPN.ForeColor = System.Drawing.Color.Navy
        Me.txtPN.Location = New System.Drawing.Point(28, 2)
        Me.txtPN.MaxLength = 0
        Me.txtPN.Name = "txtPN"
        Me.txtPN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPN.Size = New System.Drawing.Size(141, 20)
        Me.txtPN.TabIndex = 27
        Me.txtPN.Text = "txtPN"
        '
        'txtQty
        '
        Me.txtQty.AcceptsReturn = True
        Me.txtQty.BackColor = System.Drawing.SystemColors.Window
        Me.txtQty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtQty.Location = New System.Drawing.Point(219, 2)
        Me.txtQty.MaxLength = 0
        Me.txtQty.Name = "txtQty"
        Me.txtQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQty.Size = New System.Drawing.Size(65, 20)
        Me.txtQty.TabIndex = 32
        Me.txtQty.Text = "txtQty"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(194, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(33, 17)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Qty:"
        '
        'lblRev
        '
        Me.lblRev.BackColor = System.Drawing.SystemColors.Control
        Me.lblRev.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblRev.Location = New System.Drawing.Point(28, 28)
        Me.lblRev.Name = "lblRev"
        Me.lblRev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRev.Size = New System.Drawing.Size(73, 17)
        Me.lblRev.TabIndex = 29
        Me.lblRev.Text = "lblRev"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(0, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(26, 14)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "P/N:"
        '
        'lblRevs
        '
        Me.lblRevs.AutoSize = True
        Me.lblRevs.BackColor = System.Drawing.SystemColors.Control
        Me.lblRevs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRevs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRevs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblRevs.Location = New System.Drawing.Point(0, 28)
        Me.lblRevs.Name = "lblRevs"
        Me.lblRevs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRevs.Size = New System.Drawing.Size(29, 14)
        Me.lblRevs.TabIndex = 28
        Me.lblRevs.Text = "Rev:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(288, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(33, 17)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Refs:"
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
        Me.ImageList1.Images.SetKeyName(10, "exit.ico")
        Me.ImageList1.Images.SetKeyName(11, "import.ico")
        Me.ImageList1.Images.SetKeyName(12, "export.ico")
        '
        'cmdDel
        '
        Me.cmdDel.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdDel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdDel.Location = New System.Drawing.Point(672, 444)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDel.Size = New System.Drawing.Size(89, 33)
        Me.cmdDel.TabIndex = 23
        Me.cmdDel.Text = "Delete >>>"
        Me.cmdDel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDel.UseVisualStyleBackColor = False
        Me.cmdDel.Visible = False
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUpdate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUpdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdUpdate.Location = New System.Drawing.Point(584, 444)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUpdate.Size = New System.Drawing.Size(89, 33)
        Me.cmdUpdate.TabIndex = 22
        Me.cmdUpdate.Text = "Update"
        Me.cmdUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdUpdate.UseVisualStyleBackColor = False
        Me.cmdUpdate.Visible = False
        '
        'cmdAdd
        '
        Me.cmdAdd.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdAdd.Location = New System.Drawing.Point(560, 476)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(105, 33)
        Me.cmdAdd.TabIndex = 21
        Me.cmdAdd.Text = "<<< Add"
        Me.cmdAdd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAdd.UseVisualStyleBackColor = False
        Me.cmdAdd.Visible = False
        '
        'lstnew
        '
        Me.lstnew.BackColor = System.Drawing.SystemColors.Window
        Me.lstnew.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstnew.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstnew.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstnew.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstnew.ItemHeight = 14
        Me.lstnew.Location = New System.Drawing.Point(336, 494)
        Me.lstnew.Name = "lstnew"
        Me.lstnew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstnew.Size = New System.Drawing.Size(89, 2)
        Me.lstnew.TabIndex = 16
        Me.lstnew.Visible = False
        '
        'lstprev
        '
        Me.lstprev.BackColor = System.Drawing.SystemColors.Window
        Me.lstprev.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstprev.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstprev.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstprev.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstprev.ItemHeight = 14
        Me.lstprev.Location = New System.Drawing.Point(336, 476)
        Me.lstprev.Name = "lstprev"
        Me.lstprev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstprev.Size = New System.Drawing.Size(89, 2)
        Me.lstprev.TabIndex = 15
        Me.lstprev.Visible = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(384, 76)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(17, 313)
        Me.Frame1.TabIndex = 14
        Me.Frame1.TabStop = False
        '
        'List4
        '
        Me.List4.BackColor = System.Drawing.SystemColors.Window
        Me.List4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.List4.Cursor = System.Windows.Forms.Cursors.Default
        Me.List4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List4.ItemHeight = 14
        Me.List4.Location = New System.Drawing.Point(336, 456)
        Me.List4.Name = "List4"
        Me.List4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List4.Size = New System.Drawing.Size(89, 2)
        Me.List4.TabIndex = 2
        Me.List4.Visible = False
        '
        'Timer2
        '
        Me.Timer2.Interval = 200
        '
        'lstImpBOM
        '
        Me.lstImpBOM.BackColor = System.Drawing.SystemColors.Window
        Me.lstImpBOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstImpBOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstImpBOM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstImpBOM.ItemHeight = 14
        Me.lstImpBOM.Location = New System.Drawing.Point(240, 494)
        Me.lstImpBOM.Name = "lstImpBOM"
        Me.lstImpBOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstImpBOM.Size = New System.Drawing.Size(81, 4)
        Me.lstImpBOM.TabIndex = 12
        Me.lstImpBOM.Visible = False
        '
        'lstSortBOM
        '
        Me.lstSortBOM.BackColor = System.Drawing.SystemColors.Window
        Me.lstSortBOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSortBOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSortBOM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSortBOM.ItemHeight = 14
        Me.lstSortBOM.Location = New System.Drawing.Point(240, 476)
        Me.lstSortBOM.Name = "lstSortBOM"
        Me.lstSortBOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSortBOM.Size = New System.Drawing.Size(89, 4)
        Me.lstSortBOM.TabIndex = 11
        Me.lstSortBOM.Visible = False
        '
        'lstCondBOM
        '
        Me.lstCondBOM.BackColor = System.Drawing.SystemColors.Window
        Me.lstCondBOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCondBOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCondBOM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCondBOM.ItemHeight = 14
        Me.lstCondBOM.Location = New System.Drawing.Point(240, 456)
        Me.lstCondBOM.Name = "lstCondBOM"
        Me.lstCondBOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCondBOM.Size = New System.Drawing.Size(89, 4)
        Me.lstCondBOM.TabIndex = 10
        Me.lstCondBOM.Visible = False
        '
        'lstPrint
        '
        Me.lstPrint.BackColor = System.Drawing.SystemColors.Window
        Me.lstPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPrint.ItemHeight = 14
        Me.lstPrint.Location = New System.Drawing.Point(152, 492)
        Me.lstPrint.Name = "lstPrint"
        Me.lstPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPrint.Size = New System.Drawing.Size(73, 4)
        Me.lstPrint.TabIndex = 9
        Me.lstPrint.Visible = False
        '
        'lstNote
        '
        Me.lstNote.BackColor = System.Drawing.SystemColors.Window
        Me.lstNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstNote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstNote.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstNote.ItemHeight = 14
        Me.lstNote.Location = New System.Drawing.Point(152, 476)
        Me.lstNote.Name = "lstNote"
        Me.lstNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstNote.Size = New System.Drawing.Size(73, 4)
        Me.lstNote.TabIndex = 7
        Me.lstNote.Visible = False
        '
        'lstExport
        '
        Me.lstExport.BackColor = System.Drawing.SystemColors.Window
        Me.lstExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstExport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstExport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstExport.ItemHeight = 14
        Me.lstExport.Location = New System.Drawing.Point(72, 488)
        Me.lstExport.Name = "lstExport"
        Me.lstExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstExport.Size = New System.Drawing.Size(73, 4)
        Me.lstExport.TabIndex = 5
        Me.lstExport.Visible = False
        '
        'lstBOMs
        '
        Me.lstBOMs.BackColor = System.Drawing.SystemColors.Window
        Me.lstBOMs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstBOMs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstBOMs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstBOMs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstBOMs.ItemHeight = 14
        Me.lstBOMs.Location = New System.Drawing.Point(72, 512)
        Me.lstBOMs.Name = "lstBOMs"
        Me.lstBOMs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstBOMs.Size = New System.Drawing.Size(73, 2)
        Me.lstBOMs.TabIndex = 4
        Me.lstBOMs.Visible = False
        '
        'Text4
        '
        Me.Text4.AcceptsReturn = True
        Me.Text4.BackColor = System.Drawing.SystemColors.Window
        Me.Text4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text4.Location = New System.Drawing.Point(152, 456)
        Me.Text4.MaxLength = 0
        Me.Text4.Name = "Text4"
        Me.Text4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text4.Size = New System.Drawing.Size(73, 20)
        Me.Text4.TabIndex = 3
        Me.Text4.Text = "Text4"
        Me.Text4.Visible = False
        '
        'cmdLoadBOM
        '
        Me.cmdLoadBOM.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdLoadBOM.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoadBOM.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoadBOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoadBOM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdLoadBOM.Location = New System.Drawing.Point(664, 476)
        Me.cmdLoadBOM.Name = "cmdLoadBOM"
        Me.cmdLoadBOM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoadBOM.Size = New System.Drawing.Size(105, 33)
        Me.cmdLoadBOM.TabIndex = 20
        Me.cmdLoadBOM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdLoadBOM.UseVisualStyleBackColor = False
        Me.cmdLoadBOM.Visible = False
        '
        'Toolbar1
        '
        Me.Toolbar1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.Toolbar1.Location = New System.Drawing.Point(0, 24)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(794, 25)
        Me.Toolbar1.TabIndex = 24
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(404, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(65, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Parts"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(8, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(324, 18)
        Me.Label5.TabIndex = 1
        Me.Label5.Visible = False
        '
        'lblPrefixes
        '
        Me.lblPrefixes.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrefixes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrefixes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrefixes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblPrefixes.Location = New System.Drawing.Point(404, 228)
        Me.lblPrefixes.Name = "lblPrefixes"
        Me.lblPrefixes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrefixes.Size = New System.Drawing.Size(73, 17)
        Me.lblPrefixes.TabIndex = 6
        Me.lblPrefixes.Text = "Prefixes"
        '
        'GridPrfx
        '
        Me.GridPrfx.AccessibleDescription = "Part Number Prefixes"
        Me.GridPrfx.AccessibleName = "PNprefixes"
        Me.GridPrfx.AllowUserToAddRows = False
        Me.GridPrfx.AllowUserToDeleteRows = False
        Me.GridPrfx.AllowUserToResizeRows = False
        Me.GridPrfx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.GridPrfx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridPrfx.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridPrfx.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.GridPrfx.ColumnHeadersHeight = 20
        Me.GridPrfx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridPrfx.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GPprfx, Me.GPdesc})
        Me.GridPrfx.Location = New System.Drawing.Point(400, 244)
        Me.GridPrfx.MultiSelect = False
        Me.GridPrfx.Name = "GridPrfx"
        Me.GridPrfx.ReadOnly = True
        Me.GridPrfx.RowHeadersVisible = False
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridPrfx.RowsDefaultCellStyle = DataGridViewCellStyle22
        Me.GridPrfx.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridPrfx.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Navy
        Me.GridPrfx.RowTemplate.Height = 16
        Me.GridPrfx.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridPrfx.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GridPrfx.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridPrfx.Size = New System.Drawing.Size(385, 137)
        Me.GridPrfx.StandardTab = True
        Me.GridPrfx.TabIndex = 27
        Me.GridPrfx.TabStop = False
        '
        'GPprfx
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GPprfx.DefaultCellStyle = DataGridViewCellStyle18
        Me.GPprfx.HeaderText = "Prefix"
        Me.GPprfx.Name = "GPprfx"
        Me.GPprfx.ReadOnly = True
        '
        'GPdesc
        '
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GPdesc.DefaultCellStyle = DataGridViewCellStyle19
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
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridParts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.GridParts.ColumnHeadersHeight = 20
        Me.GridParts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridParts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColIcon, Me.GTpn, Me.GTdesc, Me.PKey})
        Me.GridParts.Location = New System.Drawing.Point(400, 92)
        Me.GridParts.MultiSelect = False
        Me.GridParts.Name = "GridParts"
        Me.GridParts.ReadOnly = True
        Me.GridParts.RowHeadersVisible = False
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.Navy
        Me.GridParts.RowsDefaultCellStyle = DataGridViewCellStyle21
        Me.GridParts.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridParts.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Navy
        Me.GridParts.RowTemplate.Height = 16
        Me.GridParts.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GridParts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridParts.Size = New System.Drawing.Size(385, 129)
        Me.GridParts.StandardTab = True
        Me.GridParts.TabIndex = 28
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
        'GridBom
        '
        Me.GridBom.AllowUserToAddRows = False
        Me.GridBom.AllowUserToDeleteRows = False
        Me.GridBom.AllowUserToResizeRows = False
        Me.GridBom.BackgroundColor = System.Drawing.SystemColors.Window
        Me.GridBom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridBom.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridBom.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.GridBom.ColumnHeadersHeight = 20
        Me.GridBom.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridBom.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GBitem, Me.Icn, Me.GBpn, Me.GBqty, Me.GBdesc, Me.GBrefs, Me.GBnull})
        Me.GridBom.Location = New System.Drawing.Point(8, 92)
        Me.GridBom.MultiSelect = False
        Me.GridBom.Name = "GridBom"
        Me.GridBom.ReadOnly = True
        Me.GridBom.RowHeadersVisible = False
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.Navy
        Me.GridBom.RowsDefaultCellStyle = DataGridViewCellStyle24
        Me.GridBom.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridBom.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Navy
        Me.GridBom.RowTemplate.Height = 16
        Me.GridBom.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GridBom.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridBom.Size = New System.Drawing.Size(369, 209)
        Me.GridBom.StandardTab = True
        Me.GridBom.TabIndex = 29
        Me.GridBom.TabStop = False
        '
        'GBitem
        '
        Me.GBitem.HeaderText = "Item#"
        Me.GBitem.Name = "GBitem"
        Me.GBitem.ReadOnly = True
        '
        'Icn
        '
        Me.Icn.HeaderText = ""
        Me.Icn.Name = "Icn"
        Me.Icn.ReadOnly = True
        Me.Icn.Width = 18
        '
        'GBpn
        '
        Me.GBpn.HeaderText = "P/N"
        Me.GBpn.Name = "GBpn"
        Me.GBpn.ReadOnly = True
        '
        'GBqty
        '
        Me.GBqty.HeaderText = "Qty"
        Me.GBqty.Name = "GBqty"
        Me.GBqty.ReadOnly = True
        '
        'GBdesc
        '
        Me.GBdesc.HeaderText = "Description"
        Me.GBdesc.Name = "GBdesc"
        Me.GBdesc.ReadOnly = True
        '
        'GBrefs
        '
        Me.GBrefs.HeaderText = "Refs"
        Me.GBrefs.Name = "GBrefs"
        Me.GBrefs.ReadOnly = True
        '
        'GBnull
        '
        Me.GBnull.HeaderText = "null"
        Me.GBnull.Name = "GBnull"
        Me.GBnull.ReadOnly = True
        Me.GBnull.Visible = False
        '
        'lstRefs
        '
        Me.lstRefs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstRefs.FormattingEnabled = True
        Me.lstRefs.ItemHeight = 14
        Me.lstRefs.Location = New System.Drawing.Point(153, 513)
        Me.lstRefs.Name = "lstRefs"
        Me.lstRefs.Size = New System.Drawing.Size(71, 4)
        Me.lstRefs.TabIndex = 30
        Me.lstRefs.Visible = False
        '
        'chkLatRev
        '
        Me.chkLatRev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLatRev.ForeColor = System.Drawing.Color.Navy
        Me.chkLatRev.Location = New System.Drawing.Point(448, 72)
        Me.chkLatRev.Name = "chkLatRev"
        Me.chkLatRev.Size = New System.Drawing.Size(150, 20)
        Me.chkLatRev.TabIndex = 63
        Me.chkLatRev.Text = "Show Latest Revs only"
        Me.chkLatRev.UseVisualStyleBackColor = True
        '
        'lstexpsort
        '
        Me.lstexpsort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstexpsort.FormattingEnabled = True
        Me.lstexpsort.ItemHeight = 14
        Me.lstexpsort.Location = New System.Drawing.Point(241, 516)
        Me.lstexpsort.Name = "lstexpsort"
        Me.lstexpsort.Size = New System.Drawing.Size(79, 4)
        Me.lstexpsort.Sorted = True
        Me.lstexpsort.TabIndex = 64
        Me.lstexpsort.Visible = False
        '
        'lstPNpath
        '
        Me.lstPNpath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPNpath.FormattingEnabled = True
        Me.lstPNpath.ItemHeight = 14
        Me.lstPNpath.Location = New System.Drawing.Point(337, 512)
        Me.lstPNpath.Name = "lstPNpath"
        Me.lstPNpath.Size = New System.Drawing.Size(87, 4)
        Me.lstPNpath.TabIndex = 65
        Me.lstPNpath.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 300
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(11, 372)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 14)
        Me.Label7.TabIndex = 66
        Me.Label7.Text = "Search P/N:"
        '
        'txtSchPN
        '
        Me.txtSchPN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchPN.ForeColor = System.Drawing.Color.Navy
        Me.txtSchPN.Location = New System.Drawing.Point(74, 369)
        Me.txtSchPN.Name = "txtSchPN"
        Me.txtSchPN.Size = New System.Drawing.Size(92, 20)
        Me.txtSchPN.TabIndex = 68
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(171, 372)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 14)
        Me.Label8.TabIndex = 69
        Me.Label8.Text = "Desc:"
        '
        'txtSchDesc
        '
        Me.txtSchDesc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSchDesc.ForeColor = System.Drawing.Color.Navy
        Me.txtSchDesc.Location = New System.Drawing.Point(205, 369)
        Me.txtSchDesc.Name = "txtSchDesc"
        Me.txtSchDesc.Size = New System.Drawing.Size(146, 20)
        Me.txtSchDesc.TabIndex = 70
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(107, 61)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 15)
        Me.Button1.TabIndex = 71
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'frmMakeEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(794, 547)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lstPNpath)
        Me.Controls.Add(Me.lstexpsort)
        Me.Controls.Add(Me.lstRefs)
        Me.Controls.Add(Me.GridBom)
        Me.Controls.Add(Me.GridParts)
        Me.Controls.Add(Me.GridPrfx)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdUpdate)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.lstnew)
        Me.Controls.Add(Me.lstprev)
        Me.Controls.Add(Me.List4)
        Me.Controls.Add(Me.lstImpBOM)
        Me.Controls.Add(Me.lstSortBOM)
        Me.Controls.Add(Me.lstCondBOM)
        Me.Controls.Add(Me.lstPrint)
        Me.Controls.Add(Me.lstNote)
        Me.Controls.Add(Me.lstExport)
        Me.Controls.Add(Me.Text4)
        Me.Controls.Add(Me.cmdLoadBOM)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblPrefixes)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.lstBOMs)
        Me.Controls.Add(Me.chkLatRev)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSchDesc)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtSchPN)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(218, 394)
        Me.MinimumSize = New System.Drawing.Size(700, 300)
        Me.Name = "frmMakeEdit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Bills of Materials"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        CType(Me.GridPrfx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridParts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridBom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
