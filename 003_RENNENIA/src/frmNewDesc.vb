' Collects a new description and a disposition code for an item, then writes them to
' NewDescription and NewDisposition when the form closes. The fore colours of Label2 (description)
' and Frame4 (disposition boxes) hold the form's state: red (&HFF) means still missing and green
' (&H8000) means filled. Text1's key handlers and each check box's MouseUp handler set these
' colours, and every one of them ends by calling CheckReady, which reads the colours back to
' enable Command1. Command1 checks the input before closing, and FormClosed writes the results
' again on any close. Every handler starts with On Error Resume Next, so a failing statement is
' skipped and the next one runs.
Option Strict Off
Option Explicit On
Friend Class frmNewDesc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Command1 is a check box, so a click would leave it checked; setting Checked (1) back to
    ''' Unchecked means it never stays checked between clicks.
    ''' </summary>
    Private Sub Command1_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Command1.CheckStateChanged
        On Error Resume Next
        If Command1.CheckState = 1 Then
            Command1.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub

    Private Sub Command1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Command1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        'If F1 is used to open form then display help
        If KeyCode = 112 Then
            PDM1.LaunchUserHelp()
        End If

    End Sub
    ''' <summary>
    ''' Moving the mouse over the form's controls sets PDM1.HelpID to NewRevDescs; the same
    ''' assignment repeats in the Label and Text1 MouseMove handlers.
    ''' </summary>
    Private Sub Command1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Command1.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewRevDescs"

    End Sub
    Private Sub frmNewDesc_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Restores the normal cursor and lets pending window messages run before the form is
        ' positioned.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        ' Centres the form on the primary screen; only X and Y are applied, so the zero width and
        ' height are ignored. Example: a screen 1920 wide and a form 400 wide give X = (1920 -
        ' 400) \ 2 = 760.
        Me.SetBounds((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2, (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2, 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)


        Text1.Text = ""


        ' Frame4 starts red because no disposition box is checked yet; CheckReady will not enable
        ' Command1 until it turns green.
        Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)

        Me.Command1.Enabled = False

        ' UCase makes the match case-insensitive, so a CmpnyNm containing "evbefen" anywhere gives
        ' InStr > 0. Check5 is then pre-checked and Frame4 turned green to match, as
        ' Check5_MouseUp would do.
        If InStr(UCase(CmpnyNm), "EVBEFEN") > 0 Then Check5.CheckState = System.Windows.Forms.CheckState.Checked : Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)


        ' Focus goes to Text1 so typing, or Enter on a blank box, starts there.
        Text1.Select()
    End Sub
    ''' <summary>
    ''' Runs on every close, including the window's close box, so the caller always gets a
    ''' description and a disposition even when Command1 was never used.
    ''' </summary>
    Private Sub frmNewDesc_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next
        ' A blank description falls back to Label3.Text, and the user is told so; only an exactly
        ' empty string counts here, not one made of spaces.
        If Text1.Text = "" Then Text1.Text = Label3.Text : MsgBox("New description set to original description.")
        NewDescription = Text1.Text
        ' Each box has its own bit weight from 1 (Check1) to 128 (Check8), giving one number.
        ' Example: Check2 and Check4 checked give 2 + 8 = 10; Str returns " 10" with a leading
        ' sign space, and Trim$ leaves "10". All boxes unchecked give "0".
        NewDisposition = Trim$(Str(Check1.CheckState + 2 * Check2.CheckState + 4 * Check3.CheckState + 8 * Check4.CheckState + 16 * Check5.CheckState + 32 * Check6.CheckState + 64 * Check7.CheckState + 128 * Check8.CheckState))
    End Sub
    Private Sub Label1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewRevDescs"

    End Sub
    Private Sub Label2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewRevDescs"

    End Sub
    Private Sub Label3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewRevDescs"

    End Sub
    Private Sub Label4_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label4.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewRevDescs"

    End Sub
    ''' <summary>
    ''' Handles Enter on a blank box as "keep the original description".
    ''' </summary>
    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If Trim(Text1.Text) = "" Then
            ' When Text1 is blank or only spaces, Enter copies Label3.Text in, marks Label2 green
            ' at once, and moves focus to Command1.
            If KeyAscii = 13 Then Text1.Text = Label3.Text : Label2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000) : Command1.Select() : Command1.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
        ' Runs after every key so Command1's enabled state follows the text.
        CheckReady()
    End Sub
    Private Sub Text1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        ' Trim means a description of only spaces counts as empty and leaves Label2 red.
        If Trim(Text1.Text) = "" Then
            Label2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Else
            Label2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        End If
        ' Key code 112 is F1, which opens help; 13 is Enter, which moves focus to Command1.
        If KeyCode = 112 Then
            PDM1.LaunchUserHelp()
        ElseIf KeyCode = 13 Then
            Command1.Select() : Command1.Focus()
        End If
        CheckReady()

    End Sub
    Private Sub Text1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Text1.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewRevDescs"

    End Sub

    Private Sub Command1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Command1.KeyDown
        On Error Resume Next
        ' Enter or Space pressed on Continue accepts the dialog, but an empty description blocks it and
        ' sends focus back to the text box.
        If e.KeyCode <> System.Windows.Forms.Keys.Return And e.KeyCode <> System.Windows.Forms.Keys.Space Then Exit Sub
        ' An empty description blocks the close and returns focus to Text1 with a hint that Enter
        ' copies the old text.
        If Text1.Text = "" Then MsgBox("Must enter new description.  (Press 'ENTER' to copy from old description)") : Text1.Focus() : Exit Sub
        ' Me.Close then raises FormClosed, which assigns both values again from the same,
        ' unchanged controls.
        NewDescription = Text1.Text
        NewDisposition = Trim$(Str(Check1.CheckState + 2 * Check2.CheckState + 4 * Check3.CheckState + 8 * Check4.CheckState + 16 * Check5.CheckState + 32 * Check6.CheckState + 64 * Check7.CheckState + 128 * Check8.CheckState))
        Me.Close()

    End Sub

    Private Sub Check_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Check1.KeyUp, Check2.KeyUp, Check3.KeyUp, Check4.KeyUp, Check5.KeyUp, Check6.KeyUp, Check7.KeyUp, Check8.KeyUp
        On Error Resume Next
        ' The space bar toggles a box without a mouse event, so the same rules run here.
        If e.KeyCode <> System.Windows.Forms.Keys.Space Then Exit Sub
        ' e is passed as Nothing; none of the MouseUp handlers read it, they only read the boxes'
        ' states.
        If sender Is Check1 Then Check1_MouseUp(sender, Nothing)
        If sender Is Check2 Then Check2_MouseUp(sender, Nothing)
        If sender Is Check3 Then Check3_MouseUp(sender, Nothing)
        If sender Is Check4 Then Check4_MouseUp(sender, Nothing)
        If sender Is Check5 Then Check5_MouseUp(sender, Nothing)
        If sender Is Check6 Then Check6_MouseUp(sender, Nothing)
        If sender Is Check7 Then Check7_MouseUp(sender, Nothing)
        If sender Is Check8 Then Check8_MouseUp(sender, Nothing)
    End Sub

    Private Sub Command1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Command1.MouseDown

    End Sub

    ''' <summary>
    ''' The MouseUp handlers share one set of rules: at most one of Check1, Check3 and Check6; at
    ''' most one of Check2, Check7 and Check8; Check4 with anything except Check5; and Check5 only
    ''' alone. Checking a box clears the boxes it conflicts with. Clearing them from code does not
    ''' raise their MouseUp, so nothing repeats.
    ''' </summary>
    Private Sub Check1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Check1.MouseUp
        On Error Resume Next
        If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then Check3.CheckState = System.Windows.Forms.CheckState.Unchecked : Check5.CheckState = System.Windows.Forms.CheckState.Unchecked : Check6.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' The states add to zero only when no box is checked; then Frame4 goes red, otherwise
        ' green. Example: after checking Check5, all others are cleared but the sum is 1, so
        ' Frame4 is green.
        If Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState = 0 Then
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Else
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        End If

        CheckReady()
    End Sub

    Private Sub Check2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Check2.MouseUp
        On Error Resume Next
        ' Clears Check7 and Check8 (Check2's group) and Check5, which excludes everything.
        If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then Check5.CheckState = System.Windows.Forms.CheckState.Unchecked : Check8.CheckState = System.Windows.Forms.CheckState.Unchecked : Check7.CheckState = System.Windows.Forms.CheckState.Unchecked
        If Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState = 0 Then
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Else
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        End If

        CheckReady()
    End Sub

    Private Sub Check3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Check3.MouseUp
        On Error Resume Next
        ' Clears Check1 and Check6 from the same group, and Check5.
        If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then Check1.CheckState = System.Windows.Forms.CheckState.Unchecked : Check5.CheckState = System.Windows.Forms.CheckState.Unchecked : Check6.CheckState = System.Windows.Forms.CheckState.Unchecked
        If Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState = 0 Then
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Else
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        End If

        CheckReady()
    End Sub

    Private Sub Check4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Check4.MouseUp
        On Error Resume Next
        ' Check4 conflicts only with Check5, so it can be combined with one box from each group.
        If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then Check5.CheckState = System.Windows.Forms.CheckState.Unchecked

        If Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState = 0 Then
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Else
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        End If

        CheckReady()
    End Sub

    Private Sub Check5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Check5.MouseUp
        On Error Resume Next
        ' Check5 clears all seven other boxes, so its code is always 16 on its own.
        If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then Check2.CheckState = System.Windows.Forms.CheckState.Unchecked : Check3.CheckState = System.Windows.Forms.CheckState.Unchecked : Check1.CheckState = System.Windows.Forms.CheckState.Unchecked : Check6.CheckState = System.Windows.Forms.CheckState.Unchecked : Check4.CheckState = System.Windows.Forms.CheckState.Unchecked : Check7.CheckState = System.Windows.Forms.CheckState.Unchecked : Check8.CheckState = System.Windows.Forms.CheckState.Unchecked

        If Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState = 0 Then
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Else
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        End If

        CheckReady()
    End Sub

    Private Sub Check6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Check6.MouseUp
        On Error Resume Next
        ' Clears Check1 and Check3 from the same group, and Check5.
        If Check6.CheckState = System.Windows.Forms.CheckState.Checked Then Check3.CheckState = System.Windows.Forms.CheckState.Unchecked : Check5.CheckState = System.Windows.Forms.CheckState.Unchecked : Check1.CheckState = System.Windows.Forms.CheckState.Unchecked

        If Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState = 0 Then
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Else
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        End If

        CheckReady()
    End Sub

    ''' <summary>
    ''' Enables Command1 only when both colour flags are green, meaning there is a description and
    ''' at least one disposition box.
    ''' </summary>
    Private Sub CheckReady()
        On Error Resume Next
        ' Both sides come from the same FromOle call, so the colours compare equal only when a
        ' handler set that exact green.
        If Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000) And Label2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000) Then Command1.Enabled = True Else Command1.Enabled = False
    End Sub

    ''' <summary>
    ''' Checks the input again before closing: a description first, then at least one disposition
    ''' box. Each failure shows a message, moves focus to the control to fix, and leaves the form
    ''' open.
    ''' </summary>
    Private Sub Command1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Command1.MouseUp
        On Error Resume Next
        If Text1.Text = "" Then MsgBox("Must enter new description.  (Press 'ENTER' to copy from old description)") : Text1.Focus() : Exit Sub
        ' All eight boxes unchecked gives a disposition code of 0, which is refused here; focus
        ' goes to Check1.
        If Check1.CheckState = System.Windows.Forms.CheckState.Unchecked And Check2.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3.CheckState = System.Windows.Forms.CheckState.Unchecked And Check4.CheckState = System.Windows.Forms.CheckState.Unchecked And Check5.CheckState = System.Windows.Forms.CheckState.Unchecked And Check6.CheckState = System.Windows.Forms.CheckState.Unchecked And Check7.CheckState = System.Windows.Forms.CheckState.Unchecked And Check8.CheckState = System.Windows.Forms.CheckState.Unchecked Then MsgBox("Must choose a 'Disposition' option") : Check1.Focus() : Exit Sub
        NewDescription = Text1.Text

        ' The same weighted sum as in FormClosed, e.g. Check1 with Check7 gives 1 + 64 = 65.
        NewDisposition = Trim$(Str(Check1.CheckState + 2 * Check2.CheckState + 4 * Check3.CheckState + 8 * Check4.CheckState + 16 * Check5.CheckState + 32 * Check6.CheckState + 64 * Check7.CheckState + 128 * Check8.CheckState))
        Me.Close()
    End Sub

    Private Sub Check7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Check7.MouseUp
        On Error Resume Next
        ' Clears Check2 and Check8 from the same group, and Check5.
        If Check7.CheckState = System.Windows.Forms.CheckState.Checked Then Check5.CheckState = System.Windows.Forms.CheckState.Unchecked : Check8.CheckState = System.Windows.Forms.CheckState.Unchecked : Check2.CheckState = System.Windows.Forms.CheckState.Unchecked

        If Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState = 0 Then
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Else
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        End If
        CheckReady()


    End Sub

    Private Sub Check8_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Check8.MouseUp
        On Error Resume Next
        ' Clears Check2 and Check7 from the same group, and Check5.
        If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then Check5.CheckState = System.Windows.Forms.CheckState.Unchecked : Check7.CheckState = System.Windows.Forms.CheckState.Unchecked : Check2.CheckState = System.Windows.Forms.CheckState.Unchecked

        If Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState = 0 Then
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        Else
            Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        End If
        CheckReady()


    End Sub

End Class
