' Declares the controls of a designer-generated Windows Forms class and the private fields it
' keeps between events. The controls are two data grids with typed text and image columns, a tab
' control with two pages, menu items, list boxes, cost text boxes, a rectangle shape, and several
' buttons, labels and text boxes. Option Explicit On means every variable used in the class must
' be declared first.
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Image
Imports System.Threading
Imports System.Math

Imports TorbeVan.clsSettings

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmParts
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These three are Public without WithEvents, so Handles clauses cannot name them; any event
    ''' wiring for them needs AddHandler.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public diaImportOpen As System.Windows.Forms.OpenFileDialog
    Public diaImportSave As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls' events through Handles clauses, and
    ''' assigning a new instance to a field moves those bindings to it.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GridPrfx As System.Windows.Forms.DataGridView
    Friend WithEvents GridParts As System.Windows.Forms.DataGridView
    Friend WithEvents TabMore As System.Windows.Forms.TabControl
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MyONHOLDSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkLatRev As System.Windows.Forms.CheckBox
    Friend WithEvents GPprfx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GPdesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mnuTextImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextExportXDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColIcon As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents GTpn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GTdesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PKey As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents mnuPNlog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstBOMs As System.Windows.Forms.ListBox
    Friend WithEvents txtBOMcost As System.Windows.Forms.TextBox
    Friend WithEvents txtLabCost As System.Windows.Forms.TextBox
    Friend WithEvents txtMatCost As System.Windows.Forms.TextBox
    ''' <summary>
    ''' PowerPacks shapes are drawn only inside a ShapeContainer, so RectangleShape1 needs this
    ''' container as its parent to appear on the form.
    ''' </summary>
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmdBOMcosts As System.Windows.Forms.Button
    Friend WithEvents lstCustom As System.Windows.Forms.ListBox
    Friend WithEvents lstSup As System.Windows.Forms.ListBox
    Friend WithEvents cmdWebLink As System.Windows.Forms.Button
#End Region

    ''' <summary>
    ''' These state fields start at their type defaults until code assigns them: 0 for numbers,
    ''' False for flags and Nothing for strings. Code that reads them first must allow for those
    ''' values.
    ''' </summary>
    Private datasheetindex As Short
    Private CurrentPrefix As String
    Private newpart As Boolean
    Private curprfx As String
    Private keydn As Boolean
    Private CurPart As PARTATTRIB
    ''' <summary>
    ''' As a Short, like datasheetindex, this holds only -32768 to 32767, and a larger assigned
    ''' value raises an overflow.
    ''' </summary>
    Private widthoffset As Short
    Private CurSupDataLine As String
    Private partcurframe As Integer
    Private CurSupDoc As String
    Private CurSupIndex As Integer
    Private CopySrcKey As String
    Private lastcritstate As Boolean
    ''' <summary>
    ''' Color is a structure, so this field starts as Color.Empty rather than Nothing.
    ''' </summary>
    Private currentstatcolor As System.Drawing.Color
    Private statusmousedown As Boolean
    Private dontresize As Boolean


End Class
