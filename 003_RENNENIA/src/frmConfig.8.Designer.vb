Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
        Me.PriorityUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PriorityUp.Image = CType(resources.GetObject("PriorityUp.Image"), System.Drawing.Image)
        Me.PriorityUp.Location = New System.Drawing.Point(118, 37)
        Me.PriorityUp.Name = "PriorityUp"
        Me.PriorityUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PriorityUp.Size = New System.Drawing.Size(25, 25)
        Me.PriorityUp.TabIndex = 302
        Me.PriorityUp.TabStop = False
        Me.PriorityUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PriorityUp, "Move up")
        Me.PriorityUp.UseVisualStyleBackColor = False
        '
        'Line8
        '
        Me.Line8.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line8.Name = "Line8"
        Me.Line8.X1 = 120
        Me.Line8.X2 = 120
        Me.Line8.Y1 = 108
        Me.Line8.Y2 = 124
        '
        'Line7
        '
        Me.Line7.BorderColor = System.Drawing.Color.Navy
        Me.Line7.Name = "Line7"
        Me.Line7.X1 = 227
        Me.Line7.X2 = 195
        Me.Line7.Y1 = 200
        Me.Line7.Y2 = 200
        '
        'Line6
        '
        Me.Line6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Line6.Name = "Line6"
        Me.Line6.X1 = 227
        Me.Line6.X2 = 227
        Me.Line6.Y1 = 140
        Me.Line6.Y2 = 200
        '
        'Line4
        '
        Me.Line4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 51
        Me.Line4.X2 = 107
        Me.Line4.Y1 = 200
        Me.Line4.Y2 = 200
        '
        'Line1
        '
        Me.Line1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 51
        Me.Line1.X2 = 51
        Me.Line1.Y1 = 144
        Me.Line1.Y2 = 200
        '
        'Line5
        '
        Me.Line5.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line5.Name = "Line5"
        Me.Line5.X1 = 206
        Me.Line5.X2 = 206
        Me.Line5.Y1 = 108
        Me.Line5.Y2 = 124
        '
        'Line3
        '
        Me.Line3.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 59
        Me.Line3.X2 = 99
        Me.Line3.Y1 = 108
        Me.Line3.Y2 = 124
        '
        'Line2
        '
        Me.Line2.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 195
        Me.Line2.X2 = 195
        Me.Line2.Y1 = 143
        Me.Line2.Y2 = 160
        '
        'Shape4
        '
        Me.Shape4.BackColor = System.Drawing.SystemColors.Window
        Me.Shape4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Shape4.FillColor = System.Drawing.Color.Black
        Me.Shape4.Location = New System.Drawing.Point(323, 6)
        Me.Shape4.Name = "Shape4"
        Me.Shape4.Size = New System.Drawing.Size(153, 161)
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.SystemColors.Window
        Me.Shape1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Shape1.FillColor = System.Drawing.Color.Black
        Me.Shape1.Location = New System.Drawing.Point(155, 6)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Size = New System.Drawing.Size(153, 161)
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Shape3})
        Me.ShapeContainer1.Size = New System.Drawing.Size(519, 411)
        Me.ShapeContainer1.TabIndex = 278
        Me.ShapeContainer1.TabStop = False
        '
        'Shape3
        '
        Me.Shape3.BackColor = System.Drawing.SystemColors.Window
        Me.Shape3.BorderColor = System.Drawing.SystemColors.WindowText
        Me.Shape3.FillColor = System.Drawing.Color.Black
        Me.Shape3.Location = New System.Drawing.Point(0, -240)
        Me.Shape3.Name = "Shape3"
        Me.Shape3.Size = New System.Drawing.Size(153, 177)
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIE, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(519, 24)
        Me.MainMenu1.TabIndex = 279
        '
        'mnuIE
        '
        Me.mnuIE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConnect})
        Me.mnuIE.Name = "mnuIE"
        Me.mnuIE.Size = New System.Drawing.Size(87, 20)
        Me.mnuIE.Text = "&Import-Export"
        '
        'mnuConnect
        '
        Me.mnuConnect.Name = "mnuConnect"
        Me.mnuConnect.Size = New System.Drawing.Size(126, 22)
        Me.mnuConnect.Text = "&Disconnect"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.UsersManualToolStripMenuItem, Me.mnuTOC, Me.mnuCustHelp, Me.ToolStripMenuItem1, Me.mnuSpecial})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(196, 22)
        Me.mnuAbout.Text = "&About"
        '
        'UsersManualToolStripMenuItem
        '
        Me.UsersManualToolStripMenuItem.Name = "UsersManualToolStripMenuItem"
        Me.UsersManualToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.UsersManualToolStripMenuItem.Text = "User's Manual"
        '
        'mnuTOC
        '
        Me.mnuTOC.Name = "mnuTOC"
        Me.mnuTOC.Size = New System.Drawing.Size(196, 22)
        Me.mnuTOC.Text = "Admin Manual"
        '
        'mnuCustHelp
        '
        Me.mnuCustHelp.Name = "mnuCustHelp"
        Me.mnuCustHelp.Size = New System.Drawing.Size(196, 22)
        Me.mnuCustHelp.Text = "Customer Specific Manual"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(196, 22)
        Me.ToolStripMenuItem1.Text = "Contact Belvofen"
        '
        'mnuSpecial
        '
        Me.mnuSpecial.Name = "mnuSpecial"
        Me.mnuSpecial.Size = New System.Drawing.Size(196, 22)
        Me.mnuSpecial.Text = "Special"
        Me.mnuSpecial.Visible = False
        '
        'cmdEmailTest
        '
        Me.cmdEmailTest.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdEmailTest.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEmailTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEmailTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmailTest.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdEmailTest.Location = New System.Drawing.Point(398, 207)
        Me.cmdEmailTest.Name = "cmdEmailTest"
        Me.cmdEmailTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEmailTest.Size = New System.Drawing.Size(72, 21)
        Me.cmdEmailTest.TabIndex = 316
        Me.cmdEmailTest.Text = "Test"
        Me.cmdEmailTest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdEmailTest.UseVisualStyleBackColor = False
        '
        'txtFrom
        '
        Me.txtFrom.AcceptsReturn = True
        Me.txtFrom.BackColor = System.Drawing.SystemColors.Window
        Me.txtFrom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFrom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrom.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtFrom.Location = New System.Drawing.Point(115, 208)
        Me.txtFrom.MaxLength = 0
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFrom.Size = New System.Drawing.Size(225, 20)
        Me.txtFrom.TabIndex = 285
        '
        'cmdEmailApply
        '
        Me.cmdEmailApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEmailApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEmailApply.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmailApply.ForeColor = System.Drawing.Color.Navy
        Me.cmdEmailApply.Location = New System.Drawing.Point(397, 245)
        Me.cmdEmailApply.Name = "cmdEmailApply"
        Me.cmdEmailApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEmailApply.Size = New System.Drawing.Size(73, 21)
        Me.cmdEmailApply.TabIndex = 286
        Me.cmdEmailApply.Text = "Apply"
        Me.cmdEmailApply.UseVisualStyleBackColor = False
        '
        'txtPass
        '
        Me.txtPass.AcceptsReturn = True
        Me.txtPass.BackColor = System.Drawing.SystemColors.Window
        Me.txtPass.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPass.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPass.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtPass.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPass.Location = New System.Drawing.Point(115, 147)
        Me.txtPass.MaxLength = 0
        Me.txtPass.Name = "txtPass"
        Me.txtPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPass.Size = New System.Drawing.Size(225, 20)
        Me.txtPass.TabIndex = 284
        '
        'txtUser
        '
        Me.txtUser.AcceptsReturn = True
        Me.txtUser.BackColor = System.Drawing.SystemColors.Window
        Me.txtUser.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUser.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtUser.Location = New System.Drawing.Point(115, 121)
        Me.txtUser.MaxLength = 0
        Me.txtUser.Name = "txtUser"
        Me.txtUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUser.Size = New System.Drawing.Size(225, 20)
        Me.txtUser.TabIndex = 283
        '
        'txtServer
        '
        Me.txtServer.AcceptsReturn = True
        Me.txtServer.BackColor = System.Drawing.SystemColors.Window
        Me.txtServer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtServer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtServer.Location = New System.Drawing.Point(115, 95)
        Me.txtServer.MaxLength = 0
        Me.txtServer.Name = "txtServer"
        Me.txtServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtServer.Size = New System.Drawing.Size(225, 20)
        Me.txtServer.TabIndex = 282
        '
        'Check2
        '
        Me.Check2.BackColor = System.Drawing.SystemColors.Control
        Me.Check2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Check2.Location = New System.Drawing.Point(44, 34)
        Me.Check2.Name = "Check2"
        Me.Check2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check2.Size = New System.Drawing.Size(169, 21)
        Me.Check2.TabIndex = 281
        Me.Check2.Text = "Enable Email Notifications"
        Me.Check2.UseVisualStyleBackColor = False
        '
        '_Label2_3
        '
        Me._Label2_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.SetIndex(Me._Label2_3, CType(3, Short))
        Me._Label2_3.Location = New System.Drawing.Point(14, 200)
        Me._Label2_3.Name = "_Label2_3"
        Me._Label2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_3.Size = New System.Drawing.Size(97, 33)
        Me._Label2_3.TabIndex = 287
        Me._Label2_3.Text = "Notification Default Return Address:"
        '
        '_Label2_2
        '
        Me._Label2_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.SetIndex(Me._Label2_2, CType(2, Short))
        Me._Label2_2.Location = New System.Drawing.Point(53, 150)
        Me._Label2_2.Name = "_Label2_2"
        Me._Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_2.Size = New System.Drawing.Size(60, 17)
        Me._Label2_2.TabIndex = 280
        Me._Label2_2.Text = "Password:"
        '
        '_Label2_1
        '
        Me._Label2_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.SetIndex(Me._Label2_1, CType(1, Short))
        Me._Label2_1.Location = New System.Drawing.Point(32, 124)
        Me._Label2_1.Name = "_Label2_1"
        Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_1.Size = New System.Drawing.Size(81, 17)
        Me._Label2_1.TabIndex = 279
        Me._Label2_1.Text = "Account Name:"
        '
        '_Label2_0
        '
        Me._Label2_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.SetIndex(Me._Label2_0, CType(0, Short))
        Me._Label2_0.Location = New System.Drawing.Point(56, 97)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.Size = New System.Drawing.Size(57, 19)
        Me._Label2_0.TabIndex = 278
        Me._Label2_0.Text = "Mail Host:"
        '
        'cmdViewArchive
        '
        Me.cmdViewArchive.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdViewArchive.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewArchive.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViewArchive.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewArchive.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdViewArchive.Location = New System.Drawing.Point(291, 255)
        Me.cmdViewArchive.Name = "cmdViewArchive"
        Me.cmdViewArchive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViewArchive.Size = New System.Drawing.Size(108, 21)
        Me.cmdViewArchive.TabIndex = 315
        Me.cmdViewArchive.Text = "View Archive"
        Me.cmdViewArchive.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdViewArchive.UseVisualStyleBackColor = False
        '
        '_cmdViewLog_7
        '
        Me._cmdViewLog_7.Appearance = System.Windows.Forms.Appearance.Button
        Me._cmdViewLog_7.BackColor = System.Drawing.SystemColors.Control
        Me._cmdViewLog_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdViewLog_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdViewLog_7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdViewLog.SetIndex(Me._cmdViewLog_7, CType(7, Short))
        Me._cmdViewLog_7.Location = New System.Drawing.Point(30, 163)
        Me._cmdViewLog_7.Name = "_cmdViewLog_7"
        Me._cmdViewLog_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdViewLog_7.Size = New System.Drawing.Size(177, 21)
        Me._cmdViewLog_7.TabIndex = 314
        Me._cmdViewLog_7.Text = "Archive User Login/Logouts >"
        Me._cmdViewLog_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdViewLog_7.UseVisualStyleBackColor = False
        '
        '_cmdViewLog_3
        '
        Me._cmdViewLog_3.Appearance = System.Windows.Forms.Appearance.Button
        Me._cmdViewLog_3.BackColor = System.Drawing.SystemColors.Control
        Me._cmdViewLog_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdViewLog_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdViewLog_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdViewLog.SetIndex(Me._cmdViewLog_3, CType(3, Short))
        Me._cmdViewLog_3.Location = New System.Drawing.Point(30, 143)
        Me._cmdViewLog_3.Name = "_cmdViewLog_3"
        Me._cmdViewLog_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdViewLog_3.Size = New System.Drawing.Size(177, 21)
        Me._cmdViewLog_3.TabIndex = 313
        Me._cmdViewLog_3.Text = "View Current User Login/Logouts"
        Me._cmdViewLog_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdViewLog_3.UseVisualStyleBackColor = False
        '
        '_cmdViewLog_6
        '
        Me._cmdViewLog_6.Appearance = System.Windows.Forms.Appearance.Button
        Me._cmdViewLog_6.BackColor = System.Drawing.SystemColors.Control
        Me._cmdViewLog_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdViewLog_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdViewLog_6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdViewLog.SetIndex(Me._cmdViewLog_6, CType(6, Short))
        Me._cmdViewLog_6.Location = New System.Drawing.Point(30, 106)
        Me._cmdViewLog_6.Name = "_cmdViewLog_6"
        Me._cmdViewLog_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdViewLog_6.Size = New System.Drawing.Size(177, 21)
        Me._cmdViewLog_6.TabIndex = 312
        Me._cmdViewLog_6.Text = "Archive File Import Log >"
        Me._cmdViewLog_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdViewLog_6.UseVisualStyleBackColor = False
        '
        '_cmdViewLog_2
        '
        Me._cmdViewLog_2.Appearance = System.Windows.Forms.Appearance.Button
        Me._cmdViewLog_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdViewLog_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdViewLog_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdViewLog_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdViewLog.SetIndex(Me._cmdViewLog_2, CType(2, Short))
        Me._cmdViewLog_2.Location = New System.Drawing.Point(30, 86)
        Me._cmdViewLog_2.Name = "_cmdViewLog_2"
        Me._cmdViewLog_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdViewLog_2.Size = New System.Drawing.Size(177, 21)
        Me._cmdViewLog_2.TabIndex = 311
        Me._cmdViewLog_2.Text = "View Current File Import Log"
        Me._cmdViewLog_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdViewLog_2.UseVisualStyleBackColor = False
        '
        '_cmdViewLog_4
        '
        Me._cmdViewLog_4.Appearance = System.Windows.Forms.Appearance.Button
        Me._cmdViewLog_4.BackColor = System.Drawing.SystemColors.Control
        Me._cmdViewLog_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdViewLog_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdViewLog_4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdViewLog.SetIndex(Me._cmdViewLog_4, CType(4, Short))
        Me._cmdViewLog_4.Location = New System.Drawing.Point(30, 48)
        Me._cmdViewLog_4.Name = "_cmdViewLog_4"
        Me._cmdViewLog_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdViewLog_4.Size = New System.Drawing.Size(177, 21)
        Me._cmdViewLog_4.TabIndex = 308
        Me._cmdViewLog_4.Text = "Archive Document Activity Log >"
        Me._cmdViewLog_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdViewLog_4.UseVisualStyleBackColor = False
        '
        '_cmdViewLog_0
        '
        Me._cmdViewLog_0.Appearance = System.Windows.Forms.Appearance.Button
        Me._cmdViewLog_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdViewLog_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdViewLog_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdViewLog_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdViewLog.SetIndex(Me._cmdViewLog_0, CType(0, Short))
        Me._cmdViewLog_0.Location = New System.Drawing.Point(30, 28)
        Me._cmdViewLog_0.Name = "_cmdViewLog_0"
        Me._cmdViewLog_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdViewLog_0.Size = New System.Drawing.Size(177, 21)
        Me._cmdViewLog_0.TabIndex = 307
        Me._cmdViewLog_0.Text = "View Current Document Activity Log"
        Me._cmdViewLog_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._cmdViewLog_0.UseVisualStyleBackColor = False
        '
        'lstLog
        '
        Me.lstLog.BackColor = System.Drawing.SystemColors.Window
        Me.lstLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstLog.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstLog.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstLog.ItemHeight = 14
        Me.lstLog.Location = New System.Drawing.Point(230, 27)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstLog.Size = New System.Drawing.Size(233, 214)
        Me.lstLog.TabIndex = 215
        '
        '_Label_1
        '
        Me._Label_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_1, CType(1, Short))
        Me._Label_1.Location = New System.Drawing.Point(324, 11)
        Me._Label_1.Name = "_Label_1"
        Me._Label_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_1.Size = New System.Drawing.Size(137, 17)
        Me._Label_1.TabIndex = 248
        Me._Label_1.Text = "Last modified date/time"
        '
        '_Label_0
        '
        Me._Label_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_0, CType(0, Short))
        Me._Label_0.Location = New System.Drawing.Point(230, 11)
        Me._Label_0.Name = "_Label_0"
        Me._Label_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_0.Size = New System.Drawing.Size(73, 17)
        Me._Label_0.TabIndex = 216
        Me._Label_0.Text = "Log Archives"
        '
        'cmdExit
        '
        Me.cmdExit.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.ForeColor = System.Drawing.Color.Navy
        Me.cmdExit.Location = New System.Drawing.Point(408, 380)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(103, 21)
        Me.cmdExit.TabIndex = 217
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'lstPassFile
        '
        Me.lstPassFile.BackColor = System.Drawing.SystemColors.Window
        Me.lstPassFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstPassFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPassFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPassFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPassFile.ItemHeight = 14
        Me.lstPassFile.Location = New System.Drawing.Point(8, 545)
        Me.lstPassFile.Name = "lstPassFile"
        Me.lstPassFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPassFile.Size = New System.Drawing.Size(89, 16)
        Me.lstPassFile.Sorted = True
        Me.lstPassFile.TabIndex = 218
        Me.lstPassFile.Visible = False
        '
        'lstfile2
        '
        Me.lstfile2.BackColor = System.Drawing.SystemColors.Window
        Me.lstfile2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstfile2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstfile2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstfile2.ItemHeight = 14
        Me.lstfile2.Location = New System.Drawing.Point(8, 521)
        Me.lstfile2.Name = "lstfile2"
        Me.lstfile2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstfile2.Size = New System.Drawing.Size(105, 18)
        Me.lstfile2.TabIndex = 146
        Me.lstfile2.Visible = False
        '
        'lstFile
        '
        Me.lstFile.BackColor = System.Drawing.SystemColors.Window
        Me.lstFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFile.ItemHeight = 14
        Me.lstFile.Location = New System.Drawing.Point(7, 498)
        Me.lstFile.Name = "lstFile"
        Me.lstFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFile.Size = New System.Drawing.Size(105, 18)
        Me.lstFile.TabIndex = 49
        Me.lstFile.Visible = False
        '
        'cmdCatCancel
        '
        Me.cmdCatCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCatCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCatCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCatCancel.ForeColor = System.Drawing.Color.Navy
        Me.cmdCatCancel.Location = New System.Drawing.Point(318, 245)
        Me.cmdCatCancel.Name = "cmdCatCancel"
        Me.cmdCatCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCatCancel.Size = New System.Drawing.Size(73, 21)
        Me.cmdCatCancel.TabIndex = 219
        Me.cmdCatCancel.TabStop = False
        Me.cmdCatCancel.Text = "Restore"
        Me.cmdCatCancel.UseVisualStyleBackColor = False
        '
        'txtCat
        '
        Me.txtCat.AcceptsReturn = True
        Me.txtCat.BackColor = System.Drawing.SystemColors.Window
        Me.txtCat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCat.Location = New System.Drawing.Point(68, 230)
        Me.txtCat.MaxLength = 0
        Me.txtCat.Name = "txtCat"
        Me.txtCat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCat.Size = New System.Drawing.Size(161, 20)
        Me.txtCat.TabIndex = 206
        Me.txtCat.Text = "txtCat"
        '
        'lstCategory
        '
        Me.lstCategory.BackColor = System.Drawing.SystemColors.Window
        Me.lstCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCategory.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCategory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstCategory.ItemHeight = 14
        Me.lstCategory.Location = New System.Drawing.Point(68, 39)
        Me.lstCategory.Name = "lstCategory"
        Me.lstCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCategory.Size = New System.Drawing.Size(161, 172)
        Me.lstCategory.TabIndex = 204
        '
        'cmdCatApply
        '
        Me.cmdCatApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCatApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCatApply.Enabled = False
        Me.cmdCatApply.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCatApply.ForeColor = System.Drawing.Color.Navy
        Me.cmdCatApply.Location = New System.Drawing.Point(397, 245)
        Me.cmdCatApply.Name = "cmdCatApply"
        Me.cmdCatApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCatApply.Size = New System.Drawing.Size(73, 21)
        Me.cmdCatApply.TabIndex = 208
        Me.cmdCatApply.Text = "Apply"
        Me.cmdCatApply.UseVisualStyleBackColor = False
        '
        '_Label_53
        '
        Me._Label_53.BackColor = System.Drawing.SystemColors.Control
        Me._Label_53.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_53.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_53.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_53, CType(53, Short))
        Me._Label_53.Location = New System.Drawing.Point(68, 23)
        Me._Label_53.Name = "_Label_53"
        Me._Label_53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_53.Size = New System.Drawing.Size(137, 17)
        Me._Label_53.TabIndex = 213
        Me._Label_53.Text = "Product Category list:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(68, 214)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 17)
        Me.Label1.TabIndex = 212
        Me.Label1.Text = "Category"
        '
        'cmdECOSample
        '
        Me.cmdECOSample.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdECOSample.BackColor = System.Drawing.SystemColors.Control
        Me.cmdECOSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdECOSample.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdECOSample.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdECOSample.Location = New System.Drawing.Point(26, 190)
        Me.cmdECOSample.Name = "cmdECOSample"
        Me.cmdECOSample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdECOSample.Size = New System.Drawing.Size(113, 21)
        Me.cmdECOSample.TabIndex = 317
        Me.cmdECOSample.TabStop = False
        Me.cmdECOSample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdECOSample.UseVisualStyleBackColor = False
        '
        'chkAutoNbr
        '
        Me.chkAutoNbr.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoNbr.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoNbr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoNbr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkAutoNbr.Location = New System.Drawing.Point(24, 231)
        Me.chkAutoNbr.Name = "chkAutoNbr"
        Me.chkAutoNbr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoNbr.Size = New System.Drawing.Size(339, 18)
        Me.chkAutoNbr.TabIndex = 197
        Me.chkAutoNbr.TabStop = False
        Me.chkAutoNbr.Text = "Auto-generate Reference #s"
        Me.chkAutoNbr.UseVisualStyleBackColor = False
        '
        'chkSecAuth
        '
        Me.chkSecAuth.BackColor = System.Drawing.SystemColors.Control
        Me.chkSecAuth.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSecAuth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSecAuth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkSecAuth.Location = New System.Drawing.Point(24, 216)
        Me.chkSecAuth.Name = "chkSecAuth"
        Me.chkSecAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSecAuth.Size = New System.Drawing.Size(358, 18)
        Me.chkSecAuth.TabIndex = 196
        Me.chkSecAuth.TabStop = False
        Me.chkSecAuth.Text = "Second author required for 'Design Change' ECO"
        Me.chkSecAuth.UseVisualStyleBackColor = False
        '
        'chkECO20
        '
        Me.chkECO20.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO20.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO20.Location = New System.Drawing.Point(430, 149)
        Me.chkECO20.Name = "chkECO20"
        Me.chkECO20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO20.Size = New System.Drawing.Size(17, 17)
        Me.chkECO20.TabIndex = 195
        Me.chkECO20.TabStop = False
        Me.chkECO20.Text = "Check21"
        Me.chkECO20.UseVisualStyleBackColor = False
        '
        'chkECO19
        '
        Me.chkECO19.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO19.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO19.Location = New System.Drawing.Point(430, 127)
        Me.chkECO19.Name = "chkECO19"
        Me.chkECO19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO19.Size = New System.Drawing.Size(17, 17)
        Me.chkECO19.TabIndex = 191
        Me.chkECO19.TabStop = False
        Me.chkECO19.Text = "Check20"
        Me.chkECO19.UseVisualStyleBackColor = False
        '
        'chkECO18
        '
        Me.chkECO18.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO18.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO18.Location = New System.Drawing.Point(430, 103)
        Me.chkECO18.Name = "chkECO18"
        Me.chkECO18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO18.Size = New System.Drawing.Size(17, 17)
        Me.chkECO18.TabIndex = 186
        Me.chkECO18.TabStop = False
        Me.chkECO18.Text = "Check19"
        Me.chkECO18.UseVisualStyleBackColor = False
        '
        'chkECO17
        '
        Me.chkECO17.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO17.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO17.Location = New System.Drawing.Point(430, 80)
        Me.chkECO17.Name = "chkECO17"
        Me.chkECO17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO17.Size = New System.Drawing.Size(17, 17)
        Me.chkECO17.TabIndex = 181
        Me.chkECO17.TabStop = False
        Me.chkECO17.Text = "Check18"
        Me.chkECO17.UseVisualStyleBackColor = False
        '
        'chkECO16
        '
        Me.chkECO16.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO16.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO16.Location = New System.Drawing.Point(430, 57)
        Me.chkECO16.Name = "chkECO16"
        Me.chkECO16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO16.Size = New System.Drawing.Size(17, 17)
        Me.chkECO16.TabIndex = 176
        Me.chkECO16.TabStop = False
        Me.chkECO16.Text = "Check17"
        Me.chkECO16.UseVisualStyleBackColor = False
        '
        'chkECO15
        '
        Me.chkECO15.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO15.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO15.Location = New System.Drawing.Point(366, 149)
        Me.chkECO15.Name = "chkECO15"
        Me.chkECO15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO15.Size = New System.Drawing.Size(17, 17)
        Me.chkECO15.TabIndex = 194
        Me.chkECO15.TabStop = False
        Me.chkECO15.Text = "Check26"
        Me.chkECO15.UseVisualStyleBackColor = False
        '
        'chkECO14
        '
        Me.chkECO14.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO14.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO14.Location = New System.Drawing.Point(366, 126)
        Me.chkECO14.Name = "chkECO14"
        Me.chkECO14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO14.Size = New System.Drawing.Size(17, 17)
        Me.chkECO14.TabIndex = 190
        Me.chkECO14.TabStop = False
        Me.chkECO14.Text = "Check25"
        Me.chkECO14.UseVisualStyleBackColor = False
        '
        'chkECO13
        '
        Me.chkECO13.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO13.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO13.Location = New System.Drawing.Point(366, 103)
        Me.chkECO13.Name = "chkECO13"
        Me.chkECO13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO13.Size = New System.Drawing.Size(17, 17)
        Me.chkECO13.TabIndex = 185
        Me.chkECO13.TabStop = False
        Me.chkECO13.Text = "Check24"
        Me.chkECO13.UseVisualStyleBackColor = False
        '
        'chkECO12
        '
        Me.chkECO12.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO12.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO12.Location = New System.Drawing.Point(366, 80)
        Me.chkECO12.Name = "chkECO12"
        Me.chkECO12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO12.Size = New System.Drawing.Size(17, 17)
        Me.chkECO12.TabIndex = 180
        Me.chkECO12.TabStop = False
        Me.chkECO12.Text = "Check23"
        Me.chkECO12.UseVisualStyleBackColor = False
        '
        'chkECO11
        '
        Me.chkECO11.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO11.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO11.Location = New System.Drawing.Point(366, 57)
        Me.chkECO11.Name = "chkECO11"
        Me.chkECO11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO11.Size = New System.Drawing.Size(17, 17)
        Me.chkECO11.TabIndex = 175
        Me.chkECO11.TabStop = False
        Me.chkECO11.Text = "Check22"
        Me.chkECO11.UseVisualStyleBackColor = False
        '
        'chkECO10
        '
        Me.chkECO10.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO10.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO10.Location = New System.Drawing.Point(262, 149)
        Me.chkECO10.Name = "chkECO10"
        Me.chkECO10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO10.Size = New System.Drawing.Size(17, 17)
        Me.chkECO10.TabIndex = 193
        Me.chkECO10.TabStop = False
        Me.chkECO10.UseVisualStyleBackColor = False
        '
        'chkECO9
        '
        Me.chkECO9.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO9.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO9.Location = New System.Drawing.Point(262, 126)
        Me.chkECO9.Name = "chkECO9"
        Me.chkECO9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO9.Size = New System.Drawing.Size(17, 17)
        Me.chkECO9.TabIndex = 189
        Me.chkECO9.TabStop = False
        Me.chkECO9.UseVisualStyleBackColor = False
        '
        'chkECO8
        '
        Me.chkECO8.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO8.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO8.Location = New System.Drawing.Point(262, 103)
        Me.chkECO8.Name = "chkECO8"
        Me.chkECO8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO8.Size = New System.Drawing.Size(17, 17)
        Me.chkECO8.TabIndex = 184
        Me.chkECO8.TabStop = False
        Me.chkECO8.UseVisualStyleBackColor = False
        '
        'chkECO7
        '
        Me.chkECO7.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO7.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO7.Location = New System.Drawing.Point(262, 80)
        Me.chkECO7.Name = "chkECO7"
        Me.chkECO7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO7.Size = New System.Drawing.Size(17, 17)
        Me.chkECO7.TabIndex = 179
        Me.chkECO7.TabStop = False
        Me.chkECO7.UseVisualStyleBackColor = False
        '
        'chkECO6
        '
        Me.chkECO6.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO6.Location = New System.Drawing.Point(262, 57)
        Me.chkECO6.Name = "chkECO6"
        Me.chkECO6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO6.Size = New System.Drawing.Size(17, 17)
        Me.chkECO6.TabIndex = 174
        Me.chkECO6.TabStop = False
        Me.chkECO6.UseVisualStyleBackColor = False
        '
        'cmdECOApply
        '
        Me.cmdECOApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdECOApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdECOApply.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdECOApply.ForeColor = System.Drawing.Color.Navy
        Me.cmdECOApply.Location = New System.Drawing.Point(397, 245)
        Me.cmdECOApply.Name = "cmdECOApply"
        Me.cmdECOApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdECOApply.Size = New System.Drawing.Size(73, 21)
        Me.cmdECOApply.TabIndex = 198
        Me.cmdECOApply.Text = "Apply"
        Me.cmdECOApply.UseVisualStyleBackColor = False
        '
        'chkECO5
        '
        Me.chkECO5.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO5.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO5.Location = New System.Drawing.Point(198, 149)
        Me.chkECO5.Name = "chkECO5"
        Me.chkECO5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO5.Size = New System.Drawing.Size(17, 17)
        Me.chkECO5.TabIndex = 192
        Me.chkECO5.TabStop = False
        Me.chkECO5.UseVisualStyleBackColor = False
        '
        'chkECO4
        '
        Me.chkECO4.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO4.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO4.Location = New System.Drawing.Point(198, 126)
        Me.chkECO4.Name = "chkECO4"
        Me.chkECO4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO4.Size = New System.Drawing.Size(17, 17)
        Me.chkECO4.TabIndex = 188
        Me.chkECO4.TabStop = False
        Me.chkECO4.UseVisualStyleBackColor = False
        '
        'chkECO3
        '
        Me.chkECO3.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO3.Location = New System.Drawing.Point(198, 103)
        Me.chkECO3.Name = "chkECO3"
        Me.chkECO3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO3.Size = New System.Drawing.Size(17, 17)
        Me.chkECO3.TabIndex = 183
        Me.chkECO3.TabStop = False
        Me.chkECO3.UseVisualStyleBackColor = False
        '
        'chkECO2
        '
        Me.chkECO2.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO2.Location = New System.Drawing.Point(198, 80)
        Me.chkECO2.Name = "chkECO2"
        Me.chkECO2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO2.Size = New System.Drawing.Size(17, 17)
        Me.chkECO2.TabIndex = 178
        Me.chkECO2.TabStop = False
        Me.chkECO2.UseVisualStyleBackColor = False
        '
        'chkECO1
        '
        Me.chkECO1.BackColor = System.Drawing.SystemColors.Control
        Me.chkECO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkECO1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkECO1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkECO1.Location = New System.Drawing.Point(198, 57)
        Me.chkECO1.Name = "chkECO1"
        Me.chkECO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkECO1.Size = New System.Drawing.Size(17, 17)
        Me.chkECO1.TabIndex = 173
        Me.chkECO1.TabStop = False
        Me.chkECO1.UseVisualStyleBackColor = False
        '
        'txtECO5
        '
        Me.txtECO5.AcceptsReturn = True
        Me.txtECO5.BackColor = System.Drawing.SystemColors.Window
        Me.txtECO5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtECO5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECO5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtECO5.Location = New System.Drawing.Point(315, 219)
        Me.txtECO5.MaxLength = 0
        Me.txtECO5.Name = "txtECO5"
        Me.txtECO5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtECO5.Size = New System.Drawing.Size(113, 20)
        Me.txtECO5.TabIndex = 199
        Me.txtECO5.TabStop = False
        Me.txtECO5.Text = "txtECO5"
        Me.txtECO5.Visible = False
        '
        'txtECO4
        '
        Me.txtECO4.AcceptsReturn = True
        Me.txtECO4.BackColor = System.Drawing.SystemColors.Window
        Me.txtECO4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtECO4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtECO4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtECO4.Location = New System.Drawing.Point(25, 124)
        Me.txtECO4.MaxLength = 0
        Me.txtECO4.Name = "txtECO4"
        Me.txtECO4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtECO4.Size = New System.Drawing.Size(114, 20)
        Me.txtECO4.TabIndex = 175
        Me.txtECO4.Text = "txtECO4"
    End Sub

End Class
