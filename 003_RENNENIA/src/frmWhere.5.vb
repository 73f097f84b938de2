' Event handlers for a where-used search form with three tabs: part search on TabPage1, and prefix
' and list searches on TabPage3 and TabPage2. Most handlers rebuild a search key into the shared
' WhereKey, WhereKey2 or WhereQty from the part and revision boxes. They then re-decide whether
' cmdSearch is enabled, based on the key and on which scope checkboxes are ticked. The shared
' searchinprogress flag stops keystrokes and grid edits from changing the key while a search runs.
' Every handler starts with On Error Resume Next, so a failing statement is skipped silently and
' execution continues.
Option Strict Off
Option Explicit On


Partial Friend Class frmWhere
    Inherits System.Windows.Forms.Form

	Public WithEvents lstPrefixes As System.Windows.Forms.ListBox
	Public WithEvents txtRev As System.Windows.Forms.TextBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents lblRev As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblCat As System.Windows.Forms.Label

    ''' <summary>
    ''' Uppercases each typed character unless a search is running, so part numbers are entered in
    ''' capitals, e.g. "a" arrives as "A".
    ''' </summary>
    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If searchinprogress = False Then
            KeyAscii = Asc(UCase(Chr(KeyAscii)))
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        ' A character code of 0 is marked handled so nothing is inserted.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' On F1 this opens help and does nothing else. Otherwise it rebuilds WhereKey and re-checks
    ''' whether Search may be enabled.
    ''' </summary>
    Private Sub Text1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
            Exit Sub
        End If
        If searchinprogress = True Then Exit Sub
        ' Old results are cleared because they no longer match the key being typed.
        GridWhr.Rows.Clear()
        ' With IncludeRev set, the part box text is the key as is. Otherwise a revision other than
        ' empty or "NO REV" (any case) is appended after revsepform and the result is uppercased,
        ' e.g. part "ABC" with revision "b" gives UCase("ABC" & revsepform & "b").
        If IncludeRev = True Then
            WhereKey = Text1.Text
        Else
            If txtRev.Text <> "" And UCase(txtRev.Text) <> "NO REV" Then
                WhereKey = UCase(Text1.Text & revsepform & txtRev.Text)
            Else
                WhereKey = Text1.Text
            End If
        End If


        ' Search starts disabled and is re-enabled only when the active mode's condition passes.
        cmdSearch.Enabled = False
        If chkRange.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' In range mode both ends must pass IsPN. WhereKey2 is kept current by the range
            ' boxes' KeyUp handlers.
            If IsPN(WhereKey) = True And IsPN(WhereKey2) = True Then
                cmdSearch.Enabled = True
            End If
        Else
            ' A CheckState of 1 is Checked. In quantity mode any non-empty text enables Search,
            ' and the value is not checked here.
            If chkqty.CheckState = 1 Then
                If Text1.Text <> "" Then
                    cmdSearch.Enabled = True
                End If
            Else
                ' CheckState converts to 0 for unchecked and 1 or 2 otherwise, so a sum above 0
                ' means at least one of the four scope boxes is ticked.
                If IsListedPN(WhereKey) = True And CInt(chkAllBOMs.CheckState) + CInt(Check2.CheckState) + CInt(Check3.CheckState) + CInt(Check4.CheckState) > 0 Then
                    cmdSearch.Enabled = True
                End If
            End If
        End If
        lblSearch.text = ""
    End Sub

    ''' <summary>
    ''' Hovering sets the shared HelpID to "WhereUsedUtility".
    ''' </summary>
    Private Sub Text1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Text1.MouseMove
        On Error Resume Next
        HelpID = "WhereUsedUtility"
    End Sub

    ''' <summary>
    ''' Enables Search on the tab that uses Text2 when that text is non-empty and at least one of
    ''' its five checkboxes is ticked. WhereKey is not touched.
    ''' </summary>
    Private Sub Text2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text2.TextChanged
        On Error Resume Next
        If Text2.Text <> "" And CInt(Check5.CheckState) + CInt(Check6.CheckState) + CInt(Check7.CheckState) + CInt(Check12.CheckState) + CInt(Check13.CheckState) > 0 Then
            cmdSearch.Enabled = True
        Else
            cmdSearch.Enabled = False
        End If
        lblSearch.text = ""
    End Sub


    ''' <summary>
    ''' Same uppercasing as Text1_KeyPress.
    ''' </summary>
    Private Sub txtRev_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRev.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        On Error Resume Next
        If searchinprogress = False Then
            KeyAscii = Asc(UCase(Chr(KeyAscii)))
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds WhereKey by the same rule as Text1_KeyUp. It has no quantity branch and does not
    ''' clear the grid, so results stay when only the revision changes.
    ''' </summary>
    Private Sub txtRev_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtRev.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
            Exit Sub
        End If
        If searchinprogress = True Then Exit Sub
        If IncludeRev = True Then
            WhereKey = Text1.Text
        Else
            If txtRev.Text <> "" And UCase(txtRev.Text) <> "NO REV" Then
                WhereKey = UCase(Text1.Text & revsepform & txtRev.Text)
            Else
                WhereKey = Text1.Text
            End If
        End If


        cmdSearch.Enabled = False
        If chkRange.CheckState = System.Windows.Forms.CheckState.Checked Then
            If IsPN(WhereKey) = True And IsPN(WhereKey2) = True Then
                cmdSearch.Enabled = True
            End If
        Else
            If IsListedPN(WhereKey) = True And CInt(chkAllBOMs.CheckState) + CInt(Check2.CheckState) + CInt(Check3.CheckState) + CInt(Check4.CheckState) > 0 Then
                cmdSearch.Enabled = True
            End If
        End If
        lblSearch.text = ""
    End Sub

    

    

    ''' <summary>
    ''' Switching tabs re-derives the enable state for the newly selected tab. The Qty and Status
    ''' columns show only on TabPage1.
    ''' </summary>
    Private Sub TabStrip1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabStrip1.MouseClick
        On Error Resume Next
        Dim partstring As String
        If TabStrip1.SelectedTab.Name = TabPage1.Name Then
            Text1.Focus()
            ' The candidate key is built as in Text1_KeyUp but stored in WhereKey only when it
            ' passes IsListedPN. Range and quantity modes are not consulted here.
            If IncludeRev = True Then
                partstring = Text1.Text
            Else
                If txtRev.Text <> "" And UCase(txtRev.Text) <> "NO REV" Then
                    partstring = UCase(Text1.Text & revsepform & txtRev.Text)
                Else
                    partstring = Text1.Text
                End If
            End If
            If IsListedPN(partstring) = True And CInt(chkAllBOMs.CheckState) + CInt(Check2.CheckState) + CInt(Check3.CheckState) + CInt(Check4.CheckState) > 0 Then
                cmdSearch.Enabled = True
                WhereKey = partstring
            Else
                cmdSearch.Enabled = False
            End If
            ColQty.Visible = True
            ColStatus.Visible = True
        ElseIf TabStrip1.SelectedTab.Name = TabPage3.Name Then
            ' The prefix list is reloaded from rennenia.PRF under NetworkDrive every time this tab
            ' or TabPage2 is chosen.
            LoadfiletoList(NetworkDrive & "parts\rennenia.PRF", lstPrefixes)
            Text2.Focus()
            If Text2.Text <> "" And CInt(Check5.CheckState) + CInt(Check6.CheckState) + CInt(Check7.CheckState) + CInt(Check12.CheckState) + CInt(Check13.CheckState) > 0 Then
                cmdSearch.Enabled = True
            Else
                cmdSearch.Enabled = False
            End If
            ColQty.Visible = False
            ColStatus.Visible = False
        ElseIf TabStrip1.SelectedTab.Name = TabPage2.Name Then
            LoadfiletoList(NetworkDrive & "parts\rennenia.PRF", lstPrefixes)
            ' TabPage2 requires text in cmbList and at least one of its six checkboxes ticked.
            If cmbList.Text <> "" And CInt(Check8.CheckState) + CInt(Check9.CheckState) + CInt(Check10.CheckState) + CInt(Check11.CheckState) + CInt(ChkUOM.CheckState) + CInt(chkECO.CheckState) > 0 Then
                cmdSearch.Enabled = True
            Else
                cmdSearch.Enabled = False
            End If
            ColQty.Visible = False
            ColStatus.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Double-clicking a result row on TabPage1 loads that row's part back into the input boxes as
    ''' the next search key.
    ''' </summary>
    Private Sub GridWhr_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridWhr.CellMouseDoubleClick
        On Error Resume Next
        If TabStrip1.SelectedTab.Name <> TabPage1.Name Then
            Exit Sub
        End If

        If searchinprogress = True Then Exit Sub

        Dim partstring As String
        ' The part comes from column 1 of the clicked row.
        partstring = GridWhr.Rows(e.RowIndex).Cells(1).Value.ToString()
        If IncludeRev = False Then
            ' When revisions are kept separate, the text after ", Rev " fills the revision box and
            ' the text before "," fills the part box. Setting Text properties raises no KeyUp, so
            ' the key is rebuilt right here.
            txtRev.Text = GetRightOf(partstring, ", Rev ")
            Text1.Text = GetLeftOf(partstring, ",")
            ' Unlike the KeyUp handlers, this test has no "NO REV" check, and the key is
            ' uppercased even without a revision.
            If txtRev.Text <> "" Then
                partstring = UCase(Text1.Text & revsepform & txtRev.Text)
            Else
                partstring = UCase(Text1.Text)
            End If
        Else
            Text1.Text = partstring
        End If


        ' Only IsListedPN is tested here. The scope checkboxes are not.
        If IsListedPN(partstring) = True Then
            cmdSearch.Enabled = True
            WhereKey = partstring
        Else
            cmdSearch.Enabled = False
        End If

    End Sub

    Private Sub GridWhr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridWhr.KeyDown
        On Error Resume Next
        If searchinprogress = True Then Exit Sub
        ' Delete removes every selected row from the grid. DoEvents lets the wait cursor appear
        ' before the removal loop runs.
        If e.KeyCode = System.Windows.Forms.Keys.Delete Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Application.DoEvents()
            For Each myrow As DataGridViewRow In GridWhr.SelectedRows
                GridWhr.Rows.Remove(myrow)
            Next
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    Private Sub GridWhr_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridWhr.KeyUp
        On Error Resume Next
        If e.KeyCode <> System.Windows.Forms.Keys.F1 Then Exit Sub
        LaunchUserHelp()

    End Sub

    ''' <summary>
    ''' Selecting the grid on hover sends Delete and F1 keystrokes to its handlers. Leaving it hands
    ''' focus back to cmdSearch.
    ''' </summary>
    Private Sub GridWhr_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles GridWhr.MouseEnter
        On Error Resume Next
        HelpID = "WhereUsedUtility"
        GridWhr.Select()
    End Sub

    Private Sub GridWhr_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles GridWhr.MouseLeave
        On Error Resume Next
        cmdSearch.Select()
    End Sub

    ''' <summary>
    ''' Units of measure excludes the other list options. The other checkboxes are cleared, and
    ''' cmbList becomes an editable drop-down filled by LoadUOM, or is emptied when unchecked.
    ''' </summary>
    Private Sub ChkUOM_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChkUOM.MouseUp
        On Error Resume Next
        cmbList.Text = ""
        If ChkUOM.CheckState = System.Windows.Forms.CheckState.Checked Then
            lblList.Text = "Units of Measure"
            LoadUOM(cmbList)
        Else
            lblList.Text = ""
            cmbList.Items.Clear()
        End If
        Check9.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check10.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check8.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check11.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO.CheckState = System.Windows.Forms.CheckState.Unchecked
        cmbList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        ' cmbList.Text was cleared above, so this leaves Search disabled unless LoadUOM has put
        ' text in the box.
        If cmbList.Text <> "" And CInt(Check8.CheckState) + CInt(Check9.CheckState) + CInt(Check10.CheckState) + CInt(Check11.CheckState) + CInt(ChkUOM.CheckState) + CInt(chkECO.CheckState) > 0 Then
            cmdSearch.Enabled = True
        Else
            cmdSearch.Enabled = False
        End If
        lblSearch.text = ""
    End Sub

    ''' <summary>
    ''' The ECO reference option excludes the other list options and empties cmbList. The Simple
    ''' style turns it into a free-text box with no drop-down.
    ''' </summary>
    Private Sub chkECO_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkECO.MouseUp
        On Error Resume Next
        cmbList.Text = ""
        cmbList.Items.Clear()
        Check9.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check10.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check8.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check11.CheckState = System.Windows.Forms.CheckState.Unchecked
        ChkUOM.CheckState = System.Windows.Forms.CheckState.Unchecked
        cmbList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple

        ' The label is set only when the box is checked. Unchecking leaves the previous label text
        ' in place.
        If chkECO.CheckState = System.Windows.Forms.CheckState.Checked Then lblList.Text = CmpnyECOname & " Reference"
        ' The list text was just cleared, so this leaves Search disabled.
        If cmbList.Text <> "" And CInt(Check8.CheckState) + CInt(Check9.CheckState) + CInt(Check10.CheckState) + CInt(Check11.CheckState) + CInt(ChkUOM.CheckState) + CInt(chkECO.CheckState) > 0 Then
            cmdSearch.Enabled = True
        Else
            cmdSearch.Enabled = False
        End If
        lblSearch.text = ""
    End Sub

    ''' <summary>
    ''' Checking chkRange shows the upper-end boxes and disables Search until both ends validate.
    ''' Unchecking hides them and rebuilds the single-part key through CompletePN.
    ''' </summary>
    Private Sub chkRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRange.CheckedChanged
        On Error Resume Next
        Text1.Visible = True
        If IncludeRev = False Then
            txtRev.Visible = True
            lblRev.Visible = True
        End If
        ' Restores the "Part#" label that quantity mode replaces with "Qty".
        Label1.text = "Part#"
        chkqty.CheckState = System.Windows.Forms.CheckState.Unchecked

        If chkRange.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            txtPNrange.Visible = False
            txtRevrange.Visible = False
            ' The key takes the revision box, as in the part and revision boxes' own handlers.
            If IsListedPN(CompletePN(Text1.Text, txtRev.Text)) = True And CInt(chkAllBOMs.CheckState) + CInt(Check2.CheckState) + CInt(Check3.CheckState) + CInt(Check4.CheckState) > 0 Then
                cmdSearch.Enabled = True
                WhereKey = CompletePN(Text1.Text, txtRev.Text)
            Else
                cmdSearch.Enabled = False
            End If
            Check2.Visible = True
            Check3.Visible = True
            lblCat.Visible = True
        Else
            txtPNrange.Visible = True
            If IncludeRev = False Then
                txtRevrange.Visible = True
            End If
            cmdSearch.Enabled = False
            lstRange.Items.Clear()
            ' Focus goes to the lower-end part box if it is empty, otherwise to the upper-end box.
            If Text1.Text = "" Then
                Text1.Select()
            Else
                txtPNrange.Select()
            End If
            ' The Check2 and Check3 scope boxes and their label are hidden in range mode. The sum
            ' tests still include Check2 and Check3.
            Check2.Visible = False
            Check3.Visible = False
            lblCat.Visible = False
        End If

    End Sub

    Private Sub Text1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text1.TextChanged

    End Sub

    ''' <summary>
    ''' Double-clicking selects the whole upper-end text for quick replacement.
    ''' </summary>
    Private Sub txtPNrange_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPNrange.DoubleClick
        On Error Resume Next
        txtPNrange.SelectionStart = 0
        txtPNrange.SelectionLength = Len(txtPNrange.Text)

    End Sub

    ''' <summary>
    ''' Same uppercasing as Text1_KeyPress.
    ''' </summary>
    Private Sub txtPNrange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPNrange.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        On Error Resume Next
        If searchinprogress = False Then
            KeyAscii = Asc(UCase(Chr(KeyAscii)))
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds WhereKey2, the upper end of the range, from txtPNrange and txtRevrange by the same
    ''' revision rule as WhereKey. Both ends are then checked with IsPN rather than IsListedPN.
    ''' </summary>
    Private Sub txtPNrange_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPNrange.KeyUp
        Dim KeyCode As Integer = e.KeyCode
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
            Exit Sub
        End If
        If searchinprogress = True Then Exit Sub
        If IncludeRev = True Then
            WhereKey2 = txtPNrange.Text
        Else
            If txtRevrange.Text <> "" And UCase(txtRevrange.Text) <> "NO REV" Then
                WhereKey2 = UCase(txtPNrange.Text & revsepform & txtRevrange.Text)
            Else
                WhereKey2 = txtPNrange.Text
            End If
        End If

        cmdSearch.Enabled = False
        If IsPN(WhereKey) = True And IsPN(WhereKey2) = True Then
            cmdSearch.Enabled = True
        End If
        lblSearch.text = ""
    End Sub

    ''' <summary>
    ''' Hovering sets the shared HelpID to "WhereUsedUtility".
    ''' </summary>
    Private Sub txtPNrange_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPNrange.MouseMove
        On Error Resume Next
        HelpID = "WhereUsedUtility"
    End Sub

    ''' <summary>
    ''' Mirrors txtPNrange_KeyUp, so an edit to either upper-end box refreshes WhereKey2.
    ''' </summary>
    Private Sub txtRevrange_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtRevrange.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
            Exit Sub
        End If
        If searchinprogress = True Then Exit Sub
        If IncludeRev = True Then
            WhereKey2 = txtPNrange.Text
        Else
            If txtRevrange.Text <> "" And UCase(txtRevrange.Text) <> "NO REV" Then
                WhereKey2 = UCase(txtPNrange.Text & revsepform & txtRevrange.Text)
            Else
                WhereKey2 = txtPNrange.Text
            End If
        End If

        cmdSearch.Enabled = False
        If IsPN(WhereKey) = True And IsPN(WhereKey2) = True Then
            cmdSearch.Enabled = True
        End If
        lblSearch.text = ""
    End Sub

    ''' <summary>
    ''' Toggles quantity mode. Each toggle forces chkAllBOMs on and clears Text1. With quantity mode
    ''' on, the box is relabelled "Qty" and the revision and range boxes are hidden.
    ''' </summary>
    Private Sub chkqty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkqty.CheckedChanged
        On Error Resume Next
        chkAllBOMs.CheckState = System.Windows.Forms.CheckState.Checked
        Text1.text = ""
        If chkqty.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Text1.Visible = True
            If IncludeRev = False Then
                txtRev.Visible = True
                lblRev.Visible = True
            End If
            If IncludeRev = False Then txtRevrange.Visible = True
            Label1.Text = "Part#"
            chkRange.CheckState = System.Windows.Forms.CheckState.Unchecked
            txtPNrange.Visible = False
            txtRevrange.Visible = False
            ' Text1 was cleared above, so this test is made against an empty string.
            If IsListedPN(Text1.Text) = True And CInt(chkAllBOMs.CheckState) + CInt(Check2.CheckState) + CInt(Check3.CheckState) + CInt(Check4.CheckState) > 0 Then
                cmdSearch.Enabled = True
                WhereKey = Text1.Text
            Else
                cmdSearch.Enabled = False
            End If
            Check2.Visible = True
            Check3.Visible = True
            lblCat.Visible = True
            Text1.Select()
        Else
            Text1.Visible = True
            txtRev.Visible = False
            lblRev.Visible = False
            Label1.Text = "Qty"
            chkRange.CheckState = System.Windows.Forms.CheckState.Unchecked
            txtPNrange.Visible = False
            txtRevrange.Visible = False
            ' Text1 is empty at this point, so Search ends disabled here. Text1_KeyUp re-enables
            ' it once a quantity is typed.
            If Text1.Text <> "" And CInt(chkAllBOMs.CheckState) + CInt(Check2.CheckState) + CInt(Check3.CheckState) + CInt(Check4.CheckState) > 0 Then
                cmdSearch.Enabled = True
                ' Val reads the leading number, so "12abc" gives 12 and "abc" gives 0. CInt then
                ' rounds a fraction to the nearest even integer, e.g. 2.5 gives 2.
                WhereQty = CInt(Val(Text1.Text))
            Else
                cmdSearch.Enabled = False
            End If
            Check2.Visible = False
            Check3.Visible = False
            lblCat.Visible = False
            Text1.Select()
        End If

    End Sub

    Private Sub txtPNrange_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPNrange.TextChanged

    End Sub

    Private Sub cmdSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.CheckedChanged
    End Sub

    Private Sub txtRev_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRev.TextChanged

    End Sub

    Private Sub cmdCancel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.CheckedChanged
    End Sub
End Class
