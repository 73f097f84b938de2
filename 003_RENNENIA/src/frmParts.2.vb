' Sets up the shell of the parts form. The constructor runs the base Form setup and then
' InitializeComponent. The Dispose override releases the components container before handing off
' to the base form. The rest declares fields for the toolbar buttons, menu items, list, timer,
' image list and input controls. The twelve toolbar buttons are created by field initializers, so
' they already exist when InitializeComponent runs, while the WithEvents controls stay Nothing
' until something assigns them.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Threading
Imports Microsoft.VisualBasic.PowerPacks


Partial Class frmParts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The attribute makes the debugger step over this constructor rather than into it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' VB runs the field initializers for tb1 through tb12 right after this base call and
        ' before InitializeComponent, so that method can rely on the buttons being non-Nothing.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False on the finalizer path, when other managed objects may already be
        ' finalized, so the container is only touched on an explicit Dispose.
        If Disposing Then
            ' The container may never have been created, and this check avoids a
            ' NullReferenceException in that case.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base Form always releases its window handle and child
        ' controls.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' These twelve buttons are plain fields, not WithEvents, so no Handles clause can bind to
    ''' them; their clicks reach code only through AddHandler or an event on the owning ToolStrip.
    ''' </summary>
    Private tb1 As New ToolStripButton
    Private tb2 As New ToolStripButton
    Private tb3 As New ToolStripButton
    Private tb4 As New ToolStripButton
    Private tb5 As New ToolStripButton
    Private tb6 As New ToolStripButton
    Private tb7 As New ToolStripButton
    Private tb8 As New ToolStripButton
    Private tb9 As New ToolStripButton
    Private tb10 As New ToolStripButton
    Private tb11 As New ToolStripButton
    Private tb12 As New ToolStripButton

    ''' <summary>
    ''' WithEvents lets methods bind to these fields with Handles clauses; assigning a new object to
    ''' a field detaches those handlers from the old object and attaches them to the new one.
    ''' </summary>
    Public WithEvents mnuEditPrefixes As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditGuide As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrfx As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWatch As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDatasheet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCopyClip As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudash As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWatchAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuwhere As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSrch As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuInfo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAprMfg As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAVL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReports As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudash2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuImpMPL As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuImpPref As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuImpSup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudash3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuExcel As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuExpXDB As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSearch As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents lstFileSort As System.Windows.Forms.ListBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch these controls
    ''' directly without Invoke.
    ''' </summary>
    Public WithEvents Timer3 As System.Windows.Forms.Timer
    Public WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents cmdComp As System.Windows.Forms.CheckBox
    Public WithEvents cmdAss As System.Windows.Forms.CheckBox
    Public WithEvents txtDate As System.Windows.Forms.TextBox
    Public WithEvents cmdSupDoc As System.Windows.Forms.CheckBox
    Public WithEvents cmdChgDoc As System.Windows.Forms.CheckBox
    Public WithEvents cmdAllSup As System.Windows.Forms.CheckBox
    Public WithEvents cmdChange As System.Windows.Forms.CheckBox
    Public WithEvents cmdSupCancel As System.Windows.Forms.CheckBox
    Public WithEvents cmdSupApply As System.Windows.Forms.CheckBox
    Public WithEvents cmdFrameExit1 As System.Windows.Forms.CheckBox
    Public WithEvents txtLot As System.Windows.Forms.TextBox
    Public WithEvents txtWebLink As System.Windows.Forms.TextBox
    Public WithEvents txtMfgPN As System.Windows.Forms.TextBox
    Public WithEvents txtMinQty As System.Windows.Forms.TextBox
    Public WithEvents txtLead As System.Windows.Forms.TextBox
End Class
