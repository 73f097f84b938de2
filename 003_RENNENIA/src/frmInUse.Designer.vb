<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInUse
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInUse))
        Me.GridInUse = New System.Windows.Forms.DataGridView()
        Me.PartNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIcon = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Document = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DateTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.docapp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.realpn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hwnd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.User = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Online = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFileInUse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdRelease = New System.Windows.Forms.Button()
        Me.lstWindows = New System.Windows.Forms.ListBox()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        CType(Me.GridInUse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridInUse
        '
        Me.GridInUse.AllowUserToAddRows = False
        Me.GridInUse.AllowUserToDeleteRows = False
        Me.GridInUse.AllowUserToResizeColumns = False
        Me.GridInUse.AllowUserToResizeRows = False
        Me.GridInUse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridInUse.ColumnHeadersHeight = 35
        Me.GridInUse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridInUse.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PartNum, Me.colIcon, Me.Document, Me.DateTime, Me.Mode, Me.Type, Me.docapp, Me.realpn, Me.hwnd, Me.User, Me.Online, Me.colFileInUse})
        Me.GridInUse.Location = New System.Drawing.Point(3, 2)
        Me.GridInUse.MultiSelect = False
        Me.GridInUse.Name = "GridInUse"
        Me.GridInUse.ReadOnly = True
        Me.GridInUse.RowHeadersVisible = False
        Me.GridInUse.RowTemplate.Height = 34
        Me.GridInUse.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridInUse.Size = New System.Drawing.Size(644, 224)
        Me.GridInUse.TabIndex = 0
        '
        'PartNum
        '
        Me.PartNum.HeaderText = "P/N"
        Me.PartNum.Name = "PartNum"
        Me.PartNum.ReadOnly = True
        Me.PartNum.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'colIcon
        '
        Me.colIcon.HeaderText = "Icon"
        Me.colIcon.Name = "colIcon"
        Me.colIcon.ReadOnly = True
        Me.colIcon.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colIcon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colIcon.Width = 60
        '
        'Document
        '
        Me.Document.HeaderText = "Document"
        Me.Document.Name = "Document"
        Me.Document.ReadOnly = True
        Me.Document.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DateTime
        '
        DataGridViewCellStyle1.Format = "g"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.DateTime.DefaultCellStyle = DataGridViewCellStyle1
        Me.DateTime.HeaderText = "Date/Time out"
        Me.DateTime.Name = "DateTime"
        Me.DateTime.ReadOnly = True
        Me.DateTime.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DateTime.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DateTime.Width = 120
        '
        'Mode
        '
        Me.Mode.HeaderText = "Mode"
        Me.Mode.Name = "Mode"
        Me.Mode.ReadOnly = True
        Me.Mode.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Mode.Width = 45
        '
        'Type
        '
        Me.Type.HeaderText = "docind"
        Me.Type.Name = "Type"
        Me.Type.ReadOnly = True
        Me.Type.Visible = False
        '
        'docapp
        '
        Me.docapp.HeaderText = "docapp"
        Me.docapp.Name = "docapp"
        Me.docapp.ReadOnly = True
        Me.docapp.Visible = False
        '
        'realpn
        '
        Me.realpn.HeaderText = "realpn"
        Me.realpn.Name = "realpn"
        Me.realpn.ReadOnly = True
        Me.realpn.Visible = False
        '
        'hwnd
        '
        Me.hwnd.HeaderText = "hwnd"
        Me.hwnd.Name = "hwnd"
        Me.hwnd.ReadOnly = True
        Me.hwnd.Visible = False
        '
        'User
        '
        Me.User.HeaderText = "User"
        Me.User.Name = "User"
        Me.User.ReadOnly = True
        '
        'Online
        '
        Me.Online.HeaderText = "Online?"
        Me.Online.Name = "Online"
        Me.Online.ReadOnly = True
        Me.Online.Width = 45
        '
        'colFileInUse
        '
        Me.colFileInUse.HeaderText = "File in use"
        Me.colFileInUse.Name = "colFileInUse"
        Me.colFileInUse.ReadOnly = True
        Me.colFileInUse.Width = 45
        '
        'cmdRelease
        '
        Me.cmdRelease.ForeColor = System.Drawing.Color.Red
        Me.cmdRelease.Location = New System.Drawing.Point(195, 235)
        Me.cmdRelease.Name = "cmdRelease"
        Me.cmdRelease.Size = New System.Drawing.Size(255, 23)
        Me.cmdRelease.TabIndex = 1
        Me.cmdRelease.Text = "Force Removal of Document Reservation"
        Me.cmdRelease.UseVisualStyleBackColor = True
        '
        'lstWindows
        '
        Me.lstWindows.FormattingEnabled = True
        Me.lstWindows.Location = New System.Drawing.Point(35, 53)
        Me.lstWindows.Name = "lstWindows"
        Me.lstWindows.Size = New System.Drawing.Size(115, 17)
        Me.lstWindows.TabIndex = 3
        Me.lstWindows.Visible = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.ForeColor = System.Drawing.Color.Navy
        Me.cmdRefresh.Location = New System.Drawing.Point(3, 236)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(130, 22)
        Me.cmdRefresh.TabIndex = 4
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.ForeColor = System.Drawing.Color.Navy
        Me.cmdExit.Location = New System.Drawing.Point(516, 236)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(130, 22)
        Me.cmdExit.TabIndex = 5
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'frmInUse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(648, 264)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.lstWindows)
        Me.Controls.Add(Me.cmdRelease)
        Me.Controls.Add(Me.GridInUse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(658, 300)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(658, 300)
        Me.Name = "frmInUse"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Reserved Documents"
        CType(Me.GridInUse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridInUse As System.Windows.Forms.DataGridView
    Friend WithEvents cmdRelease As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents lstWindows As System.Windows.Forms.ListBox
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents PartNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIcon As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Document As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DateTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Mode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents docapp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents realpn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hwnd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents User As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Online As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFileInUse As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
