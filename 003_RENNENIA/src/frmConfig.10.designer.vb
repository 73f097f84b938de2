Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
        '
        'Label49
        '
        Label49.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label49.Location = New System.Drawing.Point(111, 48)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(73, 45)
        Me.Label49.TabIndex = 165
        Me.Label49.Text = "PREFIX sep   ( '-'   '.' )       ('N' for none)"
        '
        '_Label_28
        '
        Me._Label_28.BackColor = System.Drawing.SystemColors.Control
        Me._Label_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_28, CType(28, Short))
        Me._Label_28.Location = New System.Drawing.Point(287, 10)
        Me._Label_28.Name = "_Label_28"
        Me._Label_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_28.Size = New System.Drawing.Size(193, 17)
        Me._Label_28.TabIndex = 163
        Me._Label_28.Text = "OPTIONAL SEARCH  PREFIXES"
        '
        '_Label_4
        '
        Me._Label_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_4, CType(4, Short))
        Me._Label_4.Location = New System.Drawing.Point(287, 68)
        Me._Label_4.Name = "_Label_4"
        Me._Label_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_4.Size = New System.Drawing.Size(129, 13)
        Me._Label_4.TabIndex = 162
        Me._Label_4.Text = "Optional search prefix C"
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.SystemColors.Control
        Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label44.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label44.Location = New System.Drawing.Point(175, 132)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(28, 13)
        Me.Label44.TabIndex = 161
        Me.Label44.Text = "X X -"
        '
        'lblRev
        '
        Me.lblRev.BackColor = System.Drawing.SystemColors.Control
        Me.lblRev.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRev.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblRev.Location = New System.Drawing.Point(206, 132)
        Me.lblRev.Name = "lblRev"
        Me.lblRev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRev.Size = New System.Drawing.Size(75, 17)
        Me.lblRev.TabIndex = 158
        Me.lblRev.Text = "X"
        '
        '_Label_27
        '
        Me._Label_27.BackColor = System.Drawing.SystemColors.Control
        Me._Label_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_27, CType(27, Short))
        Me._Label_27.Location = New System.Drawing.Point(63, 8)
        Me._Label_27.Name = "_Label_27"
        Me._Label_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_27.Size = New System.Drawing.Size(161, 17)
        Me._Label_27.TabIndex = 156
        Me._Label_27.Text = "PART NUMBER PATTERN"
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.SystemColors.Control
        Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label43.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label43.Location = New System.Drawing.Point(119, 172)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(65, 17)
        Me.Label43.TabIndex = 155
        Me.Label43.Text = " ( '-'    '.' )"
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.SystemColors.Control
        Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label42.Location = New System.Drawing.Point(199, 48)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(72, 45)
        Me.Label42.TabIndex = 154
        Me.Label42.Text = "REV length    3 chars max 1 char min"
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.SystemColors.Control
        Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label41.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label41.Location = New System.Drawing.Point(119, 160)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(57, 17)
        Me.Label41.TabIndex = 153
        Me.Label41.Text = " REV sep"
        '
        '_Label_26
        '
        Me._Label_26.BackColor = System.Drawing.SystemColors.Control
        Me._Label_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_26, CType(26, Short))
        Me._Label_26.Location = New System.Drawing.Point(15, 48)
        Me._Label_26.Name = "_Label_26"
        Me._Label_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_26.Size = New System.Drawing.Size(89, 43)
        Me._Label_26.TabIndex = 152
        Me._Label_26.Text = "PREFIX length    6 chars max      1 chars min"
        '
        '_Label_3
        '
        Me._Label_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_3, CType(3, Short))
        Me._Label_3.Location = New System.Drawing.Point(287, 48)
        Me._Label_3.Name = "_Label_3"
        Me._Label_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_3.Size = New System.Drawing.Size(129, 13)
        Me._Label_3.TabIndex = 69
        Me._Label_3.Text = "Optional search prefix B"
        '
        '_Label_2
        '
        Me._Label_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_2, CType(2, Short))
        Me._Label_2.Location = New System.Drawing.Point(287, 28)
        Me._Label_2.Name = "_Label_2"
        Me._Label_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_2.Size = New System.Drawing.Size(129, 13)
        Me._Label_2.TabIndex = 68
        Me._Label_2.Text = "Optional search prefix A"
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.SystemColors.Control
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label40.Location = New System.Drawing.Point(159, 128)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(17, 21)
        Me.Label40.TabIndex = 160
        Me.Label40.Text = "..."
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.SystemColors.Control
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label39.Location = New System.Drawing.Point(111, 196)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(86, 17)
        Me.Label39.TabIndex = 159
        Me.Label39.Text = "32 CHARS MAX"
        '
        'cmdAuth
        '
        Me.cmdAuth.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdAuth.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAuth.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAuth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAuth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdAuth.Location = New System.Drawing.Point(138, 242)
        Me.cmdAuth.Name = "cmdAuth"
        Me.cmdAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAuth.Size = New System.Drawing.Size(105, 21)
        Me.cmdAuth.TabIndex = 306
        Me.cmdAuth.Text = "Update Auth Code >"
        Me.cmdAuth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAuth.UseVisualStyleBackColor = False
        '
        'cmdRegInfo
        '
        Me.cmdRegInfo.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdRegInfo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRegInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRegInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdRegInfo.Location = New System.Drawing.Point(15, 242)
        Me.cmdRegInfo.Name = "cmdRegInfo"
        Me.cmdRegInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRegInfo.Size = New System.Drawing.Size(117, 21)
        Me.cmdRegInfo.TabIndex = 305
        Me.cmdRegInfo.Text = "Reg Info > Clipboard"
        Me.cmdRegInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdRegInfo.UseVisualStyleBackColor = False
        '
        'cmdDelOld
        '
        Me.cmdDelOld.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdDelOld.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelOld.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelOld.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelOld.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdDelOld.Location = New System.Drawing.Point(338, 205)
        Me.cmdDelOld.Name = "cmdDelOld"
        Me.cmdDelOld.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelOld.Size = New System.Drawing.Size(137, 21)
        Me.cmdDelOld.TabIndex = 304
        Me.cmdDelOld.Text = "Delete History File"
        Me.cmdDelOld.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDelOld.UseVisualStyleBackColor = False
        '
        'cmdDelCur
        '
        Me.cmdDelCur.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdDelCur.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelCur.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelCur.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelCur.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdDelCur.Location = New System.Drawing.Point(106, 205)
        Me.cmdDelCur.Name = "cmdDelCur"
        Me.cmdDelCur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelCur.Size = New System.Drawing.Size(137, 21)
        Me.cmdDelCur.TabIndex = 303
        Me.cmdDelCur.Text = "Delete Current File"
        Me.cmdDelCur.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDelCur.UseVisualStyleBackColor = False
        '
        'cmdUpdtList
        '
        Me.cmdUpdtList.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdUpdtList.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUpdtList.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUpdtList.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUpdtList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUpdtList.Location = New System.Drawing.Point(250, 141)
        Me.cmdUpdtList.Name = "cmdUpdtList"
        Me.cmdUpdtList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUpdtList.Size = New System.Drawing.Size(81, 37)
        Me.cmdUpdtList.TabIndex = 302
        Me.cmdUpdtList.Text = "Revision History"
        Me.cmdUpdtList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdUpdtList.UseVisualStyleBackColor = False
        '
        'cmdOldVersion
        '
        Me.cmdOldVersion.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdOldVersion.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOldVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOldVersion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOldVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdOldVersion.Location = New System.Drawing.Point(250, 117)
        Me.cmdOldVersion.Name = "cmdOldVersion"
        Me.cmdOldVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOldVersion.Size = New System.Drawing.Size(81, 21)
        Me.cmdOldVersion.TabIndex = 301
        Me.cmdOldVersion.Text = "<<< Restore"
        Me.cmdOldVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOldVersion.UseVisualStyleBackColor = False
        '
        'cmdMove
        '
        Me.cmdMove.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdMove.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMove.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMove.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdMove.Location = New System.Drawing.Point(250, 93)
        Me.cmdMove.Name = "cmdMove"
        Me.cmdMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMove.Size = New System.Drawing.Size(81, 21)
        Me.cmdMove.TabIndex = 300
        Me.cmdMove.Text = "Retire >>>"
        Me.cmdMove.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdMove.UseVisualStyleBackColor = False
        '
        'cmdNewVer
        '
        Me.cmdNewVer.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdNewVer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNewVer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNewVer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewVer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdNewVer.Location = New System.Drawing.Point(18, 117)
        Me.cmdNewVer.Name = "cmdNewVer"
        Me.cmdNewVer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNewVer.Size = New System.Drawing.Size(81, 21)
        Me.cmdNewVer.TabIndex = 299
        Me.cmdNewVer.Text = "New >>>"
        Me.cmdNewVer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNewVer.UseVisualStyleBackColor = False
        '
        'txtReg
        '
        Me.txtReg.AcceptsReturn = True
        Me.txtReg.BackColor = System.Drawing.SystemColors.Window
        Me.txtReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReg.Location = New System.Drawing.Point(18, 193)
        Me.txtReg.MaxLength = 0
        Me.txtReg.Name = "txtReg"
        Me.txtReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReg.Size = New System.Drawing.Size(57, 20)
        Me.txtReg.TabIndex = 234
        Me.txtReg.Text = "txtReg"
        Me.txtReg.Visible = False
        '
        'txtAuth
        '
        Me.txtAuth.AcceptsReturn = True
        Me.txtAuth.BackColor = System.Drawing.SystemColors.Window
        Me.txtAuth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAuth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAuth.Location = New System.Drawing.Point(250, 242)
        Me.txtAuth.MaxLength = 0
        Me.txtAuth.Name = "txtAuth"
        Me.txtAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAuth.Size = New System.Drawing.Size(225, 20)
        Me.txtAuth.TabIndex = 233
        Me.txtAuth.Text = "txtAuth"
        '
        'lstOldVer
        '
        Me.lstOldVer.BackColor = System.Drawing.SystemColors.Window
        Me.lstOldVer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstOldVer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOldVer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstOldVer.ItemHeight = 14
        Me.lstOldVer.Location = New System.Drawing.Point(338, 41)
        Me.lstOldVer.Name = "lstOldVer"
        Me.lstOldVer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOldVer.Size = New System.Drawing.Size(137, 158)
        Me.lstOldVer.TabIndex = 149
        Me.lstOldVer.TabStop = False
        '
        'lstCurVer
        '
        Me.lstCurVer.BackColor = System.Drawing.SystemColors.Window
        Me.lstCurVer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCurVer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCurVer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstCurVer.ItemHeight = 14
        Me.lstCurVer.Location = New System.Drawing.Point(106, 41)
        Me.lstCurVer.Name = "lstCurVer"
        Me.lstCurVer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCurVer.Size = New System.Drawing.Size(137, 158)
        Me.lstCurVer.TabIndex = 148
        Me.lstCurVer.TabStop = False
        '
        '_Label_46
        '
        Me._Label_46.BackColor = System.Drawing.SystemColors.Control
        Me._Label_46.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_46.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_46, CType(46, Short))
        Me._Label_46.Location = New System.Drawing.Point(338, 25)
        Me._Label_46.Name = "_Label_46"
        Me._Label_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_46.Size = New System.Drawing.Size(49, 17)
        Me._Label_46.TabIndex = 151
        Me._Label_46.Text = "History"
        '
        '_Label_45
        '
        Me._Label_45.BackColor = System.Drawing.SystemColors.Control
        Me._Label_45.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_45.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_45.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_45, CType(45, Short))
        Me._Label_45.Location = New System.Drawing.Point(106, 25)
        Me._Label_45.Name = "_Label_45"
        Me._Label_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_45.Size = New System.Drawing.Size(49, 17)
        Me._Label_45.TabIndex = 150
        Me._Label_45.Text = "Current"
        '
        'cmdCompDelete
        '
        Me.cmdCompDelete.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdCompDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCompDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCompDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCompDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdCompDelete.Location = New System.Drawing.Point(24, 236)
        Me.cmdCompDelete.Name = "cmdCompDelete"
        Me.cmdCompDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCompDelete.Size = New System.Drawing.Size(145, 21)
        Me.cmdCompDelete.TabIndex = 295
        Me.cmdCompDelete.Text = "Remove"
        Me.cmdCompDelete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCompDelete.UseVisualStyleBackColor = False
        '
        'txtLocation
        '
        Me.txtLocation.AcceptsReturn = True
        Me.txtLocation.BackColor = System.Drawing.SystemColors.Window
        Me.txtLocation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLocation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtLocation.Location = New System.Drawing.Point(240, 92)
        Me.txtLocation.MaxLength = 0
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLocation.Size = New System.Drawing.Size(225, 20)
        Me.txtLocation.TabIndex = 99
        Me.txtLocation.Text = "txtLocation"
        '
        'lstCompfile
        '
        Me.lstCompfile.BackColor = System.Drawing.SystemColors.Window
        Me.lstCompfile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCompfile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCompfile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCompfile.ItemHeight = 14
        Me.lstCompfile.Location = New System.Drawing.Point(272, 236)
        Me.lstCompfile.Name = "lstCompfile"
        Me.lstCompfile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCompfile.Size = New System.Drawing.Size(81, 18)
        Me.lstCompfile.TabIndex = 106
        Me.lstCompfile.Visible = False
        '
        'lstComps
        '
        Me.lstComps.BackColor = System.Drawing.SystemColors.Window
        Me.lstComps.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstComps.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstComps.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstComps.ItemHeight = 14
        Me.lstComps.Location = New System.Drawing.Point(24, 60)
        Me.lstComps.Name = "lstComps"
        Me.lstComps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstComps.Size = New System.Drawing.Size(145, 172)
        Me.lstComps.TabIndex = 98
        '
        'chkVerify
        '
        Me.chkVerify.BackColor = System.Drawing.SystemColors.Control
        Me.chkVerify.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVerify.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVerify.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkVerify.Location = New System.Drawing.Point(184, 116)
        Me.chkVerify.Name = "chkVerify"
        Me.chkVerify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVerify.Size = New System.Drawing.Size(97, 17)
        Me.chkVerify.TabIndex = 100
        Me.chkVerify.Text = "Verified"
        Me.chkVerify.UseVisualStyleBackColor = False
        '
        'cmdCompApply
        '
        Me.cmdCompApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCompApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCompApply.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCompApply.ForeColor = System.Drawing.Color.Navy
        Me.cmdCompApply.Location = New System.Drawing.Point(397, 245)
        Me.cmdCompApply.Name = "cmdCompApply"
        Me.cmdCompApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCompApply.Size = New System.Drawing.Size(73, 21)
        Me.cmdCompApply.TabIndex = 101
        Me.cmdCompApply.Text = "Apply"
        Me.cmdCompApply.UseVisualStyleBackColor = False
        '
        'lblAuth
        '
        Me.lblAuth.BackColor = System.Drawing.SystemColors.Control
        Me.lblAuth.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAuth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblAuth.Location = New System.Drawing.Point(240, 56)
        Me.lblAuth.Name = "lblAuth"
        Me.lblAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAuth.Size = New System.Drawing.Size(225, 17)
        Me.lblAuth.TabIndex = 236
        Me.lblAuth.Text = "lblAuth"
        Me.lblAuth.Visible = False
        '
        '_Label_34
        '
        Me._Label_34.BackColor = System.Drawing.SystemColors.Control
        Me._Label_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_34, CType(34, Short))
        Me._Label_34.Location = New System.Drawing.Point(184, 56)
        Me._Label_34.Name = "_Label_34"
        Me._Label_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_34.Size = New System.Drawing.Size(49, 17)
        Me._Label_34.TabIndex = 235
        Me._Label_34.Text = "Auth Key:"
        Me._Label_34.Visible = False
        '
        '_Label_36
        '
        Me._Label_36.BackColor = System.Drawing.SystemColors.Control
        Me._Label_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_36.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_36, CType(36, Short))
        Me._Label_36.Location = New System.Drawing.Point(184, 96)
        Me._Label_36.Name = "_Label_36"
        Me._Label_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_36.Size = New System.Drawing.Size(49, 17)
        Me._Label_36.TabIndex = 105
        Me._Label_36.Text = "Location:"
        '
        'lblMac
        '
        Me.lblMac.BackColor = System.Drawing.SystemColors.Control
        Me.lblMac.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMac.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMac.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblMac.Location = New System.Drawing.Point(240, 76)
        Me.lblMac.Name = "lblMac"
        Me.lblMac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMac.Size = New System.Drawing.Size(225, 17)
        Me.lblMac.TabIndex = 104
        Me.lblMac.Text = "lblMac"
        '
        '_Label_35
        '
        Me._Label_35.BackColor = System.Drawing.SystemColors.Control
        Me._Label_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_35, CType(35, Short))
        Me._Label_35.Location = New System.Drawing.Point(184, 76)
        Me._Label_35.Name = "_Label_35"
        Me._Label_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_35.Size = New System.Drawing.Size(49, 17)
        Me._Label_35.TabIndex = 103
        Me._Label_35.Text = "MAC ID:"
        '
        '_Label_33
        '
        Me._Label_33.BackColor = System.Drawing.SystemColors.Control
        Me._Label_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_33.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_33, CType(33, Short))
        Me._Label_33.Location = New System.Drawing.Point(24, 44)
        Me._Label_33.Name = "_Label_33"
        Me._Label_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_33.Size = New System.Drawing.Size(81, 13)
        Me._Label_33.TabIndex = 102
        Me._Label_33.Text = "Workstations:"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.Command7)
        Me.Frame2.Controls.Add(Me.txtOrg)
        Me.Frame2.Controls.Add(Me.txtLoginImg)
        Me.Frame2.Controls.Add(Me.txtAdmin)
        Me.Frame2.Controls.Add(Me.Picture1)
        Me.Frame2.Controls.Add(Me.Label10)
        Me.Frame2.Controls.Add(Me._Label_31)
        Me.Frame2.Controls.Add(Me.Label15)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Frame2.Location = New System.Drawing.Point(11, 6)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(237, 265)
        Me.Frame2.TabIndex = 166
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Organization"
        '
        'Command7
        '
        Me.Command7.BackColor = System.Drawing.SystemColors.Control
        Me.Command7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command7.Location = New System.Drawing.Point(176, 108)
        Me.Command7.Name = "Command7"
        Me.Command7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command7.Size = New System.Drawing.Size(54, 21)
        Me.Command7.TabIndex = 71
        Me.Command7.Text = "Browse"
        Me.Command7.UseVisualStyleBackColor = False
        '
        'txtOrg
        '
        Me.txtOrg.AcceptsReturn = True
        Me.txtOrg.BackColor = System.Drawing.SystemColors.Window
        Me.txtOrg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOrg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtOrg.Location = New System.Drawing.Point(9, 37)
        Me.txtOrg.MaxLength = 0
        Me.txtOrg.Name = "txtOrg"
        Me.txtOrg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOrg.Size = New System.Drawing.Size(169, 20)
        Me.txtOrg.TabIndex = 74
        Me.txtOrg.Text = "txtOrg"
        '
        'txtLoginImg
        '
        Me.txtLoginImg.AcceptsReturn = True
        Me.txtLoginImg.BackColor = System.Drawing.SystemColors.Window
        Me.txtLoginImg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLoginImg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoginImg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtLoginImg.Location = New System.Drawing.Point(8, 108)
        Me.txtLoginImg.MaxLength = 0
        Me.txtLoginImg.Name = "txtLoginImg"
        Me.txtLoginImg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoginImg.Size = New System.Drawing.Size(169, 20)
        Me.txtLoginImg.TabIndex = 70
        Me.txtLoginImg.Text = "txtLoginImg"
        '
        'txtAdmin
        '
        Me.txtAdmin.AcceptsReturn = True
        Me.txtAdmin.BackColor = System.Drawing.SystemColors.Window
        Me.txtAdmin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdmin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdmin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtAdmin.Location = New System.Drawing.Point(9, 72)
        Me.txtAdmin.MaxLength = 0
        Me.txtAdmin.Name = "txtAdmin"
        Me.txtAdmin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdmin.Size = New System.Drawing.Size(169, 20)
        Me.txtAdmin.TabIndex = 75
        Me.txtAdmin.Text = "txtAdmin"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Window
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.Location = New System.Drawing.Point(8, 133)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(221, 119)
        Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Picture1.TabIndex = 167
        Me.Picture1.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 94)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(177, 14)
        Me.Label10.TabIndex = 282
        Me.Label10.Text = "Login Image (221 x 120 pixels Max)"
        '
        '_Label_31
        '
        Me._Label_31.BackColor = System.Drawing.SystemColors.Control
        Me._Label_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label_31.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label_31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label.SetIndex(Me._Label_31, CType(31, Short))
        Me._Label_31.Location = New System.Drawing.Point(7, 58)
        Me._Label_31.Name = "_Label_31"
        Me._Label_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label_31.Size = New System.Drawing.Size(117, 20)
        Me._Label_31.TabIndex = 80
        Me._Label_31.Text = "Administrator's Name:"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(6, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(117, 20)
        Me.Label15.TabIndex = 283
        Me.Label15.Text = "Organization Name:"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.txtEngGuide2)
        Me.Frame3.Controls.Add(Me.Picture2)
        Me.Frame3.Controls.Add(Me.Button2)
        Me.Frame3.Controls.Add(Me.txtEngGuide)
        Me.Frame3.Controls.Add(Me.txtPDMImg2)
        Me.Frame3.Controls.Add(Me.Picture3)
        Me.Frame3.Controls.Add(Me.Command8)
        Me.Frame3.Controls.Add(Me.Picture3Path)
        Me.Frame3.Controls.Add(Me.txtRef2)
        Me.Frame3.Controls.Add(Me.txtRef1)
        Me.Frame3.Controls.Add(Me.txtPDMImg)
        Me.Frame3.Controls.Add(Me.Picture2Path)
        Me.Frame3.Controls.Add(Me.Label14)
        Me.Frame3.Controls.Add(Me.Label13)
        Me.Frame3.Controls.Add(Me.Label11)
        Me.Frame3.Controls.Add(Me.Label8)
        Me.Frame3.Controls.Add(Me.Label9)
        Me.Frame3.Controls.Add(Me.Label12)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Frame3.Location = New System.Drawing.Point(248, 6)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(238, 243)
        Me.Frame3.TabIndex = 168
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Programmable Reference Folder Buttons"
        '
        'txtEngGuide2
        '
        Me.txtEngGuide2.AcceptsReturn = True
        Me.txtEngGuide2.BackColor = System.Drawing.SystemColors.Window
        Me.txtEngGuide2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEngGuide2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEngGuide2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtEngGuide2.Location = New System.Drawing.Point(8, 214)
        Me.txtEngGuide2.MaxLength = 0
        Me.txtEngGuide2.Name = "txtEngGuide2"
        Me.txtEngGuide2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEngGuide2.Size = New System.Drawing.Size(169, 20)
        Me.txtEngGuide2.TabIndex = 171
        Me.txtEngGuide2.Text = "txtEngGuide2"
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.SystemColors.Window
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture2.Image = CType(resources.GetObject("Picture2.Image"), System.Drawing.Image)
        Me.Picture2.Location = New System.Drawing.Point(139, 28)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2.Size = New System.Drawing.Size(89, 35)
        Me.Picture2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Picture2.TabIndex = 169
        Me.Picture2.TabStop = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button2.Location = New System.Drawing.Point(176, 214)
        Me.Button2.Name = "Button2"
        Me.Button2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button2.Size = New System.Drawing.Size(54, 21)
        Me.Button2.TabIndex = 172
        Me.Button2.Text = "Browse"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'txtEngGuide
        '
        Me.txtEngGuide.AcceptsReturn = True
        Me.txtEngGuide.BackColor = System.Drawing.SystemColors.Window
        Me.txtEngGuide.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEngGuide.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEngGuide.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtEngGuide.Location = New System.Drawing.Point(8, 101)
        Me.txtEngGuide.MaxLength = 0
        Me.txtEngGuide.Name = "txtEngGuide"
        Me.txtEngGuide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEngGuide.Size = New System.Drawing.Size(169, 20)
        Me.txtEngGuide.TabIndex = 76
        Me.txtEngGuide.Text = "txtEngGuide"
        '
        'txtPDMImg2
        '
        Me.txtPDMImg2.AcceptsReturn = True
        Me.txtPDMImg2.BackColor = System.Drawing.SystemColors.Window
        Me.txtPDMImg2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPDMImg2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPDMImg2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtPDMImg2.Location = New System.Drawing.Point(8, 181)
        Me.txtPDMImg2.MaxLength = 0
        Me.txtPDMImg2.Name = "txtPDMImg2"
        Me.txtPDMImg2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPDMImg2.Size = New System.Drawing.Size(169, 20)
        Me.txtPDMImg2.TabIndex = 178
        Me.txtPDMImg2.Text = "txtPDMImg2"
        '
        'Picture3
        '
        Me.Picture3.BackColor = System.Drawing.SystemColors.Window
        Me.Picture3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture3.Image = CType(resources.GetObject("Picture3.Image"), System.Drawing.Image)
        Me.Picture3.Location = New System.Drawing.Point(139, 141)
        Me.Picture3.Name = "Picture3"
        Me.Picture3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture3.Size = New System.Drawing.Size(89, 35)
        Me.Picture3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Picture3.TabIndex = 180
        Me.Picture3.TabStop = False
        '
        'Command8
        '
        Me.Command8.BackColor = System.Drawing.SystemColors.Control
        Me.Command8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command8.Location = New System.Drawing.Point(176, 101)
        Me.Command8.Name = "Command8"
        Me.Command8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command8.Size = New System.Drawing.Size(54, 21)
        Me.Command8.TabIndex = 77
        Me.Command8.Text = "Browse"
        Me.Command8.UseVisualStyleBackColor = False
        '
        'Picture3Path
        '
        Me.Picture3Path.BackColor = System.Drawing.SystemColors.Control
        Me.Picture3Path.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture3Path.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture3Path.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture3Path.Location = New System.Drawing.Point(176, 180)
        Me.Picture3Path.Name = "Picture3Path"
        Me.Picture3Path.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture3Path.Size = New System.Drawing.Size(54, 21)
        Me.Picture3Path.TabIndex = 179
        Me.Picture3Path.Text = "Browse"
        Me.Picture3Path.UseVisualStyleBackColor = False
        '
        'txtRef2
        '
        Me.txtRef2.Location = New System.Drawing.Point(8, 148)
        Me.txtRef2.Name = "txtRef2"
        Me.txtRef2.Size = New System.Drawing.Size(127, 20)
        Me.txtRef2.TabIndex = 176
        '
        'txtRef1
        '
        Me.txtRef1.Location = New System.Drawing.Point(8, 35)
        Me.txtRef1.Name = "txtRef1"
        Me.txtRef1.Size = New System.Drawing.Size(127, 20)
        Me.txtRef1.TabIndex = 177
        '
        'txtPDMImg
        '
        Me.txtPDMImg.AcceptsReturn = True
        Me.txtPDMImg.BackColor = System.Drawing.SystemColors.Window
        Me.txtPDMImg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPDMImg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPDMImg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtPDMImg.Location = New System.Drawing.Point(8, 68)
        Me.txtPDMImg.MaxLength = 0
        Me.txtPDMImg.Name = "txtPDMImg"
        Me.txtPDMImg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPDMImg.Size = New System.Drawing.Size(169, 20)
        Me.txtPDMImg.TabIndex = 72
        Me.txtPDMImg.Text = "txtPDMImg"
        '
        'Picture2Path
        '
        Me.Picture2Path.BackColor = System.Drawing.SystemColors.Control
        Me.Picture2Path.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2Path.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture2Path.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture2Path.Location = New System.Drawing.Point(176, 68)
        Me.Picture2Path.Name = "Picture2Path"
        Me.Picture2Path.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture2Path.Size = New System.Drawing.Size(54, 21)
        Me.Picture2Path.TabIndex = 73
        Me.Picture2Path.Text = "Browse"
        Me.Picture2Path.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 201)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 14)
        Me.Label14.TabIndex = 183
        Me.Label14.Text = "Folder"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 167)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(105, 14)
        Me.Label13.TabIndex = 182
        Me.Label13.Text = "Image (89 x 35 Max)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 135)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 14)
        Me.Label11.TabIndex = 181
        Me.Label11.Text = "Button #2 Title"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 54)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 14)
        Me.Label8.TabIndex = 184
        Me.Label8.Text = "Image (89 x 35 Max)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 14)
        Me.Label9.TabIndex = 185
        Me.Label9.Text = "Folder"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 14)
        Me.Label12.TabIndex = 186
        Me.Label12.Text = "Button #1 Title"
        '
        'cmdOrgApply
        '
        Me.cmdOrgApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOrgApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOrgApply.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOrgApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOrgApply.Location = New System.Drawing.Point(397, 255)
        Me.cmdOrgApply.Name = "cmdOrgApply"
        Me.cmdOrgApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOrgApply.Size = New System.Drawing.Size(73, 21)
        Me.cmdOrgApply.TabIndex = 78
        Me.cmdOrgApply.Text = "Apply"
        Me.cmdOrgApply.UseVisualStyleBackColor = False
        '
        'cmdPN2Apply
        '
        Me.cmdPN2Apply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPN2Apply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPN2Apply.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPN2Apply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPN2Apply.Location = New System.Drawing.Point(397, 245)
        Me.cmdPN2Apply.Name = "cmdPN2Apply"
        Me.cmdPN2Apply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPN2Apply.Size = New System.Drawing.Size(73, 21)
        Me.cmdPN2Apply.TabIndex = 275
        Me.cmdPN2Apply.Text = "Apply"
        Me.cmdPN2Apply.UseVisualStyleBackColor = False
        '
        'txtCustom11
        '
        Me.txtCustom11.AcceptsReturn = True
        Me.txtCustom11.BackColor = System.Drawing.SystemColors.Window
        Me.txtCustom11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCustom11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustom11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCustom11.Location = New System.Drawing.Point(343, 206)
        Me.txtCustom11.MaxLength = 0
        Me.txtCustom11.Name = "txtCustom11"
        Me.txtCustom11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCustom11.Size = New System.Drawing.Size(129, 20)
        Me.txtCustom11.TabIndex = 274
        Me.txtCustom11.Text = "Text12"
        '
        'txtCustom7
        '
        Me.txtCustom7.AcceptsReturn = True
        Me.txtCustom7.BackColor = System.Drawing.SystemColors.Window
        Me.txtCustom7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCustom7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustom7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCustom7.Location = New System.Drawing.Point(183, 206)
        Me.txtCustom7.MaxLength = 0
        Me.txtCustom7.Name = "txtCustom7"
        Me.txtCustom7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCustom7.Size = New System.Drawing.Size(129, 20)
        Me.txtCustom7.TabIndex = 270
        Me.txtCustom7.Text = "Text8"
        '
        'txtCustom3
        '
        Me.txtCustom3.AcceptsReturn = True
        Me.txtCustom3.BackColor = System.Drawing.SystemColors.Window
        Me.txtCustom3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCustom3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustom3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCustom3.Location = New System.Drawing.Point(23, 206)
        Me.txtCustom3.MaxLength = 0
        Me.txtCustom3.Name = "txtCustom3"
        Me.txtCustom3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCustom3.Size = New System.Drawing.Size(129, 20)
    End Sub
End Class
