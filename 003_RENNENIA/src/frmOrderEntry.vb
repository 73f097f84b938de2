' Holds the designer-managed half of the form. The constructor builds the form and calls
' InitializeComponent, and Dispose releases the components container before the base form cleans
' up. The fields expose the menu items, list boxes, buttons and radio buttons, plus four
' form-level state values.
Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmOrderEntry
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Owned components are released only when Disposing is True; on a False call, only the
		' base cleanup at the end runs.
		If Disposing Then
			' components is Nothing if it was never assigned, so this check avoids a
			' NullReferenceException.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base Dispose runs last on both paths, after the container has been released.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets event procedures bind to these controls through Handles clauses.
    ''' </summary>
    Public WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSpace1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDelCust As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSpace2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHistory As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' Being RadioButtons, optNonTax and optTax clear each other when they share a container.
    ''' </summary>
    Public WithEvents optNonTax As System.Windows.Forms.RadioButton
	Public WithEvents optTax As System.Windows.Forms.RadioButton
	Public WithEvents cmdShip As System.Windows.Forms.Button
    Public WithEvents VScroll1 As System.Windows.Forms.VScrollBar
    Public WithEvents lstCustomers As System.Windows.Forms.ListBox
    Public WithEvents lstOrderFiles As System.Windows.Forms.ListBox
    Public WithEvents lstFileBuffer As System.Windows.Forms.ListBox
    Public WithEvents lstNotes As System.Windows.Forms.ListBox
    Public WithEvents lstShip As System.Windows.Forms.ListBox
    Public WithEvents lstViewDates As System.Windows.Forms.ListBox
    Public WithEvents cmdRemoveItem As System.Windows.Forms.Button
    Public WithEvents lstDetails As System.Windows.Forms.ListBox
    Public WithEvents cmdNewItem As System.Windows.Forms.Button
    Public WithEvents lstViewAllItems As System.Windows.Forms.ListBox
    Public WithEvents lstItem As System.Windows.Forms.ListBox
#End Region

    ''' <summary>
    ''' Item defaults to 0, OrderSaved to False, and TempPrice to Nothing.
    ''' </summary>
    Dim Item As Integer
    Dim OrderSaved As Boolean
    Dim TempPrice As String
    ''' <summary>
    ''' This starts as an empty string rather than Nothing, so Length reads and comparisons work
    ''' before any assignment.
    ''' </summary>
    Dim OrderToLoad As String = ""

End Class
