' Partial Windows Forms class that declares the controls, grids, menu items and form-level state
' of the BOM editing form, plus its constructor and disposal. The constructor runs the field
' initializers and then InitializeComponent, so every field here exists before any event handler
' in the rest of the class can run. Event handlers elsewhere in the class reach the controls
' through WithEvents fields, and they share the plain Dim fields as state that lasts as long as
' the form does. Dispose frees the designer's components container before handing off to the base
' Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the other part of this partial class bind through Handles
    ''' clauses. If one of these fields is set to a new object at run time, those handlers move to
    ''' the new object. Because the fields are Public, other classes can reach each control directly
    ''' through a form instance.
    ''' </summary>
    Public WithEvents mnuLoad As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudash As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBOMSingle As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBOMAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBOMAllCond As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudash2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCost As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudash4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRedline As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpt1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpt2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpt3 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The two file dialogs are not declared WithEvents, so a Handles clause cannot attach to them.
    ''' Their events would need AddHandler instead.
    ''' </summary>
    Public diaImportOpen As System.Windows.Forms.OpenFileDialog
    Public diaImportSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents GridPrfx As System.Windows.Forms.DataGridView
    Public WithEvents GPprfx As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents GPdesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents GridParts As System.Windows.Forms.DataGridView
    Public WithEvents GridBom As System.Windows.Forms.DataGridView
    Public WithEvents lstRefs As System.Windows.Forms.ListBox
    Public WithEvents GBitem As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents Icn As System.Windows.Forms.DataGridViewImageColumn
    Public WithEvents GBpn As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents GBqty As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents GBdesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents GBrefs As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents GBnull As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents chkLatRev As System.Windows.Forms.CheckBox
    Public WithEvents mnuMultLvl As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lstexpsort As System.Windows.Forms.ListBox
    Public WithEvents cmdDn As System.Windows.Forms.Button
    Public WithEvents cmdUp As System.Windows.Forms.Button
    Public WithEvents lstPNpath As System.Windows.Forms.ListBox
    Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRFQ As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSource As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAprMfg As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMultiPicklist As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSinglePicklist As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTextImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTextExport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTextExportXDB As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ColIcon As System.Windows.Forms.DataGridViewImageColumn
    Public WithEvents GTpn As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents GTdesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents PKey As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents chkUcase As System.Windows.Forms.CheckBox
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents txtSchPN As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents txtSchDesc As System.Windows.Forms.TextBox
    Public WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents mnuMinCost As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTextfrmt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTabbedfrmt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuLabCost As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuImpInfo As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Fields declared with Dim at class level are Private in Visual Basic. Each string starts as
    ''' Nothing and keeps its value between event handler calls until the form is disposed.
    ''' </summary>
    Dim bomitem As String
    Dim bomkey As String
    Dim bomqty As String
    Dim bomdesc As String
    Dim bomrefs As String
    Dim OrigKey As String
    Dim OrigDesc As String
    Dim keydn As Boolean            'true if key was held down during editing
    Dim curprfx As String           'current part number prefix
    Dim islocked As Boolean         'was BOM open from a locked BOM file?
    Dim iseditor As Boolean         'is current user an editing user?
    Dim prevrev As String           'previously loaded bom (pn+rev)
    Dim CurPart As PDM1.PARTATTRIB  'pdm attributes for part in edit box
    Dim CurSelKey As String         'part number of highlighted item in bom grid
    Dim rptseq As Integer           'report sequence in report subroutine
    Dim rptbut As String            'report sub. action
    ''' <summary>
    ''' The explicit False is the same as the Boolean default, so firstflag starts False for each
    ''' new form instance.
    ''' </summary>
    Dim firstflag As Boolean = False
    ''' <summary>
    ''' As Private Const, these codes are fixed at compile time and visible only inside frmMakeEdit.
    ''' Each of the five has a different value, so a stored code matches exactly one of them.
    ''' </summary>
    Private Const BOMLOAD As Short = 1
    Private Const COPYBOM As Short = 2
    Private Const ADDPART As Short = 4
    Private Const DELPART As Short = 5
    Private Const UPDTPART As Short = 6

    ''' <summary>
    ''' These twelve buttons are created by field initializers. Visual Basic runs those after
    ''' MyBase.New and before the rest of the constructor, so the buttons exist before
    ''' InitializeComponent starts.
    ''' </summary>
    Private tb1 As New System.Windows.Forms.ToolStripButton
    Private tb2 As New System.Windows.Forms.ToolStripButton
    Private tb3 As New System.Windows.Forms.ToolStripButton
    Private tb4 As New System.Windows.Forms.ToolStripButton
    Private tb5 As New System.Windows.Forms.ToolStripButton
    Private tb6 As New System.Windows.Forms.ToolStripButton
    Private tb7 As New System.Windows.Forms.ToolStripButton
    Private tb8 As New System.Windows.Forms.ToolStripButton
    Private tb9 As New System.Windows.Forms.ToolStripButton
    Private tb10 As New System.Windows.Forms.ToolStripButton
    Private tb11 As New System.Windows.Forms.ToolStripButton
    Private tb12 As New System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' MyBase.New must come first so the Form base is built before the field initializers and
    ''' InitializeComponent run. InitializeComponent then creates and places the controls that the
    ''' WithEvents fields point to.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Disposing is True when the form is disposed from code, for example by Dispose or Close, and
    ''' False on the finalizer path. On the finalizer path, managed objects such as the components
    ''' container must not be touched.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            ' components stays Nothing when no designer component was registered with it, so it is
            ' checked before disposing.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call always runs, even when Disposing is False, so the Form still releases its
        ' window handle and child controls.
        MyBase.Dispose(Disposing)
    End Sub
End Class
