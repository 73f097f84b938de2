<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmECOChoice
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
    Public WithEvents cmdExit As System.Windows.Forms.CheckBox
    Public WithEvents cmdCancel As System.Windows.Forms.CheckBox
    Public WithEvents Check4 As System.Windows.Forms.CheckBox
    Public WithEvents Check3 As System.Windows.Forms.CheckBox
    Public WithEvents Check2 As System.Windows.Forms.CheckBox
    Public WithEvents lstPass As System.Windows.Forms.ListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents Check1 As System.Windows.Forms.CheckBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblPass As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmECOChoice))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdExit = New System.Windows.Forms.CheckBox
        Me.cmdCancel = New System.Windows.Forms.CheckBox
        Me.chkDesign = New System.Windows.Forms.CheckBox
        Me.Check4 = New System.Windows.Forms.CheckBox
        Me.Check3 = New System.Windows.Forms.CheckBox
        Me.Check2 = New System.Windows.Forms.CheckBox
        Me.lstPass = New System.Windows.Forms.ListBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Check1 = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPass = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkObsolete = New System.Windows.Forms.CheckBox
        Me.chkCorrection = New System.Windows.Forms.CheckBox
        Me.chkTrivial = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.PanelDesignChange = New System.Windows.Forms.Panel
        Me.lblDC = New System.Windows.Forms.Label
        Me.PanelDocCor = New System.Windows.Forms.Panel
        Me.lblDR = New System.Windows.Forms.Label
        Me.PanelTrivial = New System.Windows.Forms.Panel
        Me.lblTC = New System.Windows.Forms.Label
        Me.PanelObsolete = New System.Windows.Forms.Panel
        Me.lblSCO = New System.Windows.Forms.Label
        Me.PanelInactive = New System.Windows.Forms.Panel
        Me.lblSCI = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.PanelECOChoice = New System.Windows.Forms.Panel
        Me.PanelActive = New System.Windows.Forms.Panel
        Me.lblSCA = New System.Windows.Forms.Label
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.PanelPNsub = New System.Windows.Forms.Panel
        Me.lblPS = New System.Windows.Forms.Label
        Me.chkPNsub = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelDesignChange.SuspendLayout()
        Me.PanelDocCor.SuspendLayout()
        Me.PanelTrivial.SuspendLayout()
        Me.PanelObsolete.SuspendLayout()
        Me.PanelInactive.SuspendLayout()
        Me.PanelECOChoice.SuspendLayout()
        Me.PanelActive.SuspendLayout()
        Me.PanelPNsub.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdExit.Location = New System.Drawing.Point(126, 8)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(113, 21)
        Me.cmdExit.TabIndex = 17
        Me.cmdExit.Text = "Begin ECO"
        Me.cmdExit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdCancel.Location = New System.Drawing.Point(6, 8)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(113, 21)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "Cancel ECO"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'chkDesign
        '
        Me.chkDesign.AutoSize = True
        Me.chkDesign.BackColor = System.Drawing.SystemColors.Control
        Me.chkDesign.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesign.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDesign.ForeColor = System.Drawing.Color.Navy
        Me.chkDesign.Location = New System.Drawing.Point(7, 1)
        Me.chkDesign.Name = "chkDesign"
        Me.chkDesign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesign.Size = New System.Drawing.Size(99, 18)
        Me.chkDesign.TabIndex = 15
        Me.chkDesign.Text = "Design Change"
        Me.chkDesign.UseVisualStyleBackColor = True
        '
        'Check4
        '
        Me.Check4.BackColor = System.Drawing.SystemColors.Control
        Me.Check4.Checked = True
        Me.Check4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Check4.Location = New System.Drawing.Point(15, 107)
        Me.Check4.Name = "Check4"
        Me.Check4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check4.Size = New System.Drawing.Size(217, 18)
        Me.Check4.TabIndex = 12
        Me.Check4.Text = "all BOM trees"
        Me.Check4.UseVisualStyleBackColor = False
        '
        'Check3
        '
        Me.Check3.BackColor = System.Drawing.SystemColors.Control
        Me.Check3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Check3.Location = New System.Drawing.Point(15, 91)
        Me.Check3.Name = "Check3"
        Me.Check3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check3.Size = New System.Drawing.Size(217, 18)
        Me.Check3.TabIndex = 4
        Me.Check3.Text = "all products in all categories"
        Me.Check3.UseVisualStyleBackColor = False
        '
        'Check2
        '
        Me.Check2.BackColor = System.Drawing.SystemColors.Control
        Me.Check2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Check2.Location = New System.Drawing.Point(15, 75)
        Me.Check2.Name = "Check2"
        Me.Check2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check2.Size = New System.Drawing.Size(217, 18)
        Me.Check2.TabIndex = 3
        Me.Check2.Text = "all products in current category"
        Me.Check2.UseVisualStyleBackColor = False
        '
        'lstPass
        '
        Me.lstPass.BackColor = System.Drawing.SystemColors.Window
        Me.lstPass.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstPass.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPass.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPass.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPass.ItemHeight = 14
        Me.lstPass.Location = New System.Drawing.Point(14, 607)
        Me.lstPass.Name = "lstPass"
        Me.lstPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPass.Size = New System.Drawing.Size(81, 16)
        Me.lstPass.TabIndex = 6
        Me.lstPass.Visible = False
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtPassword.Location = New System.Drawing.Point(79, 176)
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(153, 20)
        Me.txtPassword.TabIndex = 1
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtName.Location = New System.Drawing.Point(79, 152)
        Me.txtName.MaxLength = 0
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(153, 20)
        Me.txtName.TabIndex = 0
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Check1.Location = New System.Drawing.Point(15, 59)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(217, 18)
        Me.Check1.TabIndex = 2
        Me.Check1.Text = "current product"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(13, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(226, 14)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Apply to latest rev PNs where used within..."
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Navy
        Me.Label5.Location = New System.Drawing.Point(4, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(217, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Revise only this P/N"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(6, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(225, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Revise BOM trees where P/N is used."
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(15, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(65, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Password:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(15, 156)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Name:"
        '
        'lblPass
        '
        Me.lblPass.BackColor = System.Drawing.SystemColors.Window
        Me.lblPass.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPass.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPass.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPass.Location = New System.Drawing.Point(14, 585)
        Me.lblPass.Name = "lblPass"
        Me.lblPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPass.Size = New System.Drawing.Size(81, 17)
        Me.lblPass.TabIndex = 7
        Me.lblPass.Text = "lblPass"
        Me.lblPass.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(15, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(217, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Second ECO Author:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(4, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(157, 14)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Terminate the usage of this P/N"
        '
        'chkObsolete
        '
        Me.chkObsolete.AutoSize = True
        Me.chkObsolete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkObsolete.ForeColor = System.Drawing.Color.Navy
        Me.chkObsolete.Location = New System.Drawing.Point(7, 0)
        Me.chkObsolete.Name = "chkObsolete"
        Me.chkObsolete.Size = New System.Drawing.Size(152, 18)
        Me.chkObsolete.TabIndex = 20
        Me.chkObsolete.Text = "Status Change > Obsolete"
        Me.chkObsolete.UseVisualStyleBackColor = True
        '
        'chkCorrection
        '
        Me.chkCorrection.AutoSize = True
        Me.chkCorrection.BackColor = System.Drawing.SystemColors.Control
        Me.chkCorrection.Checked = True
        Me.chkCorrection.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCorrection.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCorrection.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCorrection.ForeColor = System.Drawing.Color.Navy
        Me.chkCorrection.Location = New System.Drawing.Point(7, 1)
        Me.chkCorrection.Name = "chkCorrection"
        Me.chkCorrection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCorrection.Size = New System.Drawing.Size(127, 18)
        Me.chkCorrection.TabIndex = 14
        Me.chkCorrection.Text = "Document Correction"
        Me.chkCorrection.UseVisualStyleBackColor = True
        '
        'chkTrivial
        '
        Me.chkTrivial.AutoSize = True
        Me.chkTrivial.BackColor = System.Drawing.SystemColors.Control
        Me.chkTrivial.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTrivial.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTrivial.ForeColor = System.Drawing.Color.Navy
        Me.chkTrivial.Location = New System.Drawing.Point(7, 1)
        Me.chkTrivial.Name = "chkTrivial"
        Me.chkTrivial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTrivial.Size = New System.Drawing.Size(94, 18)
        Me.chkTrivial.TabIndex = 22
        Me.chkTrivial.Text = "Trivial Change"
        Me.chkTrivial.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Navy
        Me.Label8.Location = New System.Drawing.Point(4, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(217, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Document change with no P/N Revision"
        '
        'PanelDesignChange
        '
        Me.PanelDesignChange.BackColor = System.Drawing.SystemColors.Control
        Me.PanelDesignChange.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelDesignChange.Controls.Add(Me.lblDC)
        Me.PanelDesignChange.Controls.Add(Me.Label4)
        Me.PanelDesignChange.Controls.Add(Me.chkDesign)
        Me.PanelDesignChange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PanelDesignChange.Location = New System.Drawing.Point(8, 19)
        Me.PanelDesignChange.Name = "PanelDesignChange"
        Me.PanelDesignChange.Size = New System.Drawing.Size(234, 34)
        Me.PanelDesignChange.TabIndex = 23
        '
        'lblDC
        '
        Me.lblDC.AutoSize = True
        Me.lblDC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDC.Location = New System.Drawing.Point(216, 0)
        Me.lblDC.Name = "lblDC"
        Me.lblDC.Size = New System.Drawing.Size(13, 14)
        Me.lblDC.TabIndex = 16
        Me.lblDC.Text = "?"
        Me.ToolTip2.SetToolTip(Me.lblDC, "Automatically creates ECOs for all affected part numbers up" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to top levels.  Choose which B" & _
                "OM tree ECO sets to implement." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Undo from top level P/N ECOs only.")
        '
        'PanelDocCor
        '
        Me.PanelDocCor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelDocCor.Controls.Add(Me.lblDR)
        Me.PanelDocCor.Controls.Add(Me.chkCorrection)
        Me.PanelDocCor.Controls.Add(Me.Label5)
        Me.PanelDocCor.Location = New System.Drawing.Point(8, 57)
        Me.PanelDocCor.Name = "PanelDocCor"
        Me.PanelDocCor.Size = New System.Drawing.Size(234, 34)
        Me.PanelDocCor.TabIndex = 24
        '
        'lblDR
        '
        Me.lblDR.AutoSize = True
        Me.lblDR.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDR.Location = New System.Drawing.Point(216, 0)
        Me.lblDR.Name = "lblDR"
        Me.lblDR.Size = New System.Drawing.Size(13, 14)
        Me.lblDR.TabIndex = 33
        Me.lblDR.Text = "?"
        Me.ToolTip2.SetToolTip(Me.lblDR, "Creates ECO for this part number only." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Where-used BOMs are not updated to this P/N's" & _
                Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "new revision until ECO is closed with 'Work Done'" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and all approvals.")
        '
        'PanelTrivial
        '
        Me.PanelTrivial.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelTrivial.Controls.Add(Me.lblTC)
        Me.PanelTrivial.Controls.Add(Me.chkTrivial)
        Me.PanelTrivial.Controls.Add(Me.Label8)
        Me.PanelTrivial.Location = New System.Drawing.Point(8, 153)
        Me.PanelTrivial.Name = "PanelTrivial"
        Me.PanelTrivial.Size = New System.Drawing.Size(234, 34)
        Me.PanelTrivial.TabIndex = 25
        '
        'lblTC
        '
        Me.lblTC.AutoSize = True
        Me.lblTC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTC.Location = New System.Drawing.Point(216, 0)
        Me.lblTC.Name = "lblTC"
        Me.lblTC.Size = New System.Drawing.Size(13, 14)
        Me.lblTC.TabIndex = 33
        Me.lblTC.Text = "?"
        Me.ToolTip2.SetToolTip(Me.lblTC, "A documented change without creating new revision of part number.")
        '
        'PanelObsolete
        '
        Me.PanelObsolete.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelObsolete.Controls.Add(Me.lblSCO)
        Me.PanelObsolete.Controls.Add(Me.chkObsolete)
        Me.PanelObsolete.Controls.Add(Me.Label7)
        Me.PanelObsolete.Location = New System.Drawing.Point(8, 270)
        Me.PanelObsolete.Name = "PanelObsolete"
        Me.PanelObsolete.Size = New System.Drawing.Size(234, 34)
        Me.PanelObsolete.TabIndex = 26
        '
        'lblSCO
        '
        Me.lblSCO.AutoSize = True
        Me.lblSCO.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSCO.Location = New System.Drawing.Point(216, 0)
        Me.lblSCO.Name = "lblSCO"
        Me.lblSCO.Size = New System.Drawing.Size(13, 14)
        Me.lblSCO.TabIndex = 33
        Me.lblSCO.Text = "?"
        Me.ToolTip2.SetToolTip(Me.lblSCO, "A documented change to a part number's status > 'Active'")
        '
        'PanelInactive
        '
        Me.PanelInactive.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelInactive.Controls.Add(Me.lblSCI)
        Me.PanelInactive.Controls.Add(Me.Label9)
        Me.PanelInactive.Controls.Add(Me.chkInactive)
        Me.PanelInactive.Location = New System.Drawing.Point(8, 231)
        Me.PanelInactive.Name = "PanelInactive"
        Me.PanelInactive.Size = New System.Drawing.Size(234, 34)
        Me.PanelInactive.TabIndex = 27
        '
        'lblSCI
        '
        Me.lblSCI.AutoSize = True
        Me.lblSCI.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSCI.Location = New System.Drawing.Point(216, 0)
        Me.lblSCI.Name = "lblSCI"
        Me.lblSCI.Size = New System.Drawing.Size(13, 14)
        Me.lblSCI.TabIndex = 33
        Me.lblSCI.Text = "?"
        Me.ToolTip2.SetToolTip(Me.lblSCI, "A documented change to a part number's status > 'Inactive'")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(5, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 14)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Make P/N Inactive"
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInactive.ForeColor = System.Drawing.Color.Navy
        Me.chkInactive.Location = New System.Drawing.Point(7, 1)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(146, 18)
        Me.chkInactive.TabIndex = 0
        Me.chkInactive.Text = "Status Change > Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'PanelECOChoice
        '
        Me.PanelECOChoice.Controls.Add(Me.txtName)
        Me.PanelECOChoice.Controls.Add(Me.txtPassword)
        Me.PanelECOChoice.Controls.Add(Me.Check2)
        Me.PanelECOChoice.Controls.Add(Me.Label1)
        Me.PanelECOChoice.Controls.Add(Me.Label2)
        Me.PanelECOChoice.Controls.Add(Me.Label3)
        Me.PanelECOChoice.Controls.Add(Me.Label6)
        Me.PanelECOChoice.Controls.Add(Me.Check1)
        Me.PanelECOChoice.Controls.Add(Me.cmdExit)
        Me.PanelECOChoice.Controls.Add(Me.cmdCancel)
        Me.PanelECOChoice.Controls.Add(Me.Check4)
        Me.PanelECOChoice.Controls.Add(Me.Check3)
        Me.PanelECOChoice.Location = New System.Drawing.Point(2, 315)
        Me.PanelECOChoice.Name = "PanelECOChoice"
        Me.PanelECOChoice.Size = New System.Drawing.Size(246, 206)
        Me.PanelECOChoice.TabIndex = 28
        '
        'PanelActive
        '
        Me.PanelActive.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelActive.Controls.Add(Me.lblSCA)
        Me.PanelActive.Controls.Add(Me.chkActive)
        Me.PanelActive.Controls.Add(Me.Label10)
        Me.PanelActive.Location = New System.Drawing.Point(8, 192)
        Me.PanelActive.Name = "PanelActive"
        Me.PanelActive.Size = New System.Drawing.Size(234, 34)
        Me.PanelActive.TabIndex = 29
        '
        'lblSCA
        '
        Me.lblSCA.AutoSize = True
        Me.lblSCA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSCA.Location = New System.Drawing.Point(216, 0)
        Me.lblSCA.Name = "lblSCA"
        Me.lblSCA.Size = New System.Drawing.Size(13, 14)
        Me.lblSCA.TabIndex = 33
        Me.lblSCA.Text = "?"
        Me.ToolTip2.SetToolTip(Me.lblSCA, "A documented change to a part number's status > 'Active'")
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActive.ForeColor = System.Drawing.Color.Navy
        Me.chkActive.Location = New System.Drawing.Point(7, 1)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(140, 18)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Status Change > Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(4, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 14)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Make P/N Active"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Navy
        Me.Label11.Location = New System.Drawing.Point(7, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(159, 14)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "Creates new P/N revision/s:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Navy
        Me.Label12.Location = New System.Drawing.Point(8, 99)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(181, 14)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Applies to existing P/N revision:"
        '
        'PanelPNsub
        '
        Me.PanelPNsub.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPNsub.Controls.Add(Me.lblPS)
        Me.PanelPNsub.Controls.Add(Me.chkPNsub)
        Me.PanelPNsub.Controls.Add(Me.Label13)
        Me.PanelPNsub.Location = New System.Drawing.Point(8, 114)
        Me.PanelPNsub.Name = "PanelPNsub"
        Me.PanelPNsub.Size = New System.Drawing.Size(234, 34)
        Me.PanelPNsub.TabIndex = 32
        '
        'lblPS
        '
        Me.lblPS.AutoSize = True
        Me.lblPS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPS.Location = New System.Drawing.Point(216, 0)
        Me.lblPS.Name = "lblPS"
        Me.lblPS.Size = New System.Drawing.Size(13, 14)
        Me.lblPS.TabIndex = 33
        Me.lblPS.Text = "?"
        Me.ToolTip2.SetToolTip(Me.lblPS, resources.GetString("lblPS.ToolTip"))
        '
        'chkPNsub
        '
        Me.chkPNsub.AutoSize = True
        Me.chkPNsub.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPNsub.ForeColor = System.Drawing.Color.Navy
        Me.chkPNsub.Location = New System.Drawing.Point(7, 1)
        Me.chkPNsub.Name = "chkPNsub"
        Me.chkPNsub.Size = New System.Drawing.Size(101, 18)
        Me.chkPNsub.TabIndex = 0
        Me.chkPNsub.Text = "P/N Substitution"
        Me.chkPNsub.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Navy
        Me.Label13.Location = New System.Drawing.Point(4, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(203, 14)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "ECO all where-used BOMs: old>new P/N"
        '
        'ToolTip2
        '
        Me.ToolTip2.AutoPopDelay = 15000
        Me.ToolTip2.ForeColor = System.Drawing.Color.Navy
        Me.ToolTip2.InitialDelay = 500
        Me.ToolTip2.IsBalloon = True
        Me.ToolTip2.ReshowDelay = 100
        '
        'frmECOChoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(250, 523)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelPNsub)
        Me.Controls.Add(Me.PanelECOChoice)
        Me.Controls.Add(Me.PanelActive)
        Me.Controls.Add(Me.PanelDesignChange)
        Me.Controls.Add(Me.PanelDocCor)
        Me.Controls.Add(Me.PanelTrivial)
        Me.Controls.Add(Me.PanelInactive)
        Me.Controls.Add(Me.PanelObsolete)
        Me.Controls.Add(Me.lstPass)
        Me.Controls.Add(Me.lblPass)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(882, 109)
        Me.Name = "frmECOChoice"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ECO Choices"
        Me.PanelDesignChange.ResumeLayout(False)
        Me.PanelDesignChange.PerformLayout()
        Me.PanelDocCor.ResumeLayout(False)
        Me.PanelDocCor.PerformLayout()
        Me.PanelTrivial.ResumeLayout(False)
        Me.PanelTrivial.PerformLayout()
        Me.PanelObsolete.ResumeLayout(False)
        Me.PanelObsolete.PerformLayout()
        Me.PanelInactive.ResumeLayout(False)
        Me.PanelInactive.PerformLayout()
        Me.PanelECOChoice.ResumeLayout(False)
        Me.PanelECOChoice.PerformLayout()
        Me.PanelActive.ResumeLayout(False)
        Me.PanelActive.PerformLayout()
        Me.PanelPNsub.ResumeLayout(False)
        Me.PanelPNsub.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkObsolete As System.Windows.Forms.CheckBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PanelDesignChange As System.Windows.Forms.Panel
    Friend WithEvents PanelDocCor As System.Windows.Forms.Panel
    Friend WithEvents PanelTrivial As System.Windows.Forms.Panel
    Friend WithEvents PanelObsolete As System.Windows.Forms.Panel
    Friend WithEvents PanelInactive As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents PanelECOChoice As System.Windows.Forms.Panel
    Friend WithEvents chkDesign As System.Windows.Forms.CheckBox
    Friend WithEvents chkCorrection As System.Windows.Forms.CheckBox
    Friend WithEvents chkTrivial As System.Windows.Forms.CheckBox
    Friend WithEvents PanelActive As System.Windows.Forms.Panel
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PanelPNsub As System.Windows.Forms.Panel
    Friend WithEvents chkPNsub As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblDC As System.Windows.Forms.Label
    Friend WithEvents lblDR As System.Windows.Forms.Label
    Friend WithEvents lblTC As System.Windows.Forms.Label
    Friend WithEvents lblSCO As System.Windows.Forms.Label
    Friend WithEvents lblSCI As System.Windows.Forms.Label
    Friend WithEvents lblSCA As System.Windows.Forms.Label
    Friend WithEvents lblPS As System.Windows.Forms.Label
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
#End Region
End Class
