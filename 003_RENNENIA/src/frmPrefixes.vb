' Edits the list of part-number prefixes shown in Gridprfx and saved to parts\rennenia.PRF under
' NetworkDrive. Typing in txtPrefix searches the grid, and an exact match loads that row as if it
' were clicked, which switches cmdUpdate to "Update"; with no match the button stays "Add".
' cmdUpdate and cmdDelete change the grid, rewrite the whole file from it with WriteFileGridData,
' then reload the grid with LoadPrefixGridData. Before deleting, the form scans the prefix's own
' part file and warns if any part in it is listed. The prefix column width persists in PFXcol0
' between openings, and every handler runs under On Error Resume Next, so a failing statement is
' skipped rather than raised.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmPrefixes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works as a push button built on a toggle. A click turns the control Checked, the guard sets
    ''' it back to Unchecked, and that change raises this event a second time, so the body below
    ''' runs once per click, on the Unchecked pass.
    ''' </summary>
    Private Sub cmdDelete_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.CheckStateChanged
        Dim prfxtoKill As String
        Dim msg As String
        Dim partpath As String
        Dim msgResponse As MsgBoxResult

        On Error Resume Next
        If cmdDelete.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdDelete.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If
        ' The prefix comes from the first cell of the first selected row.
        prfxtoKill = Gridprfx.SelectedRows(0).Cells(0).Value.ToString
        msgResponse = MsgBox("Confirm deletion of prefix '" & prfxtoKill & "'.", MsgBoxStyle.OkCancel)
        If msgResponse = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        'check if prefix has any active part numbers associated with it
        partpath = NetworkDrive & "parts\" & Trim(prfxtoKill) & ".DAT"
        ' The part list file is named after the prefix in the selected row. With prefix "AB", the
        ' path ends in parts\AB.DAT.
        Call LoadfiletoList(partpath, lstfile)
        Dim i As Integer
        Dim partno As String
        ' Each line of the part file goes through GetLineArg (argument 1) and ConverDocToPN. The
        ' first result that IsListedPN accepts raises a single warning, and Yes leaves the loop,
        ' so the user is asked only once. With no listed part numbers, deletion goes ahead after
        ' the first confirmation alone.
        For i = 0 To lstfile.Items.Count - 1
            partpath = lstfile.Items(i).ToString
            partno = ConverDocToPN(GetLineArg(partpath, 1S))
            If IsListedPN(partno) = True Then
                msgResponse = MsgBox("WARNING!  This prefix contains listed part numbers.  Deleting the prefix will cause those part numbers and all associated documents to " & "be inaccessible.  If prefix is deleted, re-create prefix to regain access to these part numbers and documents.  CONTINUE?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical)
                If msgResponse = MsgBoxResult.No Then
                    Exit Sub
                End If
                Exit For
            End If
        Next i
        ' The file is rewritten from the whole grid after the row is removed, so the prefix drops
        ' out of rennenia.PRF. This handler leaves the prefix's .DAT file in place, which is why
        ' re-creating the prefix regains access.
        Gridprfx.Rows.Remove(Gridprfx.SelectedRows(0))
        msg = NetworkDrive & "parts\rennenia.PRF"
        Call WriteFileGridData(msg, Gridprfx, False)
        ' Clearing txtPrefix raises txtPrefix_TextChanged, which puts the form back into Add mode
        ' before the grid is reloaded.
        cmdDelete.Visible = False
        txtPrefix.Text = ""
        txtDesc.Text = ""
        Call LoadPrefixGridData(Gridprfx)
    End Sub

    Private Sub cmdDelete_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdDelete.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            Call LaunchUserHelp()
        End If
    End Sub

    Private Sub cmdDelete_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdDelete.MouseMove

        On Error Resume Next
        ' Records the help topic name on PDM1 while the pointer is over this control; the F1
        ' handlers call LaunchUserHelp.
        PDM1.HelpID = "PrefixEditor"
    End Sub

    Private Sub cmdExit_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.CheckStateChanged

        On Error Resume Next
        ' Closes on any state change of the toggle, so the first click closes the form.
        Me.Close()
    End Sub

    Private Sub cmdExit_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdExit.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            Call LaunchUserHelp()
        End If
    End Sub

    Private Sub cmdExit_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdExit.MouseMove

        On Error Resume Next
        PDM1.HelpID = "PrefixEditor"
    End Sub

    ''' <summary>
    ''' Uses the same toggle guard as Delete. The caption picks the action: txtPrefix_TextChanged
    ''' sets "Add" when the typed prefix matches no row, and Gridprfx_CellMouseClick sets "Update"
    ''' when a row is loaded.
    ''' </summary>
    Private Sub cmdUpdate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdate.CheckStateChanged
        Dim msg As String
        Dim drow(2) As String

        On Error Resume Next
        If cmdUpdate.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdUpdate.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If
        If cmdUpdate.Text = "Add" Then
            drow(0) = txtPrefix.Text
            drow(1) = txtDesc.Text
            Gridprfx.Rows.Add(drow)
        ElseIf cmdUpdate.Text = "Update" Then
            ' Any edit of txtPrefix that stops matching a row switches the caption back to "Add".
            ' In practice, then, this writes the new description onto the row whose prefix is
            ' typed.
            Gridprfx.SelectedRows(0).Cells(0).Value = txtPrefix.Text
            Gridprfx.SelectedRows(0).Cells(1).Value = txtDesc.Text
        End If
        msg = NetworkDrive & "parts\rennenia.PRF"
        Call WriteFileGridData(msg, Gridprfx, False)
        cmdDelete.Visible = False
        cmdUpdate.Enabled = False
        txtPrefix.Text = ""
        txtDesc.Text = ""
        Call LoadPrefixGridData(Gridprfx)
    End Sub

    Private Sub cmdUpdate_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdUpdate.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            Call LaunchUserHelp()
        End If
    End Sub

    Private Sub cmdUpdate_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdUpdate.MouseMove

        On Error Resume Next
        PDM1.HelpID = "PrefixEditor"
    End Sub

    Private Sub frmPrefixes_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call initializeform(Me)

        txtPrefix.Text = ""
        txtDesc.Text = ""
        txtDesc.Enabled = False
        cmdDelete.Visible = False
        cmdUpdate.Enabled = False
        cmdUpdate.Text = "Add"

        Call LoadPrefixGridData(Gridprfx)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' PFXcol0 holds the prefix column width in twips across openings. It is raised to at least
        ' 500 twips and then converted to pixels; for example, 500 twips at 15 twips per pixel
        ' gives about 33 pixels.
        If PFXcol0 < 500 Then PFXcol0 = 500
        GPprfx.Width = CInt(VB6.TwipsToPixelsX(PFXcol0))
        GPdesc.Width = Me.Width
        txtPrefix.Select()
        txtPrefix.Focus()
    End Sub

    Private Sub frmPrefixes_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        On Error Resume Next
        ' Saves the current width back in twips so the next Load restores it.
        PFXcol0 = CInt(VB6.PixelsToTwipsX(GPprfx.Width))
    End Sub

    Private Sub Label1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove

        On Error Resume Next
        PDM1.HelpID = "PrefixEditor"
    End Sub

    Private Sub Label2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove

        On Error Resume Next
        PDM1.HelpID = "PrefixEditor"
    End Sub

    Private Sub Label3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseMove

        On Error Resume Next
        PDM1.HelpID = "PrefixEditor"
    End Sub

    Private Sub txtDesc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.TextChanged

        On Error Resume Next
        ' The button is enabled only when the prefix has exactly prfxcharlen characters.
        If VB.Len(txtPrefix.Text) = prfxcharlen Then cmdUpdate.Enabled = True
    End Sub

    Private Sub txtDesc_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        On Error Resume Next
        ' In Add mode, Enter calls the button handler directly. The button is Unchecked at that
        ' point, so the handler passes its toggle guard and adds the row; focus then returns to
        ' txtPrefix for the next entry.
        If cmdUpdate.Text = "Add" Then
            If KeyAscii = 13 Then
                cmdUpdate_CheckStateChanged(cmdUpdate, New System.EventArgs())
                txtPrefix.Focus()
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            Call LaunchUserHelp()
        End If
    End Sub

    Private Sub txtDesc_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtDesc.MouseMove

        On Error Resume Next
        PDM1.HelpID = "PrefixEditor"
    End Sub

    Private Sub txtPrefix_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrefix.TextChanged
        Dim i As Integer

        On Error Resume Next
        ' Any change to the prefix resets the form: the description is cleared, the button is
        ' disabled and Delete is hidden, unless a match is found below.
        txtDesc.Text = ""
        cmdUpdate.Enabled = False
        cmdDelete.Visible = False
        For i = 0 To Gridprfx.Rows.Count - 1
            ' Compares the typed text with the first prfxcharlen characters of each row's prefix.
            ' On a match the row is selected, scrolled into view and loaded by a synthesized left
            ' click on column 0, which sets Update mode and shows Delete.
            If txtPrefix.Text = VB.Left(Gridprfx.Rows(i).Cells(0).Value.ToString, prfxcharlen) Then
                Gridprfx.Rows(i).Selected = True
                Gridprfx.FirstDisplayedScrollingRowIndex = i
                Call Gridprfx_CellMouseClick(Gridprfx, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, i, 0, 0, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
                Gridprfx.CurrentCell = Gridprfx(0, i)
                Exit Sub
            ElseIf txtPrefix.Text = VB.Left(Gridprfx.Text, VB.Len(txtPrefix.Text)) Then
                Exit Sub
            End If
        Next i
        ' No row matched, so the form stays in Add mode. A description can be typed only once the
        ' prefix is full length: with prfxcharlen 3, "AB" keeps txtDesc disabled and "ABC" enables
        ' it.
        cmdUpdate.Text = "Add"
        If VB.Len(txtPrefix.Text) = prfxcharlen Then
            txtDesc.Enabled = True
        Else
            txtDesc.Enabled = False
        End If
    End Sub

    Private Sub txtPrefix_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrefix.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        On Error Resume Next
        ' Backspace (code 8, the same value as Keys.Back) always passes.
        If KeyAscii = System.Windows.Forms.Keys.Back Then
        ElseIf VB.Len(txtPrefix.SelectedText) = 0 And VB.Len(txtPrefix.Text) > prfxcharlen - 1 Then
            If KeyAscii = System.Windows.Forms.Keys.Enter And cmdUpdate.Text = "Add" Then
                txtDesc.Focus()
            End If
            KeyAscii = 0
        Else
            ' Otherwise the character is upper-cased and kept only if it is A–Z, 0–9 or a
            ' backtick; for example, 'b' becomes 'B' and '-' is dropped.
            KeyAscii = Asc(UCase(Chr(KeyAscii)))
            If Not CBool(CStr(Chr(KeyAscii)) Like "[A-Z0-9`]") Then KeyAscii = 0
        End If
        ' A zero code becomes Chr(0) and Handled is set, so the TextBox ignores the key.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPrefix_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPrefix.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            Call LaunchUserHelp()
        End If
    End Sub

    Private Sub txtPrefix_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtPrefix.MouseMove

        On Error Resume Next
        PDM1.HelpID = "PrefixEditor"
    End Sub

    Private Sub Gridprfx_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles Gridprfx.CellMouseClick

        On Error Resume Next
        ' A header click has row index -1 and is ignored.
        If e.RowIndex = -1 Then Exit Sub
        ' Setting txtPrefix can raise txtPrefix_TextChanged, which clears txtDesc, so txtDesc is
        ' filled afterwards. cmdUpdate is disabled last because filling txtDesc enables it through
        ' txtDesc_TextChanged, so a freshly loaded row starts with the button off until the
        ' description is edited.
        txtPrefix.Text = Gridprfx.Rows(e.RowIndex).Cells(0).Value.ToString
        txtDesc.Text = Gridprfx.Rows(e.RowIndex).Cells(1).Value.ToString
        cmdUpdate.Enabled = False
        cmdUpdate.Text = "Update"
        cmdDelete.Visible = True
        If Gridprfx.Rows.Count > 0 Then txtDesc.Enabled = True
    End Sub

    Private Sub Gridprfx_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Gridprfx.KeyUp

        On Error Resume Next
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            Call LaunchUserHelp()
        End If
    End Sub

    Private Sub Gridprfx_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gridprfx.MouseEnter

        On Error Resume Next
        PDM1.HelpID = "PrefixEditor"
        ' Focus follows the pointer: the grid takes it on enter, and txtPrefix gets it back on
        ' leave so that typing goes to the prefix box.
        Gridprfx.Focus()
    End Sub

    Private Sub Gridprfx_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gridprfx.MouseLeave

        On Error Resume Next
        txtPrefix.Focus()
    End Sub

    ''' <summary>
    ''' Left empty; this button's work is done in cmdExit_CheckStateChanged.
    ''' </summary>
    Private Sub cmdExit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.CheckedChanged

    End Sub

    ''' <summary>
    ''' Left empty; deletion runs from cmdDelete_CheckStateChanged.
    ''' </summary>
    Private Sub cmdDelete_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.CheckedChanged

    End Sub

    ''' <summary>
    ''' Left empty; adding and updating run from cmdUpdate_CheckStateChanged.
    ''' </summary>
    Private Sub cmdUpdate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUpdate.CheckedChanged

    End Sub
End Class
