''' <summary>
''' Shows "Searching..." while a search runs. Checking the cancel toggle sets the shared
''' searchinprogress flag to zero. Mouse moves over the button capture the pointer, so the form can
''' tell when it leaves and switch the cursor. The timer sets MPLOK to zero once.
''' </summary>
Friend Class frmNull
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdCancel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.CheckStateChanged
		On Error Resume Next
		' Unchecking at once makes the toggle act like a push button; the reset raises this event
		' again, which only zeroes the flag again.
		If cmdCancel.CheckState = System.Windows.Forms.CheckState.Checked Then cmdCancel.CheckState = System.Windows.Forms.CheckState.Unchecked
        searchinprogress = 0
    End Sub
	
	Private Sub cmdCancel_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseMove
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		On Error Resume Next
		' Outside the button, release capture and restore the wait cursor if a search is still
		' flagged.
		If (X < 0) Or (Y < 0) Or (X > cmdCancel.Width) Or (Y > cmdCancel.Height) Then
			Call ReleaseCapture()
            If searchinprogress Then System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Else
			' Capture only when not already held, so later moves outside the button still reach
			' this handler.
			If GetCapture() <> cmdCancel.Handle.ToInt32 Then
				Call SetCapture(cmdCancel.Handle.ToInt32)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			End If
		End If
	End Sub

    Private Sub frmNull_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call initializeform(Me)
        Me.Text = "Searching..."

    End Sub

	Private Sub MPLtimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MPLtimer.Tick
		On Error Resume Next
        MPLOK = 0
        ' Disabling here makes the timer fire once per enable.
        MPLtimer.Enabled = 0

    End Sub


    Private Sub cmdCancel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.CheckedChanged

    End Sub
End Class
