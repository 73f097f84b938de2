' Declares fields for a Windows Forms form class: a tooltip exposed WithEvents, integer indexes
' and counters, edit-state flags, a color and a button reference. Option Strict Off permits
' implicit narrowing conversions and late binding in this file.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Win32
Imports System.Management
Imports System.Security.Principal
Imports System.Threading
Imports System.DirectoryServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods of this class handle the tooltip's events through Handles clauses.
    ''' </summary>
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip

    Dim butindex As Integer
    Dim userindex As Integer
    Dim doclstindex As Integer
	Dim axlev As Integer
	Dim editorcount As Integer
	Dim tcount As Integer
	Dim cfgprfxlen As Integer
	Dim configID As Integer
	Dim configmsg As String
	Dim cfgcurframe As Integer

	Dim editable As Boolean
	Dim EditMode As Boolean
	Dim temprevlen As Short
	Dim currentdoccolor As System.Drawing.Color

	Dim curbut As System.Windows.Forms.Button
End Class
