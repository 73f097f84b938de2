' Event handlers for the BOM edit form: a preference checkbox saved through ADVAPI32.RegSetValue,
' press-and-hold auto-repeat for the up and down buttons, F3 find-next searches over the grid, and
' option toggles on the Reports menu that reopen the menu after each click. The auto-repeat uses
' the form fields rptbut and rptseq, which the MouseDown handlers set before starting Timer1 and
' which the Tick handler reads. The two search boxes run the same find-next loop over different
' grid columns.
Option Strict Off
Option Explicit On
Imports System
Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes YES or NO under the value name BOMrefsUcase to match the new check state, then gives
    ''' focus back to txtRefs so typing can go on; errors from the write are ignored.
    ''' </summary>
    Private Sub chkUcase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUcase.Click
        On Error Resume Next
        If (chkUcase.CheckState = System.Windows.Forms.CheckState.Checked) Then
            ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "BOMrefsUcase", "YES")
        Else
            ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "BOMrefsUcase", "NO")
        End If
        txtRefs.Focus()
    End Sub


    ''' <summary>
    ''' Each tick raises rptseq, and ticks one to three do nothing, so holding a button gives a
    ''' pause of three timer intervals. From the fourth tick on, every tick clicks the button named
    ''' in rptbut once, and any value other than "UP" clicks cmdDn.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next

        rptseq = rptseq + 1
        If rptseq > 3 Then
            If (rptbut = "UP") Then
                cmdUp.PerformClick()
            Else
                cmdDn.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resetting rptseq restarts the pause before repeating, and the MouseUp handler stops the
    ''' timer, so releasing the button ends the repeat.
    ''' </summary>
    Private Sub cmdUp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdUp.MouseDown
        On Error Resume Next
        rptbut = "UP"
        rptseq = 0
        Timer1.Enabled = True
    End Sub

    Private Sub cmdUp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdUp.MouseUp
        On Error Resume Next
        Timer1.Enabled = False
    End Sub

    Private Sub cmdDn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdDn.MouseDown
        On Error Resume Next
        rptbut = "DN"
        rptseq = 0
        Timer1.Enabled = True
    End Sub

    Private Sub cmdDn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdDn.MouseUp
        On Error Resume Next
        Timer1.Enabled = False
    End Sub


    Private Sub txtRefs_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefs.MouseEnter
        On Error Resume Next
        PDM1.HelpID = "EditBOM"
    End Sub

    Private Sub txtRefs_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefs.TextChanged

    End Sub

    ''' <summary>
    ''' On F3, finds the next row whose column 2 text contains the search text, ignoring case and
    ''' surrounding spaces. The search starts one row below the selected row, so pressing F3 again
    ''' moves to the next match. It does not wrap to the top, and if nothing matches from there, no
    ''' row stays selected. With blank search text, the only effects are clearing the selection and
    ''' disabling toolbar items 4 to 6.
    ''' </summary>
    Private Sub txtSchPN_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSchPN.KeyUp
        Dim i As Integer
        Dim iStartrow As Integer
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.F3
                On Error Resume Next
                If GridBom.SelectedRows.Count > 0 Then
                    iStartrow = GridBom.SelectedRows(0).Index + 1
                Else
                    iStartrow = 0
                End If
                Me.Toolbar1.Items(4).Enabled = False
                Me.Toolbar1.Items(5).Enabled = False
                Me.Toolbar1.Items(6).Enabled = False
                If GridBom.SelectedRows.Count > 0 Then
                    GridBom.SelectedRows(0).Selected = False
                End If
                If Trim(txtSchPN.Text) <> "" Then
                    For i = iStartrow To GridBom.RowCount - 1
                        ' Convert.ToString turns an empty cell into empty text so the comparison
                        ' can run, and InStr returns 0 when the text is not found.
                        If InStr(UCase(Convert.ToString(GridBom.Rows(i).Cells(2).Value)), UCase(Trim(txtSchPN.Text))) > 0 Then
                            GridBom.Rows(i).Selected = True
                            ' Scrolls so the matched row becomes the top visible row of the grid.
                            GridBom.FirstDisplayedScrollingRowIndex = i
                            Exit For
                        End If
                    Next
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Same find-next behaviour as txtSchPN_KeyUp, but matching against column 4.
    ''' </summary>
    Private Sub txtSchDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSchDesc.KeyUp
        Dim i As Integer
        Dim iStartrow As Integer
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.F3
                On Error Resume Next
                If GridBom.SelectedRows.Count > 0 Then
                    iStartrow = GridBom.SelectedRows(0).Index + 1
                Else
                    iStartrow = 0
                End If
                Me.Toolbar1.Items(4).Enabled = False
                Me.Toolbar1.Items(5).Enabled = False
                Me.Toolbar1.Items(6).Enabled = False
                If GridBom.SelectedRows.Count > 0 Then
                    GridBom.SelectedRows(0).Selected = False
                End If
                If Trim(txtSchDesc.Text) <> "" Then
                    For i = iStartrow To GridBom.RowCount - 1
                        If InStr(UCase(Convert.ToString(GridBom.Rows(i).Cells(4).Value)), UCase(Trim(txtSchDesc.Text))) > 0 Then
                            GridBom.Rows(i).Selected = True
                            GridBom.FirstDisplayedScrollingRowIndex = i
                            Exit For
                        End If
                    Next
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs the export, and any error it raises is ignored.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        EvbefenBOMsExport()
    End Sub


    Private Sub cmdDel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.CheckedChanged

    End Sub

    Private Sub cmdAdd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.CheckedChanged

    End Sub

    Private Sub cmdUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.CheckedChanged

    End Sub

    Private Sub TextFormatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Toggles the minimum-cost option. Unchecking re-enables the pick-list report only while
    ''' PDM1.OpenBOMKey is not empty. Checking happens only when mnuCost is checked, and it then
    ''' disables the pick-list and redline items. If mnuCost is unchecked, clicking an unchecked
    ''' item changes nothing.
    ''' </summary>
    Private Sub mnuMinCost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMinCost.Click
        On Error Resume Next
        If mnuMinCost.Checked = True Then
            If PDM1.OpenBOMKey <> "" Then
                mnuReportPickList.Enabled = True
            End If
            mnuMinCost.Checked = False
        Else
            If mnuCost.Checked = True Then
                mnuReportPickList.Enabled = False
                mnuRedline.Enabled = False
                mnuMinCost.Checked = True
            End If
        End If
        ' Pending messages are processed first so the Reports menu opens again after the menu has
        ' closed.
        Application.DoEvents()
        ' BeginInvoke queues ShowDropDown to run after this click handler returns, which is after
        ' the menu's own closing.
        BeginInvoke(New MethodInvoker(AddressOf mnuReport.ShowDropDown))
    End Sub
    ''' <summary>
    ''' Prints the BOM as plain text when mnuTextfrmt is checked and in the Excel format otherwise;
    ''' the first argument is always empty here.
    ''' </summary>
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        On Error Resume Next
        If mnuTextfrmt.Checked Then
            BOMPrint("", "TEXT")
        Else
            BOMPrint("", "EXCEL")
        End If
    End Sub


    ''' <summary>
    ''' mnuTextfrmt and mnuTabbedfrmt are kept as a pair, and clicking either one sets the two to
    ''' opposite states. The Reports menu is then reopened in the same way as in mnuMinCost_Click.
    ''' </summary>
    Private Sub mnuTextfrmt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTextfrmt.Click
        On Error Resume Next
        If mnuTextfrmt.Checked = True Then
            mnuTextfrmt.Checked = False
            mnuTabbedfrmt.Checked = True
        Else
            mnuTextfrmt.Checked = True
            mnuTabbedfrmt.Checked = False
        End If
        Application.DoEvents()
        BeginInvoke(New MethodInvoker(AddressOf mnuReport.ShowDropDown))
    End Sub

    Private Sub mnuTabbedfrmt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTabbedfrmt.Click

        On Error Resume Next
        If mnuTabbedfrmt.Checked = True Then
            mnuTextfrmt.Checked = True
            mnuTabbedfrmt.Checked = False
        Else
            mnuTextfrmt.Checked = False
            mnuTabbedfrmt.Checked = True
        End If
        Application.DoEvents()
        BeginInvoke(New MethodInvoker(AddressOf mnuReport.ShowDropDown))
    End Sub

    ''' <summary>
    ''' Toggles labour cost, which needs no other option to be checked first. Checking it disables
    ''' the pick-list and redline items. Unchecking it also clears mnuMinCost when mnuCost is off,
    ''' and it re-enables the pick list only while a BOM key is open.
    ''' </summary>
    Private Sub mnuLabCost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLabCost.Click

        On Error Resume Next
        If mnuLabCost.Checked = True Then
            If PDM1.OpenBOMKey <> "" Then
                mnuReportPickList.Enabled = True
            End If
            mnuLabCost.Checked = False
            If mnuCost.Checked = False Then
                mnuMinCost.Checked = False
            End If

        Else
            mnuReportPickList.Enabled = False
            mnuRedline.Enabled = False
            mnuLabCost.Checked = True
        End If
        Application.DoEvents()
        BeginInvoke(New MethodInvoker(AddressOf mnuReport.ShowDropDown))
    End Sub

    ''' <summary>
    ''' Shows frmimport modally, so this handler returns only after that form closes.
    ''' </summary>
    Private Sub mnuImpInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImpInfo.Click
        On Error Resume Next
        frmimport.ShowDialog()

    End Sub

    Private Sub GridBom_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridBom.CellContentClick

    End Sub
End Class
