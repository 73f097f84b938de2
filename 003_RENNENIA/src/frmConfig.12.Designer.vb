Partial Class frmConfig
	Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        '
        'txtDefBut
        '
        Me.txtDefBut.Location = New System.Drawing.Point(67, 173)
        Me.txtDefBut.MaxLength = 0
        Me.txtDefBut.Name = "txtDefBut"
        Me.txtDefBut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDefBut.Size = New System.Drawing.Size(89, 20)
        Me.txtDefBut.TabIndex = 2
        Me.txtDefBut.Text = "txtDefBut"
        Me.txtDefBut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_Label_11
        '
        Me._Label_11.BackColor = System.Drawing.SystemColors.Control
        Me._Label_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_11, CType(11, Short))
        Me._Label_11.Location = New System.Drawing.Point(13, 3)
        Me._Label_11.Name = "_Label_11"
        Me._Label_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_11.Size = New System.Drawing.Size(89, 17)
        Me._Label_11.TabIndex = 37
        Me._Label_11.Text = "Doc Type Class"
        '
        '_Label_12
        '
        Me._Label_12.BackColor = System.Drawing.SystemColors.Control
        Me._Label_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_12, CType(12, Short))
        Me._Label_12.Location = New System.Drawing.Point(12, 41)
        Me._Label_12.Name = "_Label_12"
        Me._Label_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_12.Size = New System.Drawing.Size(154, 15)
        Me._Label_12.TabIndex = 226
        Me._Label_12.Text = "Current List - (d'click to edit)"
        '
        '_Label_13
        '
        Me._Label_13.BackColor = System.Drawing.SystemColors.Control
        Me._Label_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_13, CType(13, Short))
        Me._Label_13.Location = New System.Drawing.Point(18, 179)
        Me._Label_13.Name = "_Label_13"
        Me._Label_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_13.Size = New System.Drawing.Size(49, 32)
        Me._Label_13.TabIndex = 225
        Me._Label_13.Text = "Button Caption:"
        '
        '_Label_24
        '
        Me._Label_24.BackColor = System.Drawing.SystemColors.Control
        Me._Label_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_24.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_24, CType(24, Short))
        Me._Label_24.Location = New System.Drawing.Point(176, 192)
        Me._Label_24.Name = "_Label_24"
        Me._Label_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_24.Size = New System.Drawing.Size(65, 13)
        Me._Label_24.TabIndex = 109
        Me._Label_24.Text = "Copy Exec."
        '
        '_Label_23
        '
        Me._Label_23.BackColor = System.Drawing.SystemColors.Control
        Me._Label_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_23, CType(23, Short))
        Me._Label_23.Location = New System.Drawing.Point(176, 172)
        Me._Label_23.Name = "_Label_23"
        Me._Label_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_23.Size = New System.Drawing.Size(73, 13)
        Me._Label_23.TabIndex = 48
        Me._Label_23.Text = "Viewer Exec."
        '
        '_Label_25
        '
        Me._Label_25.BackColor = System.Drawing.SystemColors.Control
        Me._Label_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_25.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_25, CType(25, Short))
        Me._Label_25.Location = New System.Drawing.Point(203, 212)
        Me._Label_25.Name = "_Label_25"
        Me._Label_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_25.Size = New System.Drawing.Size(65, 17)
        Me._Label_25.TabIndex = 47
        Me._Label_25.Text = "Template"
        '
        '_Label_16
        '
        Me._Label_16.BackColor = System.Drawing.SystemColors.Control
        Me._Label_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label.SetIndex(Me._Label_16, CType(16, Short))
        Me._Label_16.Location = New System.Drawing.Point(176, 31)
        Me._Label_16.Name = "_Label_16"
        Me._Label_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_16.Size = New System.Drawing.Size(73, 16)
        Me._Label_16.TabIndex = 46
        Me._Label_16.Text = "Button Label"
        '
        '_Label_19
        '
        Me._Label_19.BackColor = System.Drawing.SystemColors.Control
        Me._Label_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label.SetIndex(Me._Label_19, CType(19, Short))
        Me._Label_19.Location = New System.Drawing.Point(176, 91)
        Me._Label_19.Name = "_Label_19"
        Me._Label_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_19.Size = New System.Drawing.Size(65, 13)
        Me._Label_19.TabIndex = 45
        Me._Label_19.Text = "Extension 3"
        '
        '_Label_18
        '
        Me._Label_18.BackColor = System.Drawing.SystemColors.Control
        Me._Label_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label.SetIndex(Me._Label_18, CType(18, Short))
        Me._Label_18.Location = New System.Drawing.Point(176, 71)
        Me._Label_18.Name = "_Label_18"
        Me._Label_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_18.Size = New System.Drawing.Size(65, 13)
        Me._Label_18.TabIndex = 44
        Me._Label_18.Text = "Extension 2"
        '
        '_Label_17
        '
        Me._Label_17.BackColor = System.Drawing.SystemColors.Control
        Me._Label_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label.SetIndex(Me._Label_17, CType(17, Short))
        Me._Label_17.Location = New System.Drawing.Point(176, 51)
        Me._Label_17.Name = "_Label_17"
        Me._Label_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_17.Size = New System.Drawing.Size(65, 13)
        Me._Label_17.TabIndex = 43
        Me._Label_17.Text = "Extension 1"
        '
        '_Label_22
        '
        Me._Label_22.BackColor = System.Drawing.SystemColors.Control
        Me._Label_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_22, CType(22, Short))
        Me._Label_22.Location = New System.Drawing.Point(176, 152)
        Me._Label_22.Name = "_Label_22"
        Me._Label_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_22.Size = New System.Drawing.Size(57, 13)
        Me._Label_22.TabIndex = 42
        Me._Label_22.Text = "Edit Exec."
        '
        '_Label_15
        '
        Me._Label_15.BackColor = System.Drawing.SystemColors.Control
        Me._Label_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_15, CType(15, Short))
        Me._Label_15.Location = New System.Drawing.Point(372, 10)
        Me._Label_15.Name = "_Label_15"
        Me._Label_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_15.Size = New System.Drawing.Size(121, 17)
        Me._Label_15.TabIndex = 41
        Me._Label_15.Text = "Secondary Application"
        '
        '_Label_14
        '
        Me._Label_14.BackColor = System.Drawing.SystemColors.Control
        Me._Label_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label.SetIndex(Me._Label_14, CType(14, Short))
        Me._Label_14.Location = New System.Drawing.Point(261, 11)
        Me._Label_14.Name = "_Label_14"
        Me._Label_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_14.Size = New System.Drawing.Size(106, 13)
        Me._Label_14.TabIndex = 40
        Me._Label_14.Text = "Primary Application"
        '
        '_Label_20
        '
        Me._Label_20.BackColor = System.Drawing.SystemColors.Control
        Me._Label_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label.SetIndex(Me._Label_20, CType(20, Short))
        Me._Label_20.Location = New System.Drawing.Point(176, 111)
        Me._Label_20.Name = "_Label_20"
        Me._Label_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_20.Size = New System.Drawing.Size(73, 16)
        Me._Label_20.TabIndex = 39
        Me._Label_20.Text = "Folder Name"
        '
        '_Label_21
        '
        Me._Label_21.BackColor = System.Drawing.SystemColors.Control
        Me._Label_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label.SetIndex(Me._Label_21, CType(21, Short))
        Me._Label_21.Location = New System.Drawing.Point(176, 131)
        Me._Label_21.Name = "_Label_21"
        Me._Label_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_21.Size = New System.Drawing.Size(73, 17)
        Me._Label_21.TabIndex = 38
        Me._Label_21.Text = "Storage Type"
        '
        'cmdPathApply
        '
        Me.cmdPathApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPathApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPathApply.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPathApply.ForeColor = System.Drawing.Color.Navy
        Me.cmdPathApply.Location = New System.Drawing.Point(414, 122)
        Me.cmdPathApply.Name = "cmdPathApply"
        Me.cmdPathApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPathApply.Size = New System.Drawing.Size(73, 21)
        Me.cmdPathApply.TabIndex = 35
        Me.cmdPathApply.Text = "Apply"
        Me.cmdPathApply.UseVisualStyleBackColor = False
        '
        'cmdFindDB
        '
        Me.cmdFindDB.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFindDB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFindDB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFindDB.ForeColor = System.Drawing.Color.Navy
        Me.cmdFindDB.Location = New System.Drawing.Point(11, 245)
        Me.cmdFindDB.Name = "cmdFindDB"
        Me.cmdFindDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFindDB.Size = New System.Drawing.Size(107, 22)
        Me.cmdFindDB.TabIndex = 34
        Me.cmdFindDB.Text = "Add existing DB"
        Me.cmdFindDB.UseVisualStyleBackColor = False
        '
        'txtNetDrv
        '
        Me.txtNetDrv.AcceptsReturn = True
        Me.txtNetDrv.BackColor = System.Drawing.SystemColors.Window
        Me.txtNetDrv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNetDrv.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNetDrv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtNetDrv.Location = New System.Drawing.Point(414, 95)
        Me.txtNetDrv.MaxLength = 0
        Me.txtNetDrv.Name = "txtNetDrv"
        Me.txtNetDrv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNetDrv.Size = New System.Drawing.Size(65, 20)
        Me.txtNetDrv.TabIndex = 33
        Me.txtNetDrv.Text = "txtNetDrv"
        Me.txtNetDrv.Visible = False
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(9, 4)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 170
        Me.Label21.Text = "Databases:"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'TabStrip1
        '
        Me.TabStrip1.Controls.Add(Me.TabPage1)
        Me.TabStrip1.Controls.Add(Me.TabPage2)
        Me.TabStrip1.Controls.Add(Me.TabPage3)
        Me.TabStrip1.Controls.Add(Me.TabPage4)
        Me.TabStrip1.Controls.Add(Me.TabPage5)
        Me.TabStrip1.Controls.Add(Me.TabPage6)
        Me.TabStrip1.Controls.Add(Me.TabPage7)
        Me.TabStrip1.Controls.Add(Me.TabPage8)
        Me.TabStrip1.Controls.Add(Me.TabPage9)
        Me.TabStrip1.Controls.Add(Me.TabPage10)
        Me.TabStrip1.Controls.Add(Me.TabPage15)
        Me.TabStrip1.Controls.Add(Me.TabPage11)
        Me.TabStrip1.Controls.Add(Me.TabPage12)
        Me.TabStrip1.Controls.Add(Me.TabPage13)
        Me.TabStrip1.Controls.Add(Me.TabPage14)
        Me.TabStrip1.HotTrack = True
        Me.TabStrip1.Location = New System.Drawing.Point(7, 27)
        Me.TabStrip1.Multiline = True
        Me.TabStrip1.Name = "TabStrip1"
        Me.TabStrip1.SelectedIndex = 0
        Me.TabStrip1.Size = New System.Drawing.Size(504, 347)
        Me.TabStrip1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabStrip1.TabIndex = 280
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.Controls.Add(Me.cmdClnDBtemp)
        Me.TabPage1.Controls.Add(Me.chkSample)
        Me.TabPage1.Controls.Add(Me.cmdRemoveDB)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.Label33)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.cmdMoveOrg)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.cmdConvert)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.cmdFindDB)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.cmdChgName)
        Me.TabPage1.Controls.Add(Me.cmdNewDB)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.gridDB)
        Me.TabPage1.Controls.Add(Me.chkDomain)
        Me.TabPage1.Controls.Add(Me.cmdShowAccount)
        Me.TabPage1.Controls.Add(Me.txtDomPass)
        Me.TabPage1.Controls.Add(Me.cmdVerify)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.txtDomain)
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.cmdCleanDatabase)
        Me.TabPage1.Controls.Add(Me.cmdPathApply)
        Me.TabPage1.Controls.Add(Me.txtNetDrv)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Location = New System.Drawing.Point(4, 61)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(496, 282)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Databases"
        '
        'cmdClnDBtemp
        '
        Me.cmdClnDBtemp.ForeColor = System.Drawing.Color.Navy
        Me.cmdClnDBtemp.Location = New System.Drawing.Point(280, 218)
        Me.cmdClnDBtemp.Name = "cmdClnDBtemp"
        Me.cmdClnDBtemp.Size = New System.Drawing.Size(190, 22)
        Me.cmdClnDBtemp.TabIndex = 195
        Me.cmdClnDBtemp.Text = "Cleanup Current DB Temp Files"
        Me.cmdClnDBtemp.UseVisualStyleBackColor = False
        '
        'chkSample
        '
        Me.chkSample.AutoSize = True
        Me.chkSample.ForeColor = System.Drawing.Color.Navy
        Me.chkSample.Location = New System.Drawing.Point(282, 172)
        Me.chkSample.Name = "chkSample"
        Me.chkSample.Size = New System.Drawing.Size(166, 18)
        Me.chkSample.TabIndex = 194
        Me.chkSample.Text = "Allow access to Sample DBs"
        Me.chkSample.UseVisualStyleBackColor = True
        '
        'cmdRemoveDB
        '
        Me.cmdRemoveDB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdRemoveDB.Location = New System.Drawing.Point(144, 245)
        Me.cmdRemoveDB.Name = "cmdRemoveDB"
        Me.cmdRemoveDB.Size = New System.Drawing.Size(107, 22)
        Me.cmdRemoveDB.TabIndex = 184
        Me.cmdRemoveDB.Text = "Remove DB"
        Me.cmdRemoveDB.UseVisualStyleBackColor = False
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(470, 248)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(18, 19)
        Me.Label34.TabIndex = 193
        Me.Label34.Text = "?"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label34, "Reroutes all users in organization to the selected DB, the next time they login.")
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(470, 197)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(18, 19)
        Me.Label33.TabIndex = 192
        Me.Label33.Text = "?"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label33, "Removes DB errors.")
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(470, 149)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(18, 19)
        Me.Label32.TabIndex = 191
        Me.Label32.Text = "?"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label32, resources.GetString("Label32.ToolTip"))
        '
        'cmdMoveOrg
        '
        Me.cmdMoveOrg.ForeColor = System.Drawing.Color.Navy
        Me.cmdMoveOrg.Location = New System.Drawing.Point(280, 245)
        Me.cmdMoveOrg.Name = "cmdMoveOrg"
        Me.cmdMoveOrg.Size = New System.Drawing.Size(190, 22)
        Me.cmdMoveOrg.TabIndex = 190
        Me.cmdMoveOrg.Text = "Move entire Org to selected DB"
        Me.cmdMoveOrg.UseVisualStyleBackColor = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Navy
        Me.Label31.Location = New System.Drawing.Point(90, 5)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(115, 14)
        Me.Label31.TabIndex = 189
        Me.Label31.Text = "(Current DB in Bold)"
        '
        'cmdConvert
        '
        Me.cmdConvert.ForeColor = System.Drawing.Color.Navy
        Me.cmdConvert.Location = New System.Drawing.Point(280, 147)
        Me.cmdConvert.Name = "cmdConvert"
        Me.cmdConvert.Size = New System.Drawing.Size(190, 22)
        Me.cmdConvert.TabIndex = 172
        Me.cmdConvert.Text = "Update Current Database"
        Me.cmdConvert.UseVisualStyleBackColor = False
        Me.cmdConvert.Visible = False
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(251, 248)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(18, 19)
        Me.Label30.TabIndex = 188
        Me.Label30.Text = "?"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label30, "Remove DB from the Databases List.  This removes " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "access to it but does not de" & _
                "lete any data from it.")
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(118, 247)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(18, 19)
        Me.Label29.TabIndex = 187
        Me.Label29.Text = "?"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label29, "Browse for existing DB, then adds it into the Databases List.")
        '
        'cmdChgName
        '
        Me.cmdChgName.ForeColor = System.Drawing.Color.Navy
        Me.cmdChgName.Location = New System.Drawing.Point(144, 218)
        Me.cmdChgName.Name = "cmdChgName"
        Me.cmdChgName.Size = New System.Drawing.Size(107, 22)
        Me.cmdChgName.TabIndex = 183
        Me.cmdChgName.Text = "Edit DB Name"
        Me.cmdChgName.UseVisualStyleBackColor = False
        '
        'cmdNewDB
        '
        Me.cmdNewDB.ForeColor = System.Drawing.Color.Green
        Me.cmdNewDB.Location = New System.Drawing.Point(11, 218)
        Me.cmdNewDB.Name = "cmdNewDB"
        Me.cmdNewDB.Size = New System.Drawing.Size(107, 22)
        Me.cmdNewDB.TabIndex = 182
        Me.cmdNewDB.Text = "Create New DB"
        Me.cmdNewDB.UseVisualStyleBackColor = False
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(251, 220)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(18, 19)
        Me.Label28.TabIndex = 186
        Me.Label28.Text = "?"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label28, "Edit the name of the DB selected above.")
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(118, 220)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(18, 19)
        Me.Label27.TabIndex = 185
        Me.Label27.Text = "?"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip2.SetToolTip(Me.Label27, "Make a new blank DB, cloning current DB's workstation and password credentials." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You will be prompted to copy any" & _
                " existing configurations." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No BOM/document/ECO data will be copied.")
        '
        'gridDB
        '
        Me.gridDB.AllowUserToAddRows = False
        Me.gridDB.AllowUserToDeleteRows = False
        Me.gridDB.AllowUserToResizeRows = False
        Me.gridDB.BackgroundColor = System.Drawing.SystemColors.Control
        Me.gridDB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Navy
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridDB.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.gridDB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridDB.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colName, Me.colPath})
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.Navy
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridDB.DefaultCellStyle = DataGridViewCellStyle19
        Me.gridDB.EnableHeadersVisualStyles = False
        Me.gridDB.Location = New System.Drawing.Point(11, 24)
        Me.gridDB.MultiSelect = False
        Me.gridDB.Name = "gridDB"
        Me.gridDB.ReadOnly = True
        Me.gridDB.RowHeadersVisible = False
        Me.gridDB.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridDB.Size = New System.Drawing.Size(260, 189)
        Me.gridDB.TabIndex = 181
        '
        'colName
        '
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Navy
        Me.colName.DefaultCellStyle = DataGridViewCellStyle18
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        Me.colName.Width = 70
        '
        'colPath
        '
        Me.colPath.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.Navy
        Me.colPath.DefaultCellStyle = DataGridViewCellStyle20
        Me.colPath.HeaderText = "Path"
        Me.colPath.Name = "colPath"
        Me.colPath.ReadOnly = True
        '
        'chkDomain
        '
        Me.chkDomain.AutoSize = True
        Me.chkDomain.ForeColor = System.Drawing.Color.Navy
        Me.chkDomain.Location = New System.Drawing.Point(280, 10)
        Me.chkDomain.Name = "chkDomain"
        Me.chkDomain.Size = New System.Drawing.Size(207, 18)
        Me.chkDomain.TabIndex = 180
        Me.chkDomain.Text = "Data Folder managed within a Domain"
        Me.chkDomain.UseVisualStyleBackColor = True
        '
        'cmdShowAccount
        '
        Me.cmdShowAccount.ForeColor = System.Drawing.Color.Navy
        Me.cmdShowAccount.Location = New System.Drawing.Point(280, 121)
        Me.cmdShowAccount.Name = "cmdShowAccount"
        Me.cmdShowAccount.Size = New System.Drawing.Size(128, 22)
        Me.cmdShowAccount.TabIndex = 179
        Me.cmdShowAccount.Text = "Show Current account"
        Me.cmdShowAccount.UseVisualStyleBackColor = False
        '
        'txtDomPass
        '
        Me.txtDomPass.Location = New System.Drawing.Point(341, 70)
        Me.txtDomPass.Name = "txtDomPass"
        Me.txtDomPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtDomPass.Size = New System.Drawing.Size(146, 20)
        Me.txtDomPass.TabIndex = 177
        '
        'cmdVerify
        '
        Me.cmdVerify.ForeColor = System.Drawing.Color.Navy
        Me.cmdVerify.Location = New System.Drawing.Point(280, 95)
        Me.cmdVerify.Name = "cmdVerify"
        Me.cmdVerify.Size = New System.Drawing.Size(128, 22)
        Me.cmdVerify.TabIndex = 178
        Me.cmdVerify.Text = "Verify Admin account"
        Me.cmdVerify.UseVisualStyleBackColor = False
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.Color.Navy
        Me.Label26.Location = New System.Drawing.Point(277, 62)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(62, 33)
        Me.Label26.TabIndex = 176
        Me.Label26.Text = "Account Password:"
        '
        'txtDomain
        '
        Me.txtDomain.Location = New System.Drawing.Point(341, 45)
        Me.txtDomain.Name = "txtDomain"
        Me.txtDomain.Size = New System.Drawing.Size(146, 20)
        Me.txtDomain.TabIndex = 174
        '
        'Label25
        '
        Me.Label25.ForeColor = System.Drawing.Color.Navy
        Me.Label25.Location = New System.Drawing.Point(277, 30)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(201, 31)
        Me.Label25.TabIndex = 175
        Me.Label25.Text = "Domain\Account with Admin rights to DB Folder:"
        '
        'cmdCleanDatabase
        '
        Me.cmdCleanDatabase.ForeColor = System.Drawing.Color.Navy
        Me.cmdCleanDatabase.Location = New System.Drawing.Point(280, 191)
        Me.cmdCleanDatabase.Name = "cmdCleanDatabase"
        Me.cmdCleanDatabase.Size = New System.Drawing.Size(190, 22)
        Me.cmdCleanDatabase.TabIndex = 173
        Me.cmdCleanDatabase.Text = "Repair Current Database"
        Me.cmdCleanDatabase.UseVisualStyleBackColor = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage2.Controls.Add(Me.chkDocExcl)
        Me.TabPage2.Controls.Add(Me.chkAllEdit)
        Me.TabPage2.Controls.Add(Me.chkAllView)
        Me.TabPage2.Controls.Add(Me.chkVwRdOnly)
        Me.TabPage2.Controls.Add(Me.lstButtons)
        Me.TabPage2.Controls.Add(Me.CmdAdd)
        Me.TabPage2.Controls.Add(Me.Command6)
        Me.TabPage2.Controls.Add(Me.Command2)
        Me.TabPage2.Controls.Add(Me.Command3)
        Me.TabPage2.Controls.Add(Me.cmdDelBDef)
        Me.TabPage2.Controls.Add(Me.cmdNewBDef)
        Me.TabPage2.Controls.Add(Me._Label_14)
        Me.TabPage2.Controls.Add(Me.cmdDelADef)
        Me.TabPage2.Controls.Add(Me._Label_15)
        Me.TabPage2.Controls.Add(Me.cmdNewADef)
        Me.TabPage2.Controls.Add(Me.cmdBut)
        Me.TabPage2.Controls.Add(Me.cmbDocType)
        Me.TabPage2.Controls.Add(Me.cmbBDocDir)
        Me.TabPage2.Controls.Add(Me.cmbADocDir)
        Me.TabPage2.Controls.Add(Me._Label_11)
        Me.TabPage2.Controls.Add(Me.txtBCopy)
        Me.TabPage2.Controls.Add(Me.txtDefBut)
        Me.TabPage2.Controls.Add(Me.txtACopy)
        Me.TabPage2.Controls.Add(Me.txtAButLbl)
        Me.TabPage2.Controls.Add(Me.Command4)
        Me.TabPage2.Controls.Add(Me.txtAPath)
        Me.TabPage2.Controls.Add(Me.txtAExec)
        Me.TabPage2.Controls.Add(Me.txtAExt1)
        Me.TabPage2.Controls.Add(Me.txtAExt2)
        Me.TabPage2.Controls.Add(Me.txtAExt3)
        Me.TabPage2.Controls.Add(Me.txtBView)
        Me.TabPage2.Controls.Add(Me.txtAView)
        Me.TabPage2.Controls.Add(Me.txtBExt3)
        Me.TabPage2.Controls.Add(Me.txtBButLbl)
        Me.TabPage2.Controls.Add(Me.txtBExt2)
        Me.TabPage2.Controls.Add(Me.txtBPath)
        Me.TabPage2.Controls.Add(Me.txtBExt1)
        Me.TabPage2.Controls.Add(Me.txtBExec)
        Me.TabPage2.Controls.Add(Me._Label_12)
        Me.TabPage2.Controls.Add(Me._Label_16)
        Me.TabPage2.Controls.Add(Me._Label_17)
        Me.TabPage2.Controls.Add(Me._Label_18)
        Me.TabPage2.Controls.Add(Me._Label_19)
        Me.TabPage2.Controls.Add(Me._Label_20)
        Me.TabPage2.Controls.Add(Me._Label_21)
        Me.TabPage2.Controls.Add(Me._Label_22)
        Me.TabPage2.Controls.Add(Me._Label_23)
        Me.TabPage2.Controls.Add(Me._Label_24)
        Me.TabPage2.Controls.Add(Me._Label_25)
        Me.TabPage2.Controls.Add(Me.chkB10)
        Me.TabPage2.Controls.Add(Me.chkA10)
        Me.TabPage2.Controls.Add(Me.chkA9)
        Me.TabPage2.Controls.Add(Me.chkbyRefA)
        Me.TabPage2.Controls.Add(Me.chkB9)
        Me.TabPage2.Controls.Add(Me.chkbyRefB)
        Me.TabPage2.Controls.Add(Me._Label_13)
        Me.TabPage2.Location = New System.Drawing.Point(4, 61)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(496, 282)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Documents"
        '
        'chkDocExcl
        '
        Me.chkDocExcl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.chkDocExcl.Location = New System.Drawing.Point(13, 261)
        Me.chkDocExcl.Name = "chkDocExcl"
        Me.chkDocExcl.Size = New System.Drawing.Size(101, 17)
        Me.chkDocExcl.TabIndex = 297
        Me.chkDocExcl.Text = "Doc Pkg Excl"
        Me.chkDocExcl.UseVisualStyleBackColor = True
        '
        'chkAllView
        '
        Me.chkAllView.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.chkAllView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.chkAllView.Location = New System.Drawing.Point(128, 246)
        Me.chkAllView.Name = "chkAllView"
        Me.chkAllView.Size = New System.Drawing.Size(93, 17)
        Me.chkAllView.TabIndex = 295
        Me.chkAllView.Text = "Always View"
        Me.chkAllView.UseVisualStyleBackColor = False
        '
        'chkVwRdOnly
        '
        Me.chkVwRdOnly.AutoSize = True
        Me.chkVwRdOnly.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.chkVwRdOnly.Location = New System.Drawing.Point(128, 230)
        Me.chkVwRdOnly.Name = "chkVwRdOnly"
        Me.chkVwRdOnly.Size = New System.Drawing.Size(117, 17)
        Me.chkVwRdOnly.TabIndex = 296
        Me.chkVwRdOnly.Text = "Mod Perms to View"
        Me.chkVwRdOnly.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage3.Controls.Add(Me.chkRevZero)
        Me.TabPage3.Controls.Add(Me.chkPartsExpAll)
        Me.TabPage3.Controls.Add(Me.cmdPNApply)
        Me.TabPage3.Controls.Add(Me.cmbRevLen)
        Me.TabPage3.Controls.Add(Me.chkIcons)
        Me.TabPage3.Controls.Add(Me.Label48)
        Me.TabPage3.Controls.Add(Me.lblRev)
        Me.TabPage3.Controls.Add(Me.lblPrfx)
        Me.TabPage3.Controls.Add(Me.Label39)
        Me.TabPage3.Controls.Add(Me.Label40)
        Me.TabPage3.Controls.Add(Me._chkPN_5)
        Me.TabPage3.Controls.Add(Me._Label_2)
        Me.TabPage3.Controls.Add(Me._chkPN_4)
        Me.TabPage3.Controls.Add(Me._Label_3)
        Me.TabPage3.Controls.Add(Me._chkPN_3)
        Me.TabPage3.Controls.Add(Me._Label_26)
        Me.TabPage3.Controls.Add(Me._chkPN_2)
        Me.TabPage3.Controls.Add(Me.Label41)
        Me.TabPage3.Controls.Add(Me.txtOptC)
        Me.TabPage3.Controls.Add(Me.Label42)
        Me.TabPage3.Controls.Add(Me.txtOptB)
        Me.TabPage3.Controls.Add(Me.Label43)
        Me.TabPage3.Controls.Add(Me.txtOptA)
        Me.TabPage3.Controls.Add(Me._Label_27)
        Me.TabPage3.Controls.Add(Me._chkPN_0)
        Me.TabPage3.Controls.Add(Me.Label44)
        Me.TabPage3.Controls.Add(Me._chkPN_1)
        Me.TabPage3.Controls.Add(Me._Label_4)
        Me.TabPage3.Controls.Add(Me.txtPrfxSep)
        Me.TabPage3.Controls.Add(Me._Label_28)
        Me.TabPage3.Controls.Add(Me.Label49)
        Me.TabPage3.Controls.Add(Me.txtPrfxLen)
        Me.TabPage3.Controls.Add(Me._Label_29)
        Me.TabPage3.Controls.Add(Me.txtRevSep)
        Me.TabPage3.Controls.Add(Me.lblPNcfg)
        Me.TabPage3.Controls.Add(Me.lblPNcfgB)
        Me.TabPage3.Controls.Add(Me.ShapeContainer3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 61)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(496, 282)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Part Numbers"
        '
        'chkRevZero
        '
        Me.chkRevZero.BackColor = System.Drawing.SystemColors.Control
        Me.chkRevZero.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRevZero.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRevZero.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRevZero.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkRevZero.Location = New System.Drawing.Point(285, 223)
        Me.chkRevZero.Name = "chkRevZero"
        Me.chkRevZero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRevZero.Size = New System.Drawing.Size(185, 18)
        Me.chkRevZero.TabIndex = 289
        Me.chkRevZero.Text = "Initial Rev number = 0 (def = 1)"
        Me.chkRevZero.UseVisualStyleBackColor = False
        '
        'chkPartsExpAll
        '
        Me.chkPartsExpAll.AutoSize = True
        Me.chkPartsExpAll.ForeColor = System.Drawing.Color.Navy
        Me.chkPartsExpAll.Location = New System.Drawing.Point(18, 240)
        Me.chkPartsExpAll.Name = "chkPartsExpAll"
        Me.chkPartsExpAll.Size = New System.Drawing.Size(255, 17)
        Me.chkPartsExpAll.TabIndex = 288
        Me.chkPartsExpAll.Text = "Allow all users to export P/N info and documents"
        Me.chkPartsExpAll.UseVisualStyleBackColor = True
        '
        'cmbRevLen
        '
        Me.cmbRevLen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRevLen.FormattingEnabled = True
        Me.cmbRevLen.Items.AddRange(New Object() {"FIXED 1", "FIXED 2", "FIXED 3", "VAR 1-3"})
        Me.cmbRevLen.Location = New System.Drawing.Point(202, 90)
        Me.cmbRevLen.Name = "cmbRevLen"
        Me.cmbRevLen.Size = New System.Drawing.Size(69, 22)
        Me.cmbRevLen.TabIndex = 287
        '
        'chkIcons
        '
        Me.chkIcons.AutoSize = True
        Me.chkIcons.ForeColor = System.Drawing.Color.Navy
        Me.chkIcons.Location = New System.Drawing.Point(18, 259)
        Me.chkIcons.Name = "chkIcons"
        Me.chkIcons.Size = New System.Drawing.Size(304, 17)
        Me.chkIcons.TabIndex = 286
        Me.chkIcons.Text = "Add Icons to all Parts Lists (makes large lists refresh slower)"
        Me.chkIcons.UseVisualStyleBackColor = True
        '
        'ShapeContainer3
        '
        Me.ShapeContainer3.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.ShapeContainer3.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Line8, Me.Line7, Me.Line6, Me.Line4, Me.Line1, Me.Line5, Me.Line3, Me.Line2})
        Me.ShapeContainer3.Size = New System.Drawing.Size(490, 276)
        Me.ShapeContainer3.TabIndex = 277
        Me.ShapeContainer3.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage4.Controls.Add(Me.chkAutoAssign)
        Me.TabPage4.Controls.Add(Me.lstComp)
        Me.TabPage4.Controls.Add(Me.lstSrcCode)
        Me.TabPage4.Controls.Add(Me.lstStat)
        Me.TabPage4.Controls.Add(Me.txtDefStat)
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Controls.Add(Me.cmdSetDefStat)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.chkLock)
        Me.TabPage4.Controls.Add(Me.chkInact)
        Me.TabPage4.Controls.Add(Me.chkAct)
        Me.TabPage4.Controls.Add(Me.cmdStatApply)
        Me.TabPage4.Controls.Add(Me.cmdStatColor)
        Me.TabPage4.Controls.Add(Me.Panel1)
        Me.TabPage4.Controls.Add(Me.cmdAddComp)
        Me.TabPage4.Controls.Add(Me.cmdAddSrccd)
        Me.TabPage4.Controls.Add(Me.cmdAddStat)
        Me.TabPage4.Controls.Add(Me.cmdDelComp)
        Me.TabPage4.Controls.Add(Me.cmdDelSrccd)
        Me.TabPage4.Controls.Add(Me.cmdDelStat)
        Me.TabPage4.Controls.Add(Me.Command18)
        Me.TabPage4.Controls.Add(Me.Command14)
        Me.TabPage4.Controls.Add(Me.Command10)
        Me.TabPage4.Controls.Add(Me.Command9)
        Me.TabPage4.Controls.Add(Me.Command15)
        Me.TabPage4.Controls.Add(Me.Command13)
        Me.TabPage4.Controls.Add(Me._optNoAssEdit_1)
        Me.TabPage4.Controls.Add(Me._optNoAssEdit_0)
        Me.TabPage4.Controls.Add(Me.txtComp)
        Me.TabPage4.Controls.Add(Me.txtSrcCode)
        Me.TabPage4.Controls.Add(Me.txtStat)
        Me.TabPage4.Controls.Add(Me._Label_6)
        Me.TabPage4.Controls.Add(Me._Label_5)
        Me.TabPage4.Controls.Add(Me._Label_7)
        Me.TabPage4.Controls.Add(Me.lblPNstat)
        Me.TabPage4.Controls.Add(Me._Label_9)
        Me.TabPage4.Controls.Add(Me._Label_10)
        Me.TabPage4.Controls.Add(Me.chkTreeStatColor)
        Me.TabPage4.Controls.Add(Me.chkObs)
        Me.TabPage4.Location = New System.Drawing.Point(4, 61)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(496, 282)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "P/N Attribs 1"
        '
        'chkAutoAssign
        '
        Me.chkAutoAssign.AutoSize = True
        Me.chkAutoAssign.ForeColor = System.Drawing.Color.Navy
        Me.chkAutoAssign.Location = New System.Drawing.Point(12, 258)
        Me.chkAutoAssign.Name = "chkAutoAssign"
        Me.chkAutoAssign.Size = New System.Drawing.Size(279, 17)
        Me.chkAutoAssign.TabIndex = 285
        Me.chkAutoAssign.Text = "Automatically assign username to newly created P/Ns"
        Me.chkAutoAssign.UseVisualStyleBackColor = True
        '
        'txtDefStat
        '
        Me.txtDefStat.AcceptsReturn = True
        Me.txtDefStat.BackColor = System.Drawing.SystemColors.Window
        Me.txtDefStat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDefStat.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefStat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtDefStat.Location = New System.Drawing.Point(11, 152)
        Me.txtDefStat.MaxLength = 0
        Me.txtDefStat.Name = "txtDefStat"
        Me.txtDefStat.ReadOnly = True
        Me.txtDefStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDefStat.Size = New System.Drawing.Size(101, 20)
        Me.txtDefStat.TabIndex = 300
        Me.txtDefStat.Text = "txtDefStat"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(10, 138)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(88, 17)
        Me.Label23.TabIndex = 301
        Me.Label23.Text = "Default Status:"
        '
        'cmdSetDefStat
        '
        Me.cmdSetDefStat.ForeColor = System.Drawing.Color.Navy
        Me.cmdSetDefStat.Location = New System.Drawing.Point(11, 172)
        Me.cmdSetDefStat.Name = "cmdSetDefStat"
        Me.cmdSetDefStat.Size = New System.Drawing.Size(101, 22)
        Me.cmdSetDefStat.TabIndex = 299
        Me.cmdSetDefStat.Text = "Set Default"
        Me.cmdSetDefStat.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.Navy
        Me.Label19.Location = New System.Drawing.Point(8, 4)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(69, 49)
        Me.Label19.TabIndex = 298
        Me.Label19.Text = "Common Status options:"
        '
        'chkLock
        '
        Me.chkLock.AutoSize = True
        Me.chkLock.ForeColor = System.Drawing.Color.Navy
        Me.chkLock.Location = New System.Drawing.Point(8, 112)
        Me.chkLock.Name = "chkLock"
        Me.chkLock.Size = New System.Drawing.Size(69, 17)
        Me.chkLock.TabIndex = 297
        Me.chkLock.Text = "LOCKED"
        Me.chkLock.UseVisualStyleBackColor = True
        '
        'chkInact
        '
        Me.chkInact.AutoSize = True
        Me.chkInact.ForeColor = System.Drawing.Color.Navy
        Me.chkInact.Location = New System.Drawing.Point(8, 72)
        Me.chkInact.Name = "chkInact"
        Me.chkInact.Size = New System.Drawing.Size(75, 17)
        Me.chkInact.TabIndex = 295
        Me.chkInact.Text = "INACTIVE"
        Me.chkInact.UseVisualStyleBackColor = True
        '
        'chkAct
        '
        Me.chkAct.AutoSize = True
        Me.chkAct.ForeColor = System.Drawing.Color.Navy
        Me.chkAct.Location = New System.Drawing.Point(8, 52)
        Me.chkAct.Name = "chkAct"
        Me.chkAct.Size = New System.Drawing.Size(64, 17)
        Me.chkAct.TabIndex = 294
        Me.chkAct.Text = "ACTIVE"
        Me.chkAct.UseVisualStyleBackColor = True
        '
        'cmdStatColor
        '
        Me.cmdStatColor.ForeColor = System.Drawing.Color.Navy
        Me.cmdStatColor.Location = New System.Drawing.Point(117, 172)
        Me.cmdStatColor.Name = "cmdStatColor"
        Me.cmdStatColor.Size = New System.Drawing.Size(101, 22)
        Me.cmdStatColor.TabIndex = 289
        Me.cmdStatColor.Text = "Pick Status Color"
        Me.cmdStatColor.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optExpSepRev)
        Me.Panel1.Controls.Add(Me.optExpCmbRev)
        Me.Panel1.Location = New System.Drawing.Point(235, 213)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(180, 48)
        Me.Panel1.TabIndex = 288
        '
        'optExpSepRev
        '
        Me.optExpSepRev.AutoSize = True
        Me.optExpSepRev.ForeColor = System.Drawing.Color.Navy
        Me.optExpSepRev.Location = New System.Drawing.Point(3, 8)
        Me.optExpSepRev.Name = "optExpSepRev"
        Me.optExpSepRev.Size = New System.Drawing.Size(157, 17)
        Me.optExpSepRev.TabIndex = 286
        Me.optExpSepRev.TabStop = True
        Me.optExpSepRev.Text = "Seperate Rev for all Exports"
        Me.optExpSepRev.UseVisualStyleBackColor = True
        '
        'optExpCmbRev
        '
        Me.optExpCmbRev.AutoSize = True
        Me.optExpCmbRev.ForeColor = System.Drawing.Color.Navy
        Me.optExpCmbRev.Location = New System.Drawing.Point(3, 24)
        Me.optExpCmbRev.Name = "optExpCmbRev"
        Me.optExpCmbRev.Size = New System.Drawing.Size(145, 17)
        Me.optExpCmbRev.TabIndex = 287
        Me.optExpCmbRev.TabStop = True
        Me.optExpCmbRev.Text = "Rev in P/N for all Exports"
        Me.optExpCmbRev.UseVisualStyleBackColor = True
        '
        'chkTreeStatColor
        '
        Me.chkTreeStatColor.AutoSize = True
        Me.chkTreeStatColor.ForeColor = System.Drawing.Color.Navy
    End Sub

End Class
