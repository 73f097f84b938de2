Partial Friend Class frmPDM
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPDM))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOrg = New System.Windows.Forms.CheckBox
        Me.cmdService = New System.Windows.Forms.CheckBox
        Me.cmdShip = New System.Windows.Forms.CheckBox
        Me.cmdBacklog = New System.Windows.Forms.CheckBox
        Me.cmdConfigs = New System.Windows.Forms.CheckBox
        Me.cmdOrders = New System.Windows.Forms.CheckBox
        Me.cmdSched = New System.Windows.Forms.CheckBox
        Me.cmdDocs = New System.Windows.Forms.CheckBox
        Me.cmdBOMs = New System.Windows.Forms.CheckBox
        Me.cmdParts = New System.Windows.Forms.CheckBox
        Me.cmdSupply = New System.Windows.Forms.CheckBox
        Me.cmdGuide = New System.Windows.Forms.CheckBox
        Me.cmdOrg2 = New System.Windows.Forms.CheckBox
        Me.cmdQuikSpec = New System.Windows.Forms.CheckBox
        Me.Command1 = New System.Windows.Forms.CheckBox
        Me.frameNotif = New System.Windows.Forms.Panel
        Me.GridNotif = New System.Windows.Forms.DataGridView
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDesc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colWho = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDet = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.TimerNotifs = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lstWatch = New System.Windows.Forms.ListBox
        Me.GridInUse = New System.Windows.Forms.DataGridView
        Me.PartNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.User = New System.Windows.Forms.DataGridViewImageColumn
        Me.Document = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DateTime = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Mode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Type = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.docapp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.realpn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.hwnd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmdRelease = New System.Windows.Forms.Button
        Me.TimerDocRes = New System.Windows.Forms.Timer(Me.components)
        Me.lstWindows = New System.Windows.Forms.ListBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button3 = New System.Windows.Forms.Button
        Me.lblAutoClose = New System.Windows.Forms.Label
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.lblReserve = New System.Windows.Forms.Label
        Me.lstNotifs = New System.Windows.Forms.ListBox
        Me.frameNotif.SuspendLayout()
        CType(Me.GridNotif, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridInUse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOrg
        '
        resources.ApplyResources(Me.cmdOrg, "cmdOrg")
        Me.cmdOrg.BackColor = System.Drawing.Color.White
        Me.cmdOrg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOrg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdOrg.Name = "cmdOrg"
        Me.cmdOrg.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdOrg, resources.GetString("cmdOrg.ToolTip"))
        Me.cmdOrg.UseCompatibleTextRendering = True
        Me.cmdOrg.UseVisualStyleBackColor = False
        '
        'cmdService
        '
        resources.ApplyResources(Me.cmdService, "cmdService")
        Me.cmdService.BackColor = System.Drawing.Color.White
        Me.cmdService.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdService.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdService.Name = "cmdService"
        Me.cmdService.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdService, resources.GetString("cmdService.ToolTip"))
        Me.cmdService.UseCompatibleTextRendering = True
        Me.cmdService.UseVisualStyleBackColor = False
        '
        'cmdShip
        '
        resources.ApplyResources(Me.cmdShip, "cmdShip")
        Me.cmdShip.BackColor = System.Drawing.Color.White
        Me.cmdShip.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdShip.Name = "cmdShip"
        Me.cmdShip.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdShip, resources.GetString("cmdShip.ToolTip"))
        Me.cmdShip.UseCompatibleTextRendering = True
        Me.cmdShip.UseVisualStyleBackColor = False
        '
        'cmdBacklog
        '
        resources.ApplyResources(Me.cmdBacklog, "cmdBacklog")
        Me.cmdBacklog.BackColor = System.Drawing.Color.White
        Me.cmdBacklog.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBacklog.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdBacklog.Name = "cmdBacklog"
        Me.cmdBacklog.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdBacklog, resources.GetString("cmdBacklog.ToolTip"))
        Me.cmdBacklog.UseCompatibleTextRendering = True
        Me.cmdBacklog.UseVisualStyleBackColor = False
        '
        'cmdConfigs
        '
        resources.ApplyResources(Me.cmdConfigs, "cmdConfigs")
        Me.cmdConfigs.BackColor = System.Drawing.Color.White
        Me.cmdConfigs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConfigs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdConfigs.Name = "cmdConfigs"
        Me.cmdConfigs.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdConfigs, resources.GetString("cmdConfigs.ToolTip"))
        Me.cmdConfigs.UseCompatibleTextRendering = True
        Me.cmdConfigs.UseVisualStyleBackColor = False
        '
        'cmdOrders
        '
        resources.ApplyResources(Me.cmdOrders, "cmdOrders")
        Me.cmdOrders.BackColor = System.Drawing.Color.White
        Me.cmdOrders.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOrders.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdOrders.Name = "cmdOrders"
        Me.cmdOrders.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdOrders, resources.GetString("cmdOrders.ToolTip"))
        Me.cmdOrders.UseCompatibleTextRendering = True
        Me.cmdOrders.UseVisualStyleBackColor = False
        '
        'cmdSched
        '
        resources.ApplyResources(Me.cmdSched, "cmdSched")
        Me.cmdSched.BackColor = System.Drawing.Color.White
        Me.cmdSched.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSched.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdSched.Name = "cmdSched"
        Me.cmdSched.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdSched, resources.GetString("cmdSched.ToolTip"))
        Me.cmdSched.UseCompatibleTextRendering = True
        Me.cmdSched.UseVisualStyleBackColor = False
        '
        'cmdDocs
        '
        resources.ApplyResources(Me.cmdDocs, "cmdDocs")
        Me.cmdDocs.BackColor = System.Drawing.Color.White
        Me.cmdDocs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDocs.ForeColor = System.Drawing.Color.Navy
        Me.cmdDocs.Name = "cmdDocs"
        Me.cmdDocs.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdDocs, resources.GetString("cmdDocs.ToolTip"))
        Me.cmdDocs.UseCompatibleTextRendering = True
        Me.cmdDocs.UseVisualStyleBackColor = False
        '
        'cmdBOMs
        '
        resources.ApplyResources(Me.cmdBOMs, "cmdBOMs")
        Me.cmdBOMs.BackColor = System.Drawing.Color.White
        Me.cmdBOMs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBOMs.ForeColor = System.Drawing.Color.Navy
        Me.cmdBOMs.Name = "cmdBOMs"
        Me.cmdBOMs.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdBOMs, resources.GetString("cmdBOMs.ToolTip"))
        Me.cmdBOMs.UseCompatibleTextRendering = True
        Me.cmdBOMs.UseVisualStyleBackColor = False
        '
        'cmdParts
        '
        resources.ApplyResources(Me.cmdParts, "cmdParts")
        Me.cmdParts.BackColor = System.Drawing.Color.White
        Me.cmdParts.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdParts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdParts.Name = "cmdParts"
        Me.cmdParts.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdParts, resources.GetString("cmdParts.ToolTip"))
        Me.cmdParts.UseCompatibleTextRendering = True
        Me.cmdParts.UseVisualStyleBackColor = False
        '
        'cmdSupply
        '
        resources.ApplyResources(Me.cmdSupply, "cmdSupply")
        Me.cmdSupply.BackColor = System.Drawing.Color.White
        Me.cmdSupply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSupply.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdSupply.Name = "cmdSupply"
        Me.cmdSupply.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdSupply, resources.GetString("cmdSupply.ToolTip"))
        Me.cmdSupply.UseCompatibleTextRendering = True
        Me.cmdSupply.UseVisualStyleBackColor = False
        '
        'cmdGuide
        '
        resources.ApplyResources(Me.cmdGuide, "cmdGuide")
        Me.cmdGuide.BackColor = System.Drawing.Color.White
        Me.cmdGuide.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGuide.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdGuide.Name = "cmdGuide"
        Me.cmdGuide.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGuide, resources.GetString("cmdGuide.ToolTip"))
        Me.cmdGuide.UseCompatibleTextRendering = True
        Me.cmdGuide.UseVisualStyleBackColor = False
        '
        'cmdOrg2
        '
        resources.ApplyResources(Me.cmdOrg2, "cmdOrg2")
        Me.cmdOrg2.BackColor = System.Drawing.Color.White
        Me.cmdOrg2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOrg2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdOrg2.Name = "cmdOrg2"
        Me.cmdOrg2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdOrg2, resources.GetString("cmdOrg2.ToolTip"))
        Me.cmdOrg2.UseCompatibleTextRendering = True
        Me.cmdOrg2.UseVisualStyleBackColor = False
        '
        'cmdQuikSpec
        '
        resources.ApplyResources(Me.cmdQuikSpec, "cmdQuikSpec")
        Me.cmdQuikSpec.BackColor = System.Drawing.Color.White
        Me.cmdQuikSpec.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdQuikSpec.ForeColor = System.Drawing.Color.Navy
        Me.cmdQuikSpec.Name = "cmdQuikSpec"
        Me.cmdQuikSpec.TabStop = False
        Me.cmdQuikSpec.UseCompatibleTextRendering = True
        Me.cmdQuikSpec.UseVisualStyleBackColor = False
        '
        'Command1
        '
        resources.ApplyResources(Me.Command1, "Command1")
        Me.Command1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.ForeColor = System.Drawing.Color.Red
        Me.Command1.Name = "Command1"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'frameNotif
        '
        Me.frameNotif.BackColor = System.Drawing.Color.White
        Me.frameNotif.Controls.Add(Me.GridNotif)
        Me.frameNotif.Controls.Add(Me.Command1)
        Me.frameNotif.Controls.Add(Me.txt1)
        Me.frameNotif.Controls.Add(Me.Label1)
        Me.frameNotif.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.frameNotif, "frameNotif")
        Me.frameNotif.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.frameNotif.Name = "frameNotif"
        '
        'GridNotif
        '
        Me.GridNotif.AllowUserToAddRows = False
        Me.GridNotif.AllowUserToDeleteRows = False
        Me.GridNotif.AllowUserToResizeRows = False
        Me.GridNotif.BackgroundColor = System.Drawing.SystemColors.Window
        Me.GridNotif.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridNotif.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 8.0!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridNotif.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.GridNotif, "GridNotif")
        Me.GridNotif.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridNotif.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colType, Me.colPN, Me.colDesc, Me.colDate, Me.colWho, Me.colDet})
        Me.GridNotif.EnableHeadersVisualStyles = False
        Me.GridNotif.Name = "GridNotif"
        Me.GridNotif.ReadOnly = True
        Me.GridNotif.RowHeadersVisible = False
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Navy
        Me.GridNotif.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.GridNotif.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridNotif.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Navy
        Me.GridNotif.RowTemplate.Height = 16
        Me.GridNotif.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridNotif.ShowEditingIcon = False
        Me.GridNotif.StandardTab = True
        Me.GridNotif.TabStop = False
        '
        'colType
        '
        resources.ApplyResources(Me.colType, "colType")
        Me.colType.Name = "colType"
        Me.colType.ReadOnly = True
        '
        'colPN
        '
        resources.ApplyResources(Me.colPN, "colPN")
        Me.colPN.Name = "colPN"
        Me.colPN.ReadOnly = True
        '
        'colDesc
        '
        resources.ApplyResources(Me.colDesc, "colDesc")
        Me.colDesc.Name = "colDesc"
        Me.colDesc.ReadOnly = True
        '
        'colDate
        '
        DataGridViewCellStyle5.Format = "d"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.colDate.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.colDate, "colDate")
        Me.colDate.Name = "colDate"
        Me.colDate.ReadOnly = True
        '
        'colWho
        '
        resources.ApplyResources(Me.colWho, "colWho")
        Me.colWho.Name = "colWho"
        Me.colWho.ReadOnly = True
        '
        'colDet
        '
        resources.ApplyResources(Me.colDet, "colDet")
        Me.colDet.Name = "colDet"
        Me.colDet.ReadOnly = True
        '
        'txt1
        '
        resources.ApplyResources(Me.txt1, "txt1")
        Me.txt1.Name = "txt1"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txt2
        '
        resources.ApplyResources(Me.txt2, "txt2")
        Me.txt2.Name = "txt2"
        '
        'TimerNotifs
        '
        Me.TimerNotifs.Interval = 1
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "rubecube5.ico")
        '
        'lstWatch
        '
        Me.lstWatch.FormattingEnabled = True
        resources.ApplyResources(Me.lstWatch, "lstWatch")
        Me.lstWatch.Name = "lstWatch"
        '
        'GridInUse
        '
        Me.GridInUse.AllowUserToAddRows = False
        Me.GridInUse.AllowUserToDeleteRows = False
        Me.GridInUse.AllowUserToResizeColumns = False
        Me.GridInUse.AllowUserToResizeRows = False
        Me.GridInUse.BackgroundColor = System.Drawing.Color.White
        Me.GridInUse.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridInUse.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridInUse.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.GridInUse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridInUse.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PartNum, Me.User, Me.Document, Me.DateTime, Me.Mode, Me.Type, Me.docapp, Me.realpn, Me.hwnd})
        Me.GridInUse.EnableHeadersVisualStyles = False
        Me.GridInUse.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.GridInUse, "GridInUse")
        Me.GridInUse.MultiSelect = False
        Me.GridInUse.Name = "GridInUse"
        Me.GridInUse.ReadOnly = True
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Navy
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridInUse.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.GridInUse.RowHeadersVisible = False
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Navy
        Me.GridInUse.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.GridInUse.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridInUse.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Navy
        Me.GridInUse.RowTemplate.Height = 34
        Me.GridInUse.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'PartNum
        '
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PartNum.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.PartNum, "PartNum")
        Me.PartNum.Name = "PartNum"
        Me.PartNum.ReadOnly = True
        Me.PartNum.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'User
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle1.NullValue = resources.GetObject("DataGridViewCellStyle6.NullValue")
        Me.User.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.User, "User")
        Me.User.Name = "User"
        Me.User.ReadOnly = True
        Me.User.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.User.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Document
        '
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Document.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Document, "Document")
        Me.Document.Name = "Document"
        Me.Document.ReadOnly = True
        Me.Document.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DateTime
        '
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle3.Format = "g"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.DateTime.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.DateTime, "DateTime")
        Me.DateTime.Name = "DateTime"
        Me.DateTime.ReadOnly = True
        Me.DateTime.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DateTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Mode
        '
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Mode.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Mode, "Mode")
        Me.Mode.Name = "Mode"
        Me.Mode.ReadOnly = True
        Me.Mode.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Type
        '
        resources.ApplyResources(Me.Type, "Type")
        Me.Type.Name = "Type"
        Me.Type.ReadOnly = True
        '
        'docapp
        '
        resources.ApplyResources(Me.docapp, "docapp")
        Me.docapp.Name = "docapp"
        Me.docapp.ReadOnly = True
        '
        'realpn
        '
        resources.ApplyResources(Me.realpn, "realpn")
        Me.realpn.Name = "realpn"
        Me.realpn.ReadOnly = True
        '
        'hwnd
        '
        resources.ApplyResources(Me.hwnd, "hwnd")
        Me.hwnd.Name = "hwnd"
        Me.hwnd.ReadOnly = True
        '
        'cmdRelease
        '
        resources.ApplyResources(Me.cmdRelease, "cmdRelease")
        Me.cmdRelease.ForeColor = System.Drawing.Color.Navy
        Me.cmdRelease.Name = "cmdRelease"
        Me.cmdRelease.UseVisualStyleBackColor = True
        '
        'TimerDocRes
        '
        Me.TimerDocRes.Interval = 3000
        '
        'lstWindows
        '
        Me.lstWindows.FormattingEnabled = True
        resources.ApplyResources(Me.lstWindows, "lstWindows")
        Me.lstWindows.Name = "lstWindows"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightPink
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.lblAutoClose)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'lblAutoClose
        '
        resources.ApplyResources(Me.lblAutoClose, "lblAutoClose")
        Me.lblAutoClose.Name = "lblAutoClose"
        '
        'Timer3
        '
        Me.Timer3.Interval = 1000
        '
        'lblReserve
        '
        Me.lblReserve.BackColor = System.Drawing.Color.White
        Me.lblReserve.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lblReserve, "lblReserve")
        Me.lblReserve.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblReserve.Name = "lblReserve"
        '
        'lstNotifs
        '
        Me.lstNotifs.FormattingEnabled = True
        resources.ApplyResources(Me.lstNotifs, "lstNotifs")
        Me.lstNotifs.Name = "lstNotifs"
        '
        'frmPDM
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lstNotifs)
        Me.Controls.Add(Me.lblReserve)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lstWindows)
        Me.Controls.Add(Me.cmdRelease)
        Me.Controls.Add(Me.GridInUse)
        Me.Controls.Add(Me.lstWatch)
        Me.Controls.Add(Me.cmdOrg2)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdQuikSpec)
        Me.Controls.Add(Me.frameNotif)
        Me.Controls.Add(Me.cmdOrg)
        Me.Controls.Add(Me.cmdService)
        Me.Controls.Add(Me.cmdShip)
        Me.Controls.Add(Me.cmdBacklog)
        Me.Controls.Add(Me.cmdConfigs)
        Me.Controls.Add(Me.cmdOrders)
        Me.Controls.Add(Me.cmdSched)
        Me.Controls.Add(Me.cmdDocs)
        Me.Controls.Add(Me.cmdBOMs)
        Me.Controls.Add(Me.cmdParts)
        Me.Controls.Add(Me.cmdSupply)
        Me.Controls.Add(Me.cmdGuide)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Name = "frmPDM"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.frameNotif.ResumeLayout(False)
        Me.frameNotif.PerformLayout()
        CType(Me.GridNotif, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridInUse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
