<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPDM
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdQuikSpec As System.Windows.Forms.CheckBox
    Public WithEvents Command1 As System.Windows.Forms.CheckBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents frameNotif As System.Windows.Forms.Panel
    Public WithEvents cmdOrg As System.Windows.Forms.CheckBox
    Public WithEvents cmdService As System.Windows.Forms.CheckBox
    Public WithEvents cmdShip As System.Windows.Forms.CheckBox
    Public WithEvents cmdBacklog As System.Windows.Forms.CheckBox
    Public WithEvents cmdConfigs As System.Windows.Forms.CheckBox
    Public WithEvents cmdOrders As System.Windows.Forms.CheckBox
    Public WithEvents cmdSched As System.Windows.Forms.CheckBox
    Public WithEvents cmdDocs As System.Windows.Forms.CheckBox
    Public WithEvents cmdBOMs As System.Windows.Forms.CheckBox
    Public WithEvents cmdParts As System.Windows.Forms.CheckBox
    Public WithEvents cmdSupply As System.Windows.Forms.CheckBox
    Public WithEvents cmdGuide As System.Windows.Forms.CheckBox
    Public WithEvents TimerNotifs As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lstWatch As System.Windows.Forms.ListBox
    Friend WithEvents GridInUse As System.Windows.Forms.DataGridView
    Friend WithEvents cmdRelease As System.Windows.Forms.Button
    Friend WithEvents TimerDocRes As System.Windows.Forms.Timer
    Friend WithEvents lstWindows As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents lblAutoClose As System.Windows.Forms.Label
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents PartNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents User As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Document As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DateTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Mode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents docapp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents realpn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hwnd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GridNotif As System.Windows.Forms.DataGridView
    Friend WithEvents colType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colWho As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lstNotifs As System.Windows.Forms.ListBox

    Private opac As Short
    Private buttoncount As Integer
    Private timercount As Integer
End Class
