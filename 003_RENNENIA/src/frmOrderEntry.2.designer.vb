Partial Class frmOrderEntry
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrderEntry))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.Shape8 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.Shape7 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.Shape6 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.Shape5 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.Shape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.Shape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.Shape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.Shape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSpace1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelCust = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSpace2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHistory = New System.Windows.Forms.ToolStripMenuItem
        Me.optNonTax = New System.Windows.Forms.RadioButton
        Me.optTax = New System.Windows.Forms.RadioButton
        Me.cmdShip = New System.Windows.Forms.Button
        Me.VScroll1 = New System.Windows.Forms.VScrollBar
        Me.lstCustomers = New System.Windows.Forms.ListBox
        Me.lstOrderFiles = New System.Windows.Forms.ListBox
        Me.lstFileBuffer = New System.Windows.Forms.ListBox
        Me.lstNotes = New System.Windows.Forms.ListBox
        Me.lstShip = New System.Windows.Forms.ListBox
        Me.lstViewDates = New System.Windows.Forms.ListBox
        Me.cmdRemoveItem = New System.Windows.Forms.Button
        Me.lstDetails = New System.Windows.Forms.ListBox
        Me.cmdNewItem = New System.Windows.Forms.Button
        Me.lstViewAllItems = New System.Windows.Forms.ListBox
        Me.lstItem = New System.Windows.Forms.ListBox
        Me.txtFOB = New System.Windows.Forms.TextBox
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.txtBuyer = New System.Windows.Forms.TextBox
        Me.txtQuote = New System.Windows.Forms.TextBox
        Me.txtPO = New System.Windows.Forms.TextBox
        Me.txtShip = New System.Windows.Forms.TextBox
        Me.txtBill = New System.Windows.Forms.TextBox
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.txtOrdNum = New System.Windows.Forms.TextBox
        Me.txtTakenBy = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblModDate = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblTaken = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Shape8, Me.Shape7, Me.Shape6, Me.Shape5, Me.Shape4, Me.Shape3, Me.Shape2, Me.Shape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(480, 624)
        Me.ShapeContainer1.TabIndex = 56
        Me.ShapeContainer1.TabStop = False
        '
        'Shape8
        '
        Me.Shape8.BackColor = System.Drawing.SystemColors.Window
        Me.Shape8.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Shape8.CornerRadius = 2
        Me.Shape8.FillColor = System.Drawing.Color.Black
        Me.Shape8.Location = New System.Drawing.Point(5, 416)
        Me.Shape8.Name = "Shape8"
        Me.Shape8.Size = New System.Drawing.Size(89, 15)
        '
        'Shape7
        '
        Me.Shape7.BackColor = System.Drawing.SystemColors.Window
        Me.Shape7.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Shape7.CornerRadius = 2
        Me.Shape7.FillColor = System.Drawing.Color.Black
        Me.Shape7.Location = New System.Drawing.Point(16, 70)
        Me.Shape7.Name = "Shape7"
        Me.Shape7.Size = New System.Drawing.Size(49, 13)
        '
        'Shape6
        '
        Me.Shape6.BackColor = System.Drawing.SystemColors.Window
        Me.Shape6.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Shape6.CornerRadius = 2
        Me.Shape6.FillColor = System.Drawing.Color.Black
        Me.Shape6.Location = New System.Drawing.Point(328, 159)
        Me.Shape6.Name = "Shape6"
        Me.Shape6.Size = New System.Drawing.Size(41, 14)
        '
        'Shape5
        '
        Me.Shape5.BackColor = System.Drawing.SystemColors.Window
        Me.Shape5.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Shape5.CornerRadius = 2
        Me.Shape5.FillColor = System.Drawing.Color.Black
        Me.Shape5.Location = New System.Drawing.Point(16, 159)
        Me.Shape5.Name = "Shape5"
        Me.Shape5.Size = New System.Drawing.Size(41, 14)
        '
        'Shape4
        '
        Me.Shape4.BackColor = System.Drawing.SystemColors.Window
        Me.Shape4.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Shape4.CornerRadius = 2
        Me.Shape4.FillColor = System.Drawing.Color.Black
        Me.Shape4.Location = New System.Drawing.Point(16, 179)
        Me.Shape4.Name = "Shape4"
        Me.Shape4.Size = New System.Drawing.Size(41, 14)
        '
        'Shape3
        '
        Me.Shape3.BackColor = System.Drawing.SystemColors.Window
        Me.Shape3.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Shape3.CornerRadius = 2
        Me.Shape3.FillColor = System.Drawing.Color.Black
        Me.Shape3.Location = New System.Drawing.Point(16, 199)
        Me.Shape3.Name = "Shape3"
        Me.Shape3.Size = New System.Drawing.Size(41, 14)
        '
        'Shape2
        '
        Me.Shape2.BackColor = System.Drawing.SystemColors.Window
        Me.Shape2.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Shape2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.Shape2.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Shape2.Location = New System.Drawing.Point(0, 256)
        Me.Shape2.Name = "Shape2"
        Me.Shape2.Size = New System.Drawing.Size(105, 193)
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.SystemColors.Window
        Me.Shape1.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Shape1.BorderWidth = 2
        Me.Shape1.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Shape1.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.Shape1.Location = New System.Drawing.Point(8, 32)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Size = New System.Drawing.Size(465, 189)
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuReport, Me.mnuView})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(480, 24)
        Me.MainMenu1.TabIndex = 57
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuClose, Me.mnuSave, Me.mnuSpace1, Me.mnuDelete, Me.mnuDelCust, Me.mnuSpace2, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Enabled = False
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(154, 22)
        Me.mnuNew.Text = "&New Order"
        '
        'mnuClose
        '
        Me.mnuClose.Enabled = False
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(154, 22)
        Me.mnuClose.Text = "&Close Order"
        '
        'mnuSave
        '
        Me.mnuSave.Enabled = False
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(154, 22)
        Me.mnuSave.Text = "&Save Order"
        '
        'mnuSpace1
        '
        Me.mnuSpace1.Name = "mnuSpace1"
        Me.mnuSpace1.Size = New System.Drawing.Size(151, 6)
        '
        'mnuDelete
        '
        Me.mnuDelete.Enabled = False
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(154, 22)
        Me.mnuDelete.Text = "&Delete Order"
        '
        'mnuDelCust
        '
        Me.mnuDelCust.Enabled = False
        Me.mnuDelCust.Name = "mnuDelCust"
        Me.mnuDelCust.Size = New System.Drawing.Size(154, 22)
        Me.mnuDelCust.Text = "Delete Cus&tomer"
        '
        'mnuSpace2
        '
        Me.mnuSpace2.Name = "mnuSpace2"
        Me.mnuSpace2.Size = New System.Drawing.Size(151, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(154, 22)
        Me.mnuExit.Text = "&Exit"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrint})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(52, 20)
        Me.mnuReport.Text = "&Report"
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(127, 22)
        Me.mnuPrint.Text = "&Print Order"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHistory})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(41, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuHistory
        '
        Me.mnuHistory.Name = "mnuHistory"
        Me.mnuHistory.Size = New System.Drawing.Size(115, 22)
        Me.mnuHistory.Text = "&Histories"
        '
        'optNonTax
        '
        Me.optNonTax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.optNonTax.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNonTax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNonTax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNonTax.Location = New System.Drawing.Point(256, 196)
        Me.optNonTax.Name = "optNonTax"
        Me.optNonTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNonTax.Size = New System.Drawing.Size(81, 17)
        Me.optNonTax.TabIndex = 55
        Me.optNonTax.TabStop = True
        Me.optNonTax.Text = "Non-Taxable"
        Me.optNonTax.UseVisualStyleBackColor = False
        '
        'optTax
        '
        Me.optTax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.optTax.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTax.Location = New System.Drawing.Point(256, 176)
        Me.optTax.Name = "optTax"
        Me.optTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTax.Size = New System.Drawing.Size(65, 17)
        Me.optTax.TabIndex = 54
        Me.optTax.TabStop = True
        Me.optTax.Text = "Taxable"
        Me.optTax.UseVisualStyleBackColor = False
        '
        'cmdShip
        '
        Me.cmdShip.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShip.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShip.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdShip.Location = New System.Drawing.Point(240, 228)
        Me.cmdShip.Name = "cmdShip"
        Me.cmdShip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdShip.Size = New System.Drawing.Size(121, 24)
        Me.cmdShip.TabIndex = 51
        Me.cmdShip.TabStop = False
        Me.cmdShip.Text = "Ship Dates"
        Me.cmdShip.UseVisualStyleBackColor = False
        Me.cmdShip.Visible = False
        '
        'VScroll1
        '
        Me.VScroll1.Cursor = System.Windows.Forms.Cursors.Default
        Me.VScroll1.LargeChange = 1
        Me.VScroll1.Location = New System.Drawing.Point(232, 84)
        Me.VScroll1.Maximum = 10
        Me.VScroll1.Name = "VScroll1"
        Me.VScroll1.Size = New System.Drawing.Size(17, 137)
        Me.VScroll1.TabIndex = 4
        Me.VScroll1.TabStop = True
        Me.VScroll1.Visible = False
        '
        'lstCustomers
        '
        Me.lstCustomers.BackColor = System.Drawing.SystemColors.Window
        Me.lstCustomers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstCustomers.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCustomers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCustomers.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCustomers.ItemHeight = 14
        Me.lstCustomers.Location = New System.Drawing.Point(240, 600)
        Me.lstCustomers.Name = "lstCustomers"
        Me.lstCustomers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCustomers.Size = New System.Drawing.Size(81, 16)
        Me.lstCustomers.Sorted = True
        Me.lstCustomers.TabIndex = 50
        Me.lstCustomers.Visible = False
        '
        'lstOrderFiles
        '
        Me.lstOrderFiles.BackColor = System.Drawing.SystemColors.Window
        Me.lstOrderFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstOrderFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstOrderFiles.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOrderFiles.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstOrderFiles.ItemHeight = 14
        Me.lstOrderFiles.Location = New System.Drawing.Point(240, 620)
        Me.lstOrderFiles.Name = "lstOrderFiles"
        Me.lstOrderFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOrderFiles.Size = New System.Drawing.Size(81, 86)
        Me.lstOrderFiles.Sorted = True
        Me.lstOrderFiles.TabIndex = 49
        '
        'lstFileBuffer
        '
        Me.lstFileBuffer.BackColor = System.Drawing.SystemColors.Window
        Me.lstFileBuffer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstFileBuffer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFileBuffer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFileBuffer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFileBuffer.ItemHeight = 14
        Me.lstFileBuffer.Location = New System.Drawing.Point(120, 548)
        Me.lstFileBuffer.Name = "lstFileBuffer"
        Me.lstFileBuffer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFileBuffer.Size = New System.Drawing.Size(113, 170)
        Me.lstFileBuffer.TabIndex = 48
        Me.lstFileBuffer.TabStop = False
        Me.lstFileBuffer.Visible = False
        '
        'lstNotes
        '
        Me.lstNotes.BackColor = System.Drawing.SystemColors.Window
        Me.lstNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstNotes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstNotes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstNotes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstNotes.ItemHeight = 14
        Me.lstNotes.Location = New System.Drawing.Point(8, 548)
        Me.lstNotes.Name = "lstNotes"
        Me.lstNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstNotes.Size = New System.Drawing.Size(105, 170)
        Me.lstNotes.TabIndex = 47
        Me.lstNotes.TabStop = False
        Me.lstNotes.Visible = False
        '
        'lstShip
        '
        Me.lstShip.BackColor = System.Drawing.SystemColors.Window
        Me.lstShip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstShip.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstShip.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstShip.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstShip.ItemHeight = 14
        Me.lstShip.Location = New System.Drawing.Point(240, 560)
        Me.lstShip.Name = "lstShip"
        Me.lstShip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstShip.Size = New System.Drawing.Size(65, 16)
        Me.lstShip.TabIndex = 46
        Me.lstShip.TabStop = False
        Me.lstShip.Visible = False
        '
        'lstViewDates
        '
        Me.lstViewDates.BackColor = System.Drawing.SystemColors.Window
        Me.lstViewDates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstViewDates.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstViewDates.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstViewDates.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstViewDates.ItemHeight = 16
        Me.lstViewDates.Location = New System.Drawing.Point(240, 256)
        Me.lstViewDates.Name = "lstViewDates"
        Me.lstViewDates.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstViewDates.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstViewDates.Size = New System.Drawing.Size(121, 194)
        Me.lstViewDates.TabIndex = 11
        '
        'cmdRemoveItem
        '
        Me.cmdRemoveItem.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemoveItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemoveItem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRemoveItem.Location = New System.Drawing.Point(368, 228)
        Me.cmdRemoveItem.Name = "cmdRemoveItem"
        Me.cmdRemoveItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemoveItem.Size = New System.Drawing.Size(105, 24)
        Me.cmdRemoveItem.TabIndex = 44
        Me.cmdRemoveItem.TabStop = False
        Me.cmdRemoveItem.Text = "Remove Item"
        Me.cmdRemoveItem.UseVisualStyleBackColor = False
        Me.cmdRemoveItem.Visible = False
        '
        'lstDetails
        '
        Me.lstDetails.BackColor = System.Drawing.SystemColors.Window
        Me.lstDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstDetails.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDetails.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDetails.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDetails.ItemHeight = 14
        Me.lstDetails.Location = New System.Drawing.Point(240, 580)
        Me.lstDetails.Name = "lstDetails"
        Me.lstDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDetails.Size = New System.Drawing.Size(73, 16)
        Me.lstDetails.TabIndex = 43
        Me.lstDetails.TabStop = False
        Me.lstDetails.Visible = False
        '
        'cmdNewItem
        '
        Me.cmdNewItem.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNewItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNewItem.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNewItem.Location = New System.Drawing.Point(104, 228)
        Me.cmdNewItem.Name = "cmdNewItem"
        Me.cmdNewItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNewItem.Size = New System.Drawing.Size(129, 24)
        Me.cmdNewItem.TabIndex = 13
        Me.cmdNewItem.Text = "Enter Item"
        Me.cmdNewItem.UseVisualStyleBackColor = False
        Me.cmdNewItem.Visible = False
        '
        'lstViewAllItems
        '
        Me.lstViewAllItems.BackColor = System.Drawing.SystemColors.Window
        Me.lstViewAllItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstViewAllItems.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstViewAllItems.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstViewAllItems.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstViewAllItems.ItemHeight = 16
        Me.lstViewAllItems.Location = New System.Drawing.Point(368, 256)
        Me.lstViewAllItems.Name = "lstViewAllItems"
        Me.lstViewAllItems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstViewAllItems.Size = New System.Drawing.Size(105, 194)
        Me.lstViewAllItems.TabIndex = 41
        Me.lstViewAllItems.TabStop = False
        '
        'lstItem
        '
        Me.lstItem.BackColor = System.Drawing.Color.White
        Me.lstItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstItem.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lstItem.ItemHeight = 16
        Me.lstItem.Location = New System.Drawing.Point(104, 256)
        Me.lstItem.Name = "lstItem"
        Me.lstItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstItem.Size = New System.Drawing.Size(129, 194)
        Me.lstItem.TabIndex = 10
        '
        'txtFOB
        '
        Me.txtFOB.AcceptsReturn = True
        Me.txtFOB.BackColor = System.Drawing.SystemColors.Window
        Me.txtFOB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFOB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFOB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFOB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFOB.Location = New System.Drawing.Point(376, 176)
        Me.txtFOB.MaxLength = 0
        Me.txtFOB.Name = "txtFOB"
        Me.txtFOB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFOB.Size = New System.Drawing.Size(89, 20)
        Me.txtFOB.TabIndex = 9
        '
        'txtTel
        '
        Me.txtTel.AcceptsReturn = True
        Me.txtTel.BackColor = System.Drawing.SystemColors.Window
        Me.txtTel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTel.Location = New System.Drawing.Point(64, 196)
        Me.txtTel.MaxLength = 0
        Me.txtTel.Name = "txtTel"
        Me.txtTel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTel.Size = New System.Drawing.Size(129, 20)
        Me.txtTel.TabIndex = 7
        '
        'txtBuyer
        '
        Me.txtBuyer.AcceptsReturn = True
        Me.txtBuyer.BackColor = System.Drawing.SystemColors.Window
        Me.txtBuyer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBuyer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBuyer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuyer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBuyer.Location = New System.Drawing.Point(64, 176)
        Me.txtBuyer.MaxLength = 0
        Me.txtBuyer.Name = "txtBuyer"
        Me.txtBuyer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBuyer.Size = New System.Drawing.Size(129, 20)
        Me.txtBuyer.TabIndex = 6
        '
        'txtQuote
        '
        Me.txtQuote.AcceptsReturn = True
        Me.txtQuote.BackColor = System.Drawing.SystemColors.Window
        Me.txtQuote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuote.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQuote.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuote.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQuote.Location = New System.Drawing.Point(376, 156)
        Me.txtQuote.MaxLength = 0
        Me.txtQuote.Name = "txtQuote"
        Me.txtQuote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQuote.Size = New System.Drawing.Size(89, 20)
        Me.txtQuote.TabIndex = 8
        '
        'txtPO
        '
        Me.txtPO.AcceptsReturn = True
        Me.txtPO.BackColor = System.Drawing.SystemColors.Window
        Me.txtPO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPO.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPO.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPO.Location = New System.Drawing.Point(64, 156)
        Me.txtPO.MaxLength = 0
        Me.txtPO.Name = "txtPO"
        Me.txtPO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPO.Size = New System.Drawing.Size(129, 20)
        Me.txtPO.TabIndex = 5
        '
        'txtShip
        '
        Me.txtShip.AcceptsReturn = True
        Me.txtShip.BackColor = System.Drawing.SystemColors.Window
        Me.txtShip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtShip.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtShip.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShip.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtShip.Location = New System.Drawing.Point(248, 84)
        Me.txtShip.MaxLength = 0
        Me.txtShip.Multiline = True
        Me.txtShip.Name = "txtShip"
        Me.txtShip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtShip.Size = New System.Drawing.Size(217, 65)
        Me.txtShip.TabIndex = 3
        '
        'txtBill
        '
        Me.txtBill.AcceptsReturn = True
        Me.txtBill.BackColor = System.Drawing.SystemColors.Window
        Me.txtBill.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBill.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBill.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBill.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBill.Location = New System.Drawing.Point(16, 84)
        Me.txtBill.MaxLength = 0
        Me.txtBill.Multiline = True
        Me.txtBill.Name = "txtBill"
        Me.txtBill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBill.Size = New System.Drawing.Size(217, 65)
        Me.txtBill.TabIndex = 2
        Me.txtBill.Text = "                                                                        " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "        Double-Click here to se" & _
            "e " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                Customer List" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.BackColor = System.Drawing.SystemColors.Window
        Me.txtNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNotes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNotes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtNotes.Location = New System.Drawing.Point(8, 480)
        Me.txtNotes.MaxLength = 0
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNotes.Size = New System.Drawing.Size(465, 61)
        Me.txtNotes.TabIndex = 12
        '
        'txtOrdNum
        '
        Me.txtOrdNum.AcceptsReturn = True
        Me.txtOrdNum.BackColor = System.Drawing.SystemColors.Window
        Me.txtOrdNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOrdNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOrdNum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrdNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOrdNum.Location = New System.Drawing.Point(384, 36)
        Me.txtOrdNum.MaxLength = 0
        Me.txtOrdNum.Name = "txtOrdNum"
        Me.txtOrdNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOrdNum.Size = New System.Drawing.Size(73, 20)
        Me.txtOrdNum.TabIndex = 28
        Me.txtOrdNum.TabStop = False
        '
        'txtTakenBy
        '
        Me.txtTakenBy.AcceptsReturn = True
        Me.txtTakenBy.BackColor = System.Drawing.SystemColors.Window
        Me.txtTakenBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTakenBy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTakenBy.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTakenBy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTakenBy.Location = New System.Drawing.Point(384, 56)
        Me.txtTakenBy.MaxLength = 0
        Me.txtTakenBy.Name = "txtTakenBy"
        Me.txtTakenBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTakenBy.Size = New System.Drawing.Size(73, 20)
        Me.txtTakenBy.TabIndex = 1
        Me.txtTakenBy.TabStop = False
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.SystemColors.Window
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDate.Location = New System.Drawing.Point(104, 36)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate.Size = New System.Drawing.Size(73, 19)
        Me.lblDate.TabIndex = 25
        '
        'lblModDate
        '
        Me.lblModDate.BackColor = System.Drawing.SystemColors.Window
        Me.lblModDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblModDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblModDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblModDate.Location = New System.Drawing.Point(104, 56)
        Me.lblModDate.Name = "lblModDate"
        Me.lblModDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblModDate.Size = New System.Drawing.Size(73, 19)
        Me.lblModDate.TabIndex = 53
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(16, 56)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(97, 13)
        Me.Label13.TabIndex = 52
        Me.Label13.Text = "Last Modified:"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(120, 228)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(233, 21)
        Me.Label26.TabIndex = 45
        Me.Label26.Text = "                          "
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label29.Location = New System.Drawing.Point(8, 228)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(113, 21)
        Me.Label29.TabIndex = 39
        Me.Label29.Text = "Details:"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label28.Location = New System.Drawing.Point(392, 228)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(57, 21)
        Me.Label28.TabIndex = 42
        Me.Label28.Text = "Items"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label27.Location = New System.Drawing.Point(328, 176)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(41, 11)
        Me.Label27.TabIndex = 40
        Me.Label27.Text = "F.O.B.:"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label25.Location = New System.Drawing.Point(330, 160)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(38, 11)
        Me.Label25.TabIndex = 38
        Me.Label25.Text = "Quote#"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label24.Location = New System.Drawing.Point(20, 160)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(33, 11)
        Me.Label24.TabIndex = 37
        Me.Label24.Text = "PO#"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label23.Location = New System.Drawing.Point(20, 200)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(33, 11)
        Me.Label23.TabIndex = 36
        Me.Label23.Text = "Tel#"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label22.Location = New System.Drawing.Point(17, 180)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(39, 11)
        Me.Label22.TabIndex = 35
        Me.Label22.Text = "Buyer:"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label21.Location = New System.Drawing.Point(248, 72)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(57, 13)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "Ship To:"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.Location = New System.Drawing.Point(18, 71)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(43, 12)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "Bill To:"
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.SystemColors.Window
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotal.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTotal.Location = New System.Drawing.Point(368, 456)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotal.Size = New System.Drawing.Size(105, 17)
        Me.lblTotal.TabIndex = 30
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label18.Location = New System.Drawing.Point(264, 456)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(97, 17)
        Me.Label18.TabIndex = 32
        Me.Label18.Text = "Order Total:"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(8, 460)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(209, 17)
        Me.Label17.TabIndex = 31
        Me.Label17.Text = "Shipping Instructions/Notes:"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Location = New System.Drawing.Point(325, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(43, 11)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "Work#:"
        '
        'lblTaken
        '
        Me.lblTaken.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTaken.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTaken.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaken.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTaken.Location = New System.Drawing.Point(280, 56)
        Me.lblTaken.Name = "lblTaken"
        Me.lblTaken.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTaken.Size = New System.Drawing.Size(105, 17)
        Me.lblTaken.TabIndex = 27
        Me.lblTaken.Text = "Order Taken by:"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label14.Location = New System.Drawing.Point(16, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(81, 17)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Open Date:"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(8, 417)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(81, 13)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Unit Price"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(8, 432)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(81, 17)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Quantity"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(8, 400)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(97, 15)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Part Number"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(8, 384)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(81, 17)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Size"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(8, 368)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(89, 17)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Accessories"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(8, 352)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(81, 17)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Cust Ref#"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(8, 336)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(81, 17)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Cooling"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(8, 320)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(81, 17)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Vfwd/Vrfl"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(8, 304)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(81, 17)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Vsetpoint"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(8, 288)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(97, 17)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Line Voltage"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(8, 272)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(81, 17)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Frequency"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 256)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Model/Power"
        '
        'frmOrderEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(480, 624)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtBill)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.optNonTax)
        Me.Controls.Add(Me.optTax)
        Me.Controls.Add(Me.cmdShip)
        Me.Controls.Add(Me.VScroll1)
        Me.Controls.Add(Me.lstCustomers)
        Me.Controls.Add(Me.lstOrderFiles)
        Me.Controls.Add(Me.lstFileBuffer)
        Me.Controls.Add(Me.lstNotes)
        Me.Controls.Add(Me.lstShip)
        Me.Controls.Add(Me.lstViewDates)
        Me.Controls.Add(Me.cmdRemoveItem)
        Me.Controls.Add(Me.lstDetails)
        Me.Controls.Add(Me.cmdNewItem)
        Me.Controls.Add(Me.lstViewAllItems)
        Me.Controls.Add(Me.lstItem)
        Me.Controls.Add(Me.txtFOB)
        Me.Controls.Add(Me.txtTel)
        Me.Controls.Add(Me.txtBuyer)
        Me.Controls.Add(Me.txtQuote)
        Me.Controls.Add(Me.txtPO)
        Me.Controls.Add(Me.txtShip)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.txtOrdNum)
        Me.Controls.Add(Me.txtTakenBy)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblModDate)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblTaken)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(294, 146)
        Me.Name = "frmOrderEntry"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Order Entry"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
