Option Strict Off
Option Explicit On

''' <summary>
''' Progress bar for long runs. Callers set Prog1's Maximum and Value and the caption themselves,
''' then Show and Close it.
''' </summary>
Friend Class frmProgress
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Mono ignores Close while another form is modal and active (Administration at first setup),
	''' so the window is let go directly; the next use makes a new one.
	''' </summary>
	Public Shadows Sub Close()
		Dispose()
	End Sub
End Class
