Option Strict Off
Option Explicit On

''' <summary>
''' Progress bar for long runs. Callers set Prog1's Maximum and Value and the caption themselves,
''' then Show and Close it.
''' </summary>
Friend Class frmProgress
	Inherits System.Windows.Forms.Form
End Class
