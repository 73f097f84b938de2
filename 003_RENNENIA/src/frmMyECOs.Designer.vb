<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMyECOs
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMyECOs))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Grid = New System.Windows.Forms.DataGridView
        Me.PN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Dt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Tm = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Desc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Usr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ref = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lstFile = New System.Windows.Forms.ListBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportScreen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReportFile = New System.Windows.Forms.ToolStripMenuItem
        Me.FilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteSelectedRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteUnselectedRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveAboveFirstSelectedRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveBelowFirstSelectedRow = New System.Windows.Forms.ToolStripMenuItem
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.Grid.ColumnHeadersHeight = 20
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PN, Me.Dt, Me.Tm, Me.Desc, Me.Usr, Me.Ref})
        Me.Grid.Location = New System.Drawing.Point(0, 27)
        Me.Grid.MultiSelect = False
        Me.Grid.Name = "Grid"
        Me.Grid.ReadOnly = True
        Me.Grid.RowHeadersVisible = False
        Me.Grid.RowHeadersWidth = 40
        Me.Grid.RowTemplate.Height = 18
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(656, 53)
        Me.Grid.TabIndex = 2
        '
        'PN
        '
        Me.PN.HeaderText = "P/N"
        Me.PN.Name = "PN"
        Me.PN.ReadOnly = True
        '
        'Dt
        '
        DataGridViewCellStyle14.Format = "G"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.Dt.DefaultCellStyle = DataGridViewCellStyle14
        Me.Dt.HeaderText = "Date"
        Me.Dt.Name = "Dt"
        Me.Dt.ReadOnly = True
        '
        'Tm
        '
        DataGridViewCellStyle15.Format = "T"
        DataGridViewCellStyle15.NullValue = Nothing
        Me.Tm.DefaultCellStyle = DataGridViewCellStyle15
        Me.Tm.HeaderText = "Time"
        Me.Tm.Name = "Tm"
        Me.Tm.ReadOnly = True
        Me.Tm.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Desc
        '
        Me.Desc.HeaderText = "Description"
        Me.Desc.Name = "Desc"
        Me.Desc.ReadOnly = True
        '
        'Usr
        '
        Me.Usr.HeaderText = "User"
        Me.Usr.Name = "Usr"
        Me.Usr.ReadOnly = True
        '
        'Ref
        '
        Me.Ref.HeaderText = "Type"
        Me.Ref.Name = "Ref"
        Me.Ref.ReadOnly = True
        '
        'lstFile
        '
        Me.lstFile.BackColor = System.Drawing.SystemColors.Window
        Me.lstFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstFile.ItemHeight = 14
        Me.lstFile.Location = New System.Drawing.Point(96, 79)
        Me.lstFile.Name = "lstFile"
        Me.lstFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFile.Size = New System.Drawing.Size(110, 18)
        Me.lstFile.TabIndex = 0
        Me.lstFile.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReportToolStripMenuItem, Me.FilterToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(592, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ReportToolStripMenuItem
        '
        Me.ReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportPrint, Me.mnuReportScreen, Me.mnuReportFile})
        Me.ReportToolStripMenuItem.Name = "ReportToolStripMenuItem"
        Me.ReportToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.ReportToolStripMenuItem.Text = "Report"
        '
        'mnuReportPrint
        '
        Me.mnuReportPrint.Name = "mnuReportPrint"
        Me.mnuReportPrint.Size = New System.Drawing.Size(120, 22)
        Me.mnuReportPrint.Text = "to &Printer"
        '
        'mnuReportScreen
        '
        Me.mnuReportScreen.Name = "mnuReportScreen"
        Me.mnuReportScreen.Size = New System.Drawing.Size(120, 22)
        Me.mnuReportScreen.Text = "to &Screen"
        '
        'mnuReportFile
        '
        Me.mnuReportFile.Name = "mnuReportFile"
        Me.mnuReportFile.Size = New System.Drawing.Size(120, 22)
        Me.mnuReportFile.Text = "to &File"
        '
        'FilterToolStripMenuItem
        '
        Me.FilterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteSelectedRowsToolStripMenuItem, Me.DeleteUnselectedRowsToolStripMenuItem, Me.RemoveAboveFirstSelectedRowToolStripMenuItem, Me.RemoveBelowFirstSelectedRow})
        Me.FilterToolStripMenuItem.Name = "FilterToolStripMenuItem"
        Me.FilterToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.FilterToolStripMenuItem.Text = "Filter"
        '
        'DeleteSelectedRowsToolStripMenuItem
        '
        Me.DeleteSelectedRowsToolStripMenuItem.Name = "DeleteSelectedRowsToolStripMenuItem"
        Me.DeleteSelectedRowsToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.DeleteSelectedRowsToolStripMenuItem.Text = "Remove &Selected Rows"
        '
        'DeleteUnselectedRowsToolStripMenuItem
        '
        Me.DeleteUnselectedRowsToolStripMenuItem.Name = "DeleteUnselectedRowsToolStripMenuItem"
        Me.DeleteUnselectedRowsToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.DeleteUnselectedRowsToolStripMenuItem.Text = "Remove &Unselected Rows"
        '
        'RemoveAboveFirstSelectedRowToolStripMenuItem
        '
        Me.RemoveAboveFirstSelectedRowToolStripMenuItem.Name = "RemoveAboveFirstSelectedRowToolStripMenuItem"
        Me.RemoveAboveFirstSelectedRowToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
        Me.RemoveAboveFirstSelectedRowToolStripMenuItem.Text = "Remove &Above first selected Row"
        '
        'RemoveBelowFirstSelectedRow
        '
        Me.RemoveBelowFirstSelectedRow.Name = "RemoveBelowFirstSelectedRow"
        Me.RemoveBelowFirstSelectedRow.Size = New System.Drawing.Size(236, 22)
        Me.RemoveBelowFirstSelectedRow.Text = "Remove &Below first selected Row"
        '
        'frmMyECOs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(592, 166)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.lstFile)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(600, 200)
        Me.Name = "frmMyECOs"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Open ECOs for: "
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Public WithEvents lstFile As System.Windows.Forms.ListBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteSelectedRowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteUnselectedRowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveAboveFirstSelectedRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveBelowFirstSelectedRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tm As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Desc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Usr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ref As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region
End Class
