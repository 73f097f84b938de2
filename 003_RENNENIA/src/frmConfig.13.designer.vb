Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart7()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
		'
		'chkTreeStatColor
		'
		Me.chkTreeStatColor.Location = New System.Drawing.Point(12, 196)
		Me.chkTreeStatColor.Name = "chkTreeStatColor"
		Me.chkTreeStatColor.Size = New System.Drawing.Size(198, 17)
		Me.chkTreeStatColor.TabIndex = 290
		Me.chkTreeStatColor.Text = "Show Status colors in Product Trees"
		Me.chkTreeStatColor.UseVisualStyleBackColor = True
		'
		'chkObs
		'
		Me.chkObs.AutoSize = True
		Me.chkObs.ForeColor = System.Drawing.Color.Navy
		Me.chkObs.Location = New System.Drawing.Point(8, 92)
		Me.chkObs.Name = "chkObs"
		Me.chkObs.Size = New System.Drawing.Size(83, 17)
		Me.chkObs.TabIndex = 296
		Me.chkObs.Text = "OBSOLETE"
		Me.chkObs.UseVisualStyleBackColor = True
		'
		'TabPage5
		'
		Me.TabPage5.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.TabPage5.Controls.Add(Me.cmdPN2Apply)
		Me.TabPage5.Controls.Add(Me.txtCustom5)
		Me.TabPage5.Controls.Add(Me.txtCustom11)
		Me.TabPage5.Controls.Add(Me._Label_55)
		Me.TabPage5.Controls.Add(Me.txtCustom7)
		Me.TabPage5.Controls.Add(Me._Label_56)
		Me.TabPage5.Controls.Add(Me.txtCustom3)
		Me.TabPage5.Controls.Add(Me._Label_57)
		Me.TabPage5.Controls.Add(Me.txtCustom10)
		Me.TabPage5.Controls.Add(Me._Label_58)
		Me.TabPage5.Controls.Add(Me.txtCustom6)
		Me.TabPage5.Controls.Add(Me._Label_59)
		Me.TabPage5.Controls.Add(Me.txtCustom2)
		Me.TabPage5.Controls.Add(Me._Label_60)
		Me.TabPage5.Controls.Add(Me.txtCustom9)
		Me.TabPage5.Controls.Add(Me._Label_61)
		Me.TabPage5.Controls.Add(Me._Label_63)
		Me.TabPage5.Controls.Add(Me.txtCustom1)
		Me.TabPage5.Controls.Add(Me._Label_62)
		Me.TabPage5.Controls.Add(Me.txtCustom8)
		Me.TabPage5.Controls.Add(Me._Label_64)
		Me.TabPage5.Controls.Add(Me.txtCustom4)
		Me.TabPage5.Controls.Add(Me._Label_65)
		Me.TabPage5.Controls.Add(Me.txtCustom0)
		Me.TabPage5.Controls.Add(Me._Label_66)
		Me.TabPage5.Controls.Add(Me._Label_67)
		Me.TabPage5.Location = New System.Drawing.Point(4, 61)
		Me.TabPage5.Name = "TabPage5"
		Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage5.Size = New System.Drawing.Size(496, 282)
		Me.TabPage5.TabIndex = 4
		Me.TabPage5.Text = "P/N Attribs 2"
		'
		'TabPage6
		'
		Me.TabPage6.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.TabPage6.Controls.Add(Me.Frame2)
		Me.TabPage6.Controls.Add(Me.Frame3)
		Me.TabPage6.Controls.Add(Me.cmdOrgApply)
		Me.TabPage6.Location = New System.Drawing.Point(4, 61)
		Me.TabPage6.Name = "TabPage6"
		Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage6.Size = New System.Drawing.Size(496, 282)
		Me.TabPage6.TabIndex = 5
		Me.TabPage6.Text = "Organization"
		'
		'TabPage7
		'
		Me.TabPage7.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.TabPage7.Controls.Add(Me.cmdRefreshWkstns)
		Me.TabPage7.Controls.Add(Me.cmdCompDelete)
		Me.TabPage7.Controls.Add(Me.txtLocation)
		Me.TabPage7.Controls.Add(Me._Label_33)
		Me.TabPage7.Controls.Add(Me.lstCompfile)
		Me.TabPage7.Controls.Add(Me._Label_35)
		Me.TabPage7.Controls.Add(Me.lstComps)
		Me.TabPage7.Controls.Add(Me.lblMac)
		Me.TabPage7.Controls.Add(Me.chkVerify)
		Me.TabPage7.Controls.Add(Me._Label_36)
		Me.TabPage7.Controls.Add(Me.cmdCompApply)
		Me.TabPage7.Controls.Add(Me._Label_34)
		Me.TabPage7.Controls.Add(Me.lblAuth)
		Me.TabPage7.Location = New System.Drawing.Point(4, 61)
		Me.TabPage7.Name = "TabPage7"
		Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage7.Size = New System.Drawing.Size(496, 282)
		Me.TabPage7.TabIndex = 6
		Me.TabPage7.Text = " Workstations"
		'
		'cmdRefreshWkstns
		'
		Me.cmdRefreshWkstns.ForeColor = System.Drawing.Color.Navy
		Me.cmdRefreshWkstns.Location = New System.Drawing.Point(24, 15)
		Me.cmdRefreshWkstns.Name = "cmdRefreshWkstns"
		Me.cmdRefreshWkstns.Size = New System.Drawing.Size(145, 23)
		Me.cmdRefreshWkstns.TabIndex = 296
		Me.cmdRefreshWkstns.Text = "Refresh Workstation List"
		Me.cmdRefreshWkstns.UseVisualStyleBackColor = False
		'
		'TabPage8
		'
		Me.TabPage8.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.TabPage8.Controls.Add(Me.chkECRs)
		Me.TabPage8.Controls.Add(Me.cmdUserDel)
		Me.TabPage8.Controls.Add(Me.lblPassword2)
		Me.TabPage8.Controls.Add(Me.cmdUserCopy)
		Me.TabPage8.Controls.Add(Me._Label_47)
		Me.TabPage8.Controls.Add(Me.cmdUserAdd)
		Me.TabPage8.Controls.Add(Me._Label_48)
		Me.TabPage8.Controls.Add(Me._Check1_0)
		Me.TabPage8.Controls.Add(Me._Label_49)
		Me.TabPage8.Controls.Add(Me.txtUserEmail)
		Me.TabPage8.Controls.Add(Me._Label_50)
		Me.TabPage8.Controls.Add(Me._Check1_16)
		Me.TabPage8.Controls.Add(Me._Label_51)
		Me.TabPage8.Controls.Add(Me.lstUser)
		Me.TabPage8.Controls.Add(Me.lblEditCount)
		Me.TabPage8.Controls.Add(Me.txtLoc)
		Me.TabPage8.Controls.Add(Me.lblLicenses)
		Me.TabPage8.Controls.Add(Me.txtFullName)
		Me.TabPage8.Controls.Add(Me.txtPassword2)
		Me.TabPage8.Controls.Add(Me._Label_52)
		Me.TabPage8.Controls.Add(Me.txtPassword)
		Me.TabPage8.Controls.Add(Me._Check1_1)
		Me.TabPage8.Controls.Add(Me.txtUsername)
		Me.TabPage8.Controls.Add(Me._Check1_2)
		Me.TabPage8.Controls.Add(Me.cmdUserApply)
		Me.TabPage8.Controls.Add(Me._Check1_3)
		Me.TabPage8.Controls.Add(Me._Check1_15)
		Me.TabPage8.Controls.Add(Me._Check1_4)
		Me.TabPage8.Controls.Add(Me._Check1_14)
		Me.TabPage8.Controls.Add(Me._Check1_5)
		Me.TabPage8.Controls.Add(Me._Check1_13)
		Me.TabPage8.Controls.Add(Me._Check1_6)
		Me.TabPage8.Controls.Add(Me._Check1_12)
		Me.TabPage8.Controls.Add(Me._Check1_7)
		Me.TabPage8.Controls.Add(Me._Check1_11)
		Me.TabPage8.Controls.Add(Me._Check1_8)
		Me.TabPage8.Controls.Add(Me._Check1_10)
		Me.TabPage8.Controls.Add(Me._Check1_9)
		Me.TabPage8.Controls.Add(Me.lblUsername)
		Me.TabPage8.Location = New System.Drawing.Point(4, 61)
		Me.TabPage8.Name = "TabPage8"
		Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage8.Size = New System.Drawing.Size(496, 282)
		Me.TabPage8.TabIndex = 7
		Me.TabPage8.Text = "Users"
		'
		'chkECRs
		'
		Me.chkECRs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.chkECRs.Location = New System.Drawing.Point(156, 113)
		Me.chkECRs.Name = "chkECRs"
		Me.chkECRs.Size = New System.Drawing.Size(161, 17)
		Me.chkECRs.TabIndex = 299
		Me.chkECRs.Text = "Write ECRs"
		Me.chkECRs.UseVisualStyleBackColor = True
		'
		'TabPage9
		'
		Me.TabPage9.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.TabPage9.Controls.Add(Me.cmdAuth)
		Me.TabPage9.Controls.Add(Me.cmdOldVersion)
		Me.TabPage9.Controls.Add(Me.cmdRegInfo)
		Me.TabPage9.Controls.Add(Me.cmdDelOld)
		Me.TabPage9.Controls.Add(Me.cmdDelCur)
		Me.TabPage9.Controls.Add(Me.lstCurVer)
		Me.TabPage9.Controls.Add(Me.cmdUpdtList)
		Me.TabPage9.Controls.Add(Me.lstOldVer)
		Me.TabPage9.Controls.Add(Me.txtAuth)
		Me.TabPage9.Controls.Add(Me.cmdMove)
		Me.TabPage9.Controls.Add(Me.txtReg)
		Me.TabPage9.Controls.Add(Me.cmdNewVer)
		Me.TabPage9.Controls.Add(Me._Label_45)
		Me.TabPage9.Controls.Add(Me._Label_46)
		Me.TabPage9.Location = New System.Drawing.Point(4, 61)
		Me.TabPage9.Name = "TabPage9"
		Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage9.Size = New System.Drawing.Size(496, 282)
		Me.TabPage9.TabIndex = 8
		Me.TabPage9.Text = "Versions"
		'
		'TabPage10
		'
		Me.TabPage10.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.TabPage10.Controls.Add(Me.chkImpDateReq)
		Me.TabPage10.Controls.Add(Me.chkShowLatest)
		Me.TabPage10.Controls.Add(Me.chkAutoNbr)
		Me.TabPage10.Controls.Add(Me.chkECO2)
		Me.TabPage10.Controls.Add(Me.chkECO7)
		Me.TabPage10.Controls.Add(Me.chkECO3)
		Me.TabPage10.Controls.Add(Me.chkECO5)
		Me.TabPage10.Controls.Add(Me.chkECO14)
		Me.TabPage10.Controls.Add(Me.chkECO13)
		Me.TabPage10.Controls.Add(Me.chkECO4)
		Me.TabPage10.Controls.Add(Me.chkECO15)
		Me.TabPage10.Controls.Add(Me.chkECO12)
		Me.TabPage10.Controls.Add(Me.chkECO6)
		Me.TabPage10.Controls.Add(Me._Label_44)
		Me.TabPage10.Controls.Add(Me.chkECO16)
		Me.TabPage10.Controls.Add(Me.chkECO20)
		Me.TabPage10.Controls.Add(Me.chkECO11)
		Me.TabPage10.Controls.Add(Me.chkECO1)
		Me.TabPage10.Controls.Add(Me._Label_43)
		Me.TabPage10.Controls.Add(Me.chkECO8)
		Me.TabPage10.Controls.Add(Me.chkECO17)
		Me.TabPage10.Controls.Add(Me.chkECO19)
		Me.TabPage10.Controls.Add(Me.chkECO10)
		Me.TabPage10.Controls.Add(Me._Label_41)
		Me.TabPage10.Controls.Add(Me._Label_40)
		Me.TabPage10.Controls.Add(Me.chkECO9)
		Me.TabPage10.Controls.Add(Me.chkECO18)
		Me.TabPage10.Controls.Add(Me.txtECOrefname)
		Me.TabPage10.Controls.Add(Me.txtECOname)
		Me.TabPage10.Controls.Add(Me.Label17)
		Me.TabPage10.Controls.Add(Me.Label16)
		Me.TabPage10.Controls.Add(Me.cmdECOSample)
		Me.TabPage10.Controls.Add(Me._Label_39)
		Me.TabPage10.Controls.Add(Me.cmdECOApply)
		Me.TabPage10.Controls.Add(Me._Label_42)
		Me.TabPage10.Controls.Add(Me.txtECO1)
		Me.TabPage10.Controls.Add(Me.chkSecAuth)
		Me.TabPage10.Controls.Add(Me._Label_38)
		Me.TabPage10.Controls.Add(Me.txtECO2)
		Me.TabPage10.Controls.Add(Me.Label52)
		Me.TabPage10.Controls.Add(Me.txtECO3)
		Me.TabPage10.Controls.Add(Me.txtECO4)
		Me.TabPage10.Controls.Add(Me.ShapeContainer2)
		Me.TabPage10.Controls.Add(Me._Label_37)
		Me.TabPage10.Controls.Add(Me.txtECO5)
		Me.TabPage10.Location = New System.Drawing.Point(4, 61)
		Me.TabPage10.Name = "TabPage10"
		Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage10.Size = New System.Drawing.Size(496, 282)
		Me.TabPage10.TabIndex = 9
		Me.TabPage10.Text = "ECOs"
		'
		'chkImpDateReq
		'
		Me.chkImpDateReq.ForeColor = System.Drawing.Color.Navy
		Me.chkImpDateReq.Location = New System.Drawing.Point(24, 261)
		Me.chkImpDateReq.Name = "chkImpDateReq"
		Me.chkImpDateReq.Size = New System.Drawing.Size(215, 18)
		Me.chkImpDateReq.TabIndex = 325
		Me.chkImpDateReq.Text = "Require 'Implement date' entry"
		Me.chkImpDateReq.UseVisualStyleBackColor = True
		'
		'chkShowLatest
		'
		Me.chkShowLatest.BackColor = System.Drawing.SystemColors.Control
		Me.chkShowLatest.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowLatest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowLatest.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.chkShowLatest.Location = New System.Drawing.Point(24, 246)
		Me.chkShowLatest.Name = "chkShowLatest"
		Me.chkShowLatest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowLatest.Size = New System.Drawing.Size(358, 18)
		Me.chkShowLatest.TabIndex = 324
		Me.chkShowLatest.TabStop = False
		Me.chkShowLatest.Text = "Always open showing latest ECO"
		Me.chkShowLatest.UseVisualStyleBackColor = False
		'
		'txtECOrefname
		'
		Me.txtECOrefname.ForeColor = System.Drawing.Color.Navy
		Me.txtECOrefname.Location = New System.Drawing.Point(382, 196)
		Me.txtECOrefname.Name = "txtECOrefname"
		Me.txtECOrefname.Size = New System.Drawing.Size(98, 20)
		Me.txtECOrefname.TabIndex = 323
		'
		'txtECOname
		'
		Me.txtECOname.ForeColor = System.Drawing.Color.Navy
		Me.txtECOname.Location = New System.Drawing.Point(382, 175)
		Me.txtECOname.Name = "txtECOname"
		Me.txtECOname.Size = New System.Drawing.Size(98, 20)
		Me.txtECOname.TabIndex = 322
		'
		'Label17
		'
		Me.Label17.AutoSize = True
		Me.Label17.ForeColor = System.Drawing.Color.Navy
		Me.Label17.Location = New System.Drawing.Point(169, 199)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(214, 14)
		Me.Label17.TabIndex = 321
		Me.Label17.Text = "Org-specific Eng Change Reference name:"
		'
		'Label16
		'
		Me.Label16.AutoSize = True
		Me.Label16.ForeColor = System.Drawing.Color.Navy
		Me.Label16.Location = New System.Drawing.Point(223, 178)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(160, 14)
		Me.Label16.TabIndex = 320
		Me.Label16.Text = "Org-specific Eng Change name:"
		'
		'ShapeContainer2
		'
		Me.ShapeContainer2.Location = New System.Drawing.Point(3, 3)
		Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
		Me.ShapeContainer2.Name = "ShapeContainer2"
		Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Shape1, Me.Shape4})
		Me.ShapeContainer2.Size = New System.Drawing.Size(490, 276)
		Me.ShapeContainer2.TabIndex = 318
		Me.ShapeContainer2.TabStop = False
		'
		'TabPage15
		'
		Me.TabPage15.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.TabPage15.Controls.Add(Me.Label22)
		Me.TabPage15.Controls.Add(Me.Label20)
		Me.TabPage15.Controls.Add(Me.ChkShowActiveECO)
		Me.TabPage15.Controls.Add(Me.ChkShowObsoleteECO)
		Me.TabPage15.Controls.Add(Me.ChkShowInactiveECO)
		Me.TabPage15.Controls.Add(Me.ChkShowTrivialECO)
		Me.TabPage15.Controls.Add(Me.lstEOF)
		Me.TabPage15.Controls.Add(Me.lstPriority)
		Me.TabPage15.Controls.Add(Me.EOFadd)
		Me.TabPage15.Controls.Add(Me.PriorityAdd)
		Me.TabPage15.Controls.Add(Me.EOFdelete)
		Me.TabPage15.Controls.Add(Me.PriorityDelete)
		Me.TabPage15.Controls.Add(Me.EOFdown)
		Me.TabPage15.Controls.Add(Me.PriorityDown)
		Me.TabPage15.Controls.Add(Me.EOFup)
		Me.TabPage15.Controls.Add(Me.PriorityUp)
		Me.TabPage15.Controls.Add(Me.cmdECOApply1)
		Me.TabPage15.Controls.Add(Me.txtEOF)
		Me.TabPage15.Controls.Add(Me.txtPriority)
		Me.TabPage15.Controls.Add(Me.Label3)
		Me.TabPage15.Controls.Add(Me.Label4)
		Me.TabPage15.Controls.Add(Me.Label6)
		Me.TabPage15.Controls.Add(Me.Label7)
		Me.TabPage15.Location = New System.Drawing.Point(4, 61)
		Me.TabPage15.Name = "TabPage15"
		Me.TabPage15.Size = New System.Drawing.Size(496, 282)
		Me.TabPage15.TabIndex = 14
		Me.TabPage15.Text = "ECO Attribs"
		'
		'Label22
		'
		Me.Label22.ForeColor = System.Drawing.Color.Navy
		Me.Label22.Location = New System.Drawing.Point(325, 127)
		Me.Label22.Name = "Label22"
		Me.Label22.Size = New System.Drawing.Size(145, 63)
		Me.Label22.TabIndex = 317
		Me.Label22.Text = "(If P/N status change ECO option is enabled, make sure that corresponding status " & _
		"exists in 'P/N Attribs 1' status list.)"
		'
		'Label20
		'
		Me.Label20.AutoSize = True
		Me.Label20.ForeColor = System.Drawing.Color.Navy
		Me.Label20.Location = New System.Drawing.Point(304, 21)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(100, 14)
		Me.Label20.TabIndex = 316
		Me.Label20.Text = "Allow ECO options:"
		'
		'ChkShowActiveECO
		'
		Me.ChkShowActiveECO.AutoSize = True
		Me.ChkShowActiveECO.ForeColor = System.Drawing.Color.Navy
		Me.ChkShowActiveECO.Location = New System.Drawing.Point(307, 64)
		Me.ChkShowActiveECO.Name = "ChkShowActiveECO"
		Me.ChkShowActiveECO.Size = New System.Drawing.Size(166, 17)
		Me.ChkShowActiveECO.TabIndex = 315
		Me.ChkShowActiveECO.Text = "P/N status change > ACTIVE"
		Me.ChkShowActiveECO.UseVisualStyleBackColor = True
		'
		'ChkShowObsoleteECO
		'
		Me.ChkShowObsoleteECO.AutoSize = True
		Me.ChkShowObsoleteECO.ForeColor = System.Drawing.Color.Navy
		Me.ChkShowObsoleteECO.Location = New System.Drawing.Point(307, 102)
		Me.ChkShowObsoleteECO.Name = "ChkShowObsoleteECO"
		Me.ChkShowObsoleteECO.Size = New System.Drawing.Size(185, 17)
		Me.ChkShowObsoleteECO.TabIndex = 314
		Me.ChkShowObsoleteECO.Text = "P/N status change > OBSOLETE"
		Me.ChkShowObsoleteECO.UseVisualStyleBackColor = True
		'
		'ChkShowInactiveECO
		'
		Me.ChkShowInactiveECO.AutoSize = True
		Me.ChkShowInactiveECO.ForeColor = System.Drawing.Color.Navy
		Me.ChkShowInactiveECO.Location = New System.Drawing.Point(307, 83)
		Me.ChkShowInactiveECO.Name = "ChkShowInactiveECO"
		Me.ChkShowInactiveECO.Size = New System.Drawing.Size(177, 17)
		Me.ChkShowInactiveECO.TabIndex = 313
		Me.ChkShowInactiveECO.Text = "P/N status change > INACTIVE"
		Me.ChkShowInactiveECO.UseVisualStyleBackColor = True
		'
		'ChkShowTrivialECO
		'
		Me.ChkShowTrivialECO.AutoSize = True
		Me.ChkShowTrivialECO.ForeColor = System.Drawing.Color.Navy
		Me.ChkShowTrivialECO.Location = New System.Drawing.Point(307, 45)
		Me.ChkShowTrivialECO.Name = "ChkShowTrivialECO"
		Me.ChkShowTrivialECO.Size = New System.Drawing.Size(179, 17)
		Me.ChkShowTrivialECO.TabIndex = 312
		Me.ChkShowTrivialECO.Text = "TRIVIAL documentation change"
		Me.ChkShowTrivialECO.UseVisualStyleBackColor = True
		'
		'lstEOF
		'
		Me.lstEOF.BackColor = System.Drawing.SystemColors.Window
		Me.lstEOF.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstEOF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstEOF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lstEOF.ItemHeight = 14
		Me.lstEOF.Location = New System.Drawing.Point(157, 37)
		Me.lstEOF.Name = "lstEOF"
		Me.lstEOF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstEOF.Size = New System.Drawing.Size(105, 130)
		Me.lstEOF.TabIndex = 291
		Me.lstEOF.TabStop = False
		'
		'lstPriority
		'
		Me.lstPriority.BackColor = System.Drawing.SystemColors.Window
		Me.lstPriority.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstPriority.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstPriority.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lstPriority.ItemHeight = 14
		Me.lstPriority.Location = New System.Drawing.Point(14, 37)
		Me.lstPriority.Name = "lstPriority"
		Me.lstPriority.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstPriority.Size = New System.Drawing.Size(105, 130)
		Me.lstPriority.TabIndex = 293
		Me.lstPriority.TabStop = False
		'
		'cmdECOApply1
		'
		Me.cmdECOApply1.BackColor = System.Drawing.SystemColors.Control
		Me.cmdECOApply1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdECOApply1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdECOApply1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdECOApply1.Location = New System.Drawing.Point(397, 245)
		Me.cmdECOApply1.Name = "cmdECOApply1"
		Me.cmdECOApply1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdECOApply1.Size = New System.Drawing.Size(73, 21)
		Me.cmdECOApply1.TabIndex = 290
		Me.cmdECOApply1.Text = "Apply"
		Me.cmdECOApply1.UseVisualStyleBackColor = False
		'
		'txtEOF
		'
		Me.txtEOF.AcceptsReturn = True
		Me.txtEOF.BackColor = System.Drawing.SystemColors.Window
		Me.txtEOF.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEOF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEOF.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.txtEOF.Location = New System.Drawing.Point(157, 193)
		Me.txtEOF.MaxLength = 0
		Me.txtEOF.Name = "txtEOF"
		Me.txtEOF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEOF.Size = New System.Drawing.Size(105, 20)
		Me.txtEOF.TabIndex = 286
		Me.txtEOF.Text = "txtEOF"
		'
		'txtPriority
		'
		Me.txtPriority.AcceptsReturn = True
		Me.txtPriority.BackColor = System.Drawing.SystemColors.Window
		Me.txtPriority.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPriority.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPriority.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.txtPriority.Location = New System.Drawing.Point(14, 193)
		Me.txtPriority.MaxLength = 0
		Me.txtPriority.Name = "txtPriority"
		Me.txtPriority.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPriority.Size = New System.Drawing.Size(105, 20)
		Me.txtPriority.TabIndex = 285
		Me.txtPriority.Text = "txtPriority"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Label3.Location = New System.Drawing.Point(14, 21)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(73, 17)
		Me.Label3.TabIndex = 295
		Me.Label3.Text = "Priority Class:"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Label4.Location = New System.Drawing.Point(157, 21)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(95, 17)
		Me.Label4.TabIndex = 297
		Me.Label4.Text = "Effect of Change:"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Label6.Location = New System.Drawing.Point(14, 177)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(105, 13)
		Me.Label6.TabIndex = 294
		Me.Label6.Text = "Add Priority Class:"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Label7.Location = New System.Drawing.Point(157, 177)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(129, 13)
		Me.Label7.TabIndex = 296
		Me.Label7.Text = "Add Effect of Change:"
		'
		'TabPage11
		'
		Me.TabPage11.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.TabPage11.Controls.Add(Me.lstCategory)
		Me.TabPage11.Controls.Add(Me.cmdDelCat)
		Me.TabPage11.Controls.Add(Me.cmdAddCat)
		Me.TabPage11.Controls.Add(Me.Command12)
		Me.TabPage11.Controls.Add(Me.Command11)
		Me.TabPage11.Controls.Add(Me.cmdUpdate)
		Me.TabPage11.Controls.Add(Me.cmdCatCancel)
		Me.TabPage11.Controls.Add(Me.txtCat)
		Me.TabPage11.Controls.Add(Me.cmdCatApply)
		Me.TabPage11.Controls.Add(Me._Label_53)
		Me.TabPage11.Controls.Add(Me.Label1)
		Me.TabPage11.Location = New System.Drawing.Point(4, 61)
		Me.TabPage11.Name = "TabPage11"
		Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage11.Size = New System.Drawing.Size(496, 282)
		Me.TabPage11.TabIndex = 10
		Me.TabPage11.Text = "Product Categories"
		'
		'TabPage12
		'
		Me.TabPage12.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.TabPage12.Controls.Add(Me.chkAllPNact)
		Me.TabPage12.Controls.Add(Me.txtAllPNact)
		Me.TabPage12.Controls.Add(Me.Label18)
		Me.TabPage12.Controls.Add(Me.cmdPNlog)
		Me.TabPage12.Controls.Add(Me.cmdViewArchive)
		Me.TabPage12.Controls.Add(Me.lstLog)
		Me.TabPage12.Controls.Add(Me._cmdViewLog_7)
		Me.TabPage12.Controls.Add(Me._Label_0)
		Me.TabPage12.Controls.Add(Me._cmdViewLog_3)
		Me.TabPage12.Controls.Add(Me._Label_1)
		Me.TabPage12.Controls.Add(Me._cmdViewLog_6)
		Me.TabPage12.Controls.Add(Me._cmdViewLog_2)
		Me.TabPage12.Controls.Add(Me._cmdViewLog_0)
		Me.TabPage12.Controls.Add(Me._cmdViewLog_4)
		Me.TabPage12.Location = New System.Drawing.Point(4, 61)
		Me.TabPage12.Name = "TabPage12"
		Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage12.Size = New System.Drawing.Size(496, 282)
		Me.TabPage12.TabIndex = 11
		Me.TabPage12.Text = "Logs"
		'
		'chkAllPNact
		'
		Me.chkAllPNact.AutoSize = True
		Me.chkAllPNact.ForeColor = System.Drawing.Color.Navy
		Me.chkAllPNact.Location = New System.Drawing.Point(34, 243)
		Me.chkAllPNact.Name = "chkAllPNact"
		Me.chkAllPNact.Size = New System.Drawing.Size(123, 17)
		Me.chkAllPNact.TabIndex = 319
		Me.chkAllPNact.Text = "Include all Revisions"
		Me.chkAllPNact.UseVisualStyleBackColor = True
		Me.chkAllPNact.Visible = False
		'
		'txtAllPNact
		'
		Me.txtAllPNact.Location = New System.Drawing.Point(57, 222)
		Me.txtAllPNact.Name = "txtAllPNact"
		Me.txtAllPNact.Size = New System.Drawing.Size(148, 20)
		Me.txtAllPNact.TabIndex = 317
		'
		'Label18
		'
		Me.Label18.AutoSize = True
		Me.Label18.ForeColor = System.Drawing.Color.Navy
		Me.Label18.Location = New System.Drawing.Point(32, 225)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(26, 14)
		Me.Label18.TabIndex = 318
		Me.Label18.Text = "P/N:"
		'
		'cmdPNlog
		'
		Me.cmdPNlog.ForeColor = System.Drawing.Color.Navy
		Me.cmdPNlog.Location = New System.Drawing.Point(30, 201)
		Me.cmdPNlog.Name = "cmdPNlog"
		Me.cmdPNlog.Size = New System.Drawing.Size(176, 21)
		Me.cmdPNlog.TabIndex = 316
		Me.cmdPNlog.Text = "Search for all P/N Activity"
		Me.cmdPNlog.UseVisualStyleBackColor = False
		'
		'TabPage13
		'
		Me.TabPage13.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.TabPage13.Controls.Add(Me.chkSSL)
		Me.TabPage13.Controls.Add(Me.txtPort)
		Me.TabPage13.Controls.Add(Me.Label24)
		Me.TabPage13.Controls.Add(Me.chkLocal)
		Me.TabPage13.Controls.Add(Me.cmdEmailTest)
		Me.TabPage13.Controls.Add(Me.txtPass)
		Me.TabPage13.Controls.Add(Me.txtFrom)
		Me.TabPage13.Controls.Add(Me._Label2_0)
		Me.TabPage13.Controls.Add(Me.cmdEmailApply)
		Me.TabPage13.Controls.Add(Me._Label2_1)
		Me.TabPage13.Controls.Add(Me._Label2_2)
		Me.TabPage13.Controls.Add(Me.txtUser)
		Me.TabPage13.Controls.Add(Me._Label2_3)
		Me.TabPage13.Controls.Add(Me.txtServer)
		Me.TabPage13.Controls.Add(Me.Check2)
		Me.TabPage13.Location = New System.Drawing.Point(4, 61)
		Me.TabPage13.Name = "TabPage13"
		Me.TabPage13.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage13.Size = New System.Drawing.Size(496, 282)
		Me.TabPage13.TabIndex = 12
		Me.TabPage13.Text = "E-mail"
		'
		'chkSSL
		'
		Me.chkSSL.AutoSize = True
		Me.chkSSL.ForeColor = System.Drawing.Color.Navy
		Me.chkSSL.Location = New System.Drawing.Point(380, 124)
		Me.chkSSL.Name = "chkSSL"
		Me.chkSSL.Size = New System.Drawing.Size(68, 17)
		Me.chkSSL.TabIndex = 320
		Me.chkSSL.Text = "Use SSL"
		Me.chkSSL.UseVisualStyleBackColor = True
		'
		'txtPort
		'
		Me.txtPort.AcceptsReturn = True
		Me.txtPort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.txtPort.Location = New System.Drawing.Point(380, 95)
		Me.txtPort.Name = "txtPort"
		Me.txtPort.Size = New System.Drawing.Size(90, 20)
		Me.txtPort.TabIndex = 318
		'
		'Label24
		'
		Me.Label24.BackColor = System.Drawing.SystemColors.Control
		Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Label24.Location = New System.Drawing.Point(348, 96)
		Me.Label24.Name = "Label24"
		Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label24.Size = New System.Drawing.Size(35, 19)
		Me.Label24.TabIndex = 319
		Me.Label24.Text = "Port:"
		'
		'chkLocal
		'
		Me.chkLocal.AutoSize = True
		Me.chkLocal.ForeColor = System.Drawing.Color.Navy
		Me.chkLocal.Location = New System.Drawing.Point(44, 61)
		Me.chkLocal.Name = "chkLocal"
		Me.chkLocal.Size = New System.Drawing.Size(99, 17)
		Me.chkLocal.TabIndex = 317
		Me.chkLocal.Text = "Use Local Host"
		Me.chkLocal.UseVisualStyleBackColor = True
		'
		'TabPage14
		'
		Me.TabPage14.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.TabPage14.Controls.Add(Me.chkEnRefCount)
		Me.TabPage14.Controls.Add(Me.Label5)
		Me.TabPage14.Controls.Add(Me.cmbQtyFmt)
		Me.TabPage14.Controls.Add(Me.chkUseExcel)
		Me.TabPage14.Controls.Add(Me.chkAlwaysSortBOM)
		Me.TabPage14.Controls.Add(Me.chkAllowAllBOMExports)
		Me.TabPage14.Controls.Add(Me.cmdBOMApply)
		Me.TabPage14.Controls.Add(Me.chkEnDupRefs)
		Me.TabPage14.Controls.Add(Me.chkAllBOMs)
		Me.TabPage14.Location = New System.Drawing.Point(4, 61)
		Me.TabPage14.Name = "TabPage14"
		Me.TabPage14.Size = New System.Drawing.Size(496, 282)
		Me.TabPage14.TabIndex = 13
		Me.TabPage14.Text = "BOMs"
		'
		'chkEnRefCount
		'
		Me.chkEnRefCount.AutoSize = True
		Me.chkEnRefCount.ForeColor = System.Drawing.Color.Navy
		Me.chkEnRefCount.Location = New System.Drawing.Point(117, 83)
		Me.chkEnRefCount.Name = "chkEnRefCount"
		Me.chkEnRefCount.Size = New System.Drawing.Size(206, 17)
		Me.chkEnRefCount.TabIndex = 293
		Me.chkEnRefCount.Text = "Enable auto-check of reference count"
		Me.chkEnRefCount.UseVisualStyleBackColor = True
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.ForeColor = System.Drawing.Color.Navy
		Me.Label5.Location = New System.Drawing.Point(114, 206)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(149, 14)
		Me.Label5.TabIndex = 292
		Me.Label5.Text = "BOM Quantity Number Format"
		'
		'cmbQtyFmt
		'
		Me.cmbQtyFmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbQtyFmt.FormattingEnabled = True
		Me.cmbQtyFmt.Items.AddRange(New Object() {"No Numeric formatting", "1 (integer only)", "1.0", "1.00", "1.000", "1.0000", "1.00000", "1.000000"})
		Me.cmbQtyFmt.Location = New System.Drawing.Point(117, 223)
		Me.cmbQtyFmt.Name = "cmbQtyFmt"
		Me.cmbQtyFmt.Size = New System.Drawing.Size(146, 22)
		Me.cmbQtyFmt.TabIndex = 291
		'
		'chkUseExcel
		'
		Me.chkUseExcel.AutoSize = True
		Me.chkUseExcel.ForeColor = System.Drawing.Color.Navy
		Me.chkUseExcel.Location = New System.Drawing.Point(117, 180)
		Me.chkUseExcel.Name = "chkUseExcel"
		Me.chkUseExcel.Size = New System.Drawing.Size(212, 17)
		Me.chkUseExcel.TabIndex = 290
		Me.chkUseExcel.Text = "Always use Excel to open BOM Exports"
		Me.chkUseExcel.UseVisualStyleBackColor = True
		Me.chkUseExcel.Visible = False
		'
		'chkAlwaysSortBOM
		'
		Me.chkAlwaysSortBOM.AutoSize = True
		Me.chkAlwaysSortBOM.ForeColor = System.Drawing.Color.Navy
		Me.chkAlwaysSortBOM.Location = New System.Drawing.Point(117, 35)
		Me.chkAlwaysSortBOM.Name = "chkAlwaysSortBOM"
		Me.chkAlwaysSortBOM.Size = New System.Drawing.Size(183, 17)
		Me.chkAlwaysSortBOM.TabIndex = 289
		Me.chkAlwaysSortBOM.Text = "Always Sort BOM upon item entry"
		Me.chkAlwaysSortBOM.UseVisualStyleBackColor = True
		'
		'chkAllowAllBOMExports
		'
		Me.chkAllowAllBOMExports.AutoSize = True
		Me.chkAllowAllBOMExports.ForeColor = System.Drawing.Color.Navy
		Me.chkAllowAllBOMExports.Location = New System.Drawing.Point(117, 156)
		Me.chkAllowAllBOMExports.Name = "chkAllowAllBOMExports"
		Me.chkAllowAllBOMExports.Size = New System.Drawing.Size(183, 17)
		Me.chkAllowAllBOMExports.TabIndex = 288
		Me.chkAllowAllBOMExports.Text = "Allow all users to export BOM info"
		Me.chkAllowAllBOMExports.UseVisualStyleBackColor = True
		'
		'cmdBOMApply
		'
		Me.cmdBOMApply.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBOMApply.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBOMApply.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdBOMApply.ForeColor = System.Drawing.Color.Navy
		Me.cmdBOMApply.Location = New System.Drawing.Point(397, 245)
		Me.cmdBOMApply.Name = "cmdBOMApply"
		Me.cmdBOMApply.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBOMApply.Size = New System.Drawing.Size(73, 21)
		Me.cmdBOMApply.TabIndex = 287
		Me.cmdBOMApply.Text = "Apply"
		Me.cmdBOMApply.UseVisualStyleBackColor = False
		'
		'chkEnDupRefs
		'
		Me.chkEnDupRefs.AutoSize = True
		Me.chkEnDupRefs.ForeColor = System.Drawing.Color.Navy
		Me.chkEnDupRefs.Location = New System.Drawing.Point(117, 59)
		Me.chkEnDupRefs.Name = "chkEnDupRefs"
		Me.chkEnDupRefs.Size = New System.Drawing.Size(230, 17)
		Me.chkEnDupRefs.TabIndex = 2
		Me.chkEnDupRefs.Text = "Enable auto-check for duplicate references"
		Me.chkEnDupRefs.UseVisualStyleBackColor = True
		'
		'chkAllBOMs
		'
		Me.chkAllBOMs.AutoSize = True
		Me.chkAllBOMs.ForeColor = System.Drawing.Color.Navy
		Me.chkAllBOMs.Location = New System.Drawing.Point(117, 132)
		Me.chkAllBOMs.Name = "chkAllBOMs"
		Me.chkAllBOMs.Size = New System.Drawing.Size(244, 17)
		Me.chkAllBOMs.TabIndex = 1
		Me.chkAllBOMs.Text = "Allow all users to view BOMs in BOM Manager"
		Me.chkAllBOMs.UseVisualStyleBackColor = True
		'
		'ImageList1
		'
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		Me.ImageList1.Images.SetKeyName(0, "grayarrowleft16.ico")
		Me.ImageList1.Images.SetKeyName(1, "greenarrowleft16.ico")
		Me.ImageList1.Images.SetKeyName(2, "refresh16.ico")
		'
		'tmrButton
		'
		Me.tmrButton.Interval = 300
		'
		'cmdHelp
		'
		Me.cmdHelp.ForeColor = System.Drawing.Color.Navy
		Me.cmdHelp.Location = New System.Drawing.Point(7, 380)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.Size = New System.Drawing.Size(102, 21)
		Me.cmdHelp.TabIndex = 281
		Me.cmdHelp.Text = "Help"
		Me.cmdHelp.UseVisualStyleBackColor = False
		'
		'lstColor
		'
		Me.lstColor.FormattingEnabled = True
		Me.lstColor.ItemHeight = 14
		Me.lstColor.Location = New System.Drawing.Point(10, 475)
		Me.lstColor.Name = "lstColor"
		Me.lstColor.Size = New System.Drawing.Size(102, 18)
		Me.lstColor.TabIndex = 282
		Me.lstColor.Visible = False
		'
		'ToolTip2
		'
		Me.ToolTip2.AutoPopDelay = 15000
		Me.ToolTip2.ForeColor = System.Drawing.Color.Navy
		Me.ToolTip2.InitialDelay = 500
		Me.ToolTip2.ReshowDelay = 100
		'
		'frmConfig
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.ClientSize = New System.Drawing.Size(519, 411)
		Me.Controls.Add(Me.lstColor)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.TabStrip1)
		Me.Controls.Add(Me.cmdExit)
		Me.Controls.Add(Me.lstPassFile)
		Me.Controls.Add(Me.lstfile2)
		Me.Controls.Add(Me.lstFile)
		Me.Controls.Add(Me.MainMenu1)
		Me.Controls.Add(Me.ShapeContainer1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(10, 50)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmConfig"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Administration"
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Picture3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Check1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Frame1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkPN, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdViewLog, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optNoAssEdit, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabStrip1.ResumeLayout(False)
		Me.TabPage1.ResumeLayout(False)
		Me.TabPage1.PerformLayout()
		CType(Me.gridDB, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabPage2.ResumeLayout(False)
		Me.TabPage2.PerformLayout()
		Me.TabPage3.ResumeLayout(False)
		Me.TabPage3.PerformLayout()
		Me.TabPage4.ResumeLayout(False)
		Me.TabPage4.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.TabPage5.ResumeLayout(False)
		Me.TabPage5.PerformLayout()
		Me.TabPage6.ResumeLayout(False)
		Me.TabPage7.ResumeLayout(False)
		Me.TabPage7.PerformLayout()
		Me.TabPage8.ResumeLayout(False)
		Me.TabPage8.PerformLayout()
		Me.TabPage9.ResumeLayout(False)
		Me.TabPage9.PerformLayout()
		Me.TabPage10.ResumeLayout(False)
		Me.TabPage10.PerformLayout()
		Me.TabPage15.ResumeLayout(False)
		Me.TabPage15.PerformLayout()
		Me.TabPage11.ResumeLayout(False)
		Me.TabPage11.PerformLayout()
		Me.TabPage12.ResumeLayout(False)
		Me.TabPage12.PerformLayout()
		Me.TabPage13.ResumeLayout(False)
		Me.TabPage13.PerformLayout()
		Me.TabPage14.ResumeLayout(False)
		Me.TabPage14.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
