Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.vbStrConv

Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    Private Sub BOMPrint(ByRef filterprfx As String, ByVal frmt As String)
        On Error Resume Next

        Dim n, rcnt As Integer
        Dim key, cs As String
        Dim cr As String
        Dim cnt As Integer = 1 ' BOM counter

        lstPrint.Items.Clear()

        ' delete temp BOM files
        DeleteFile(LocalDataPath & "tempcond.BOM", True)
        DeleteFile(LocalDataPath & "TEMPBOM*.TXT", True)

        ' The walk below reloads GridBom with each child, so the opening key and description are
        ' kept here and restored after the walk.
        OrigKey = OpenBOMKey 'both before strip because starting Key is already stripped
        OrigDesc = OpenBomDescription

        If mnuBOMSingle.Checked = True Then

            If filterprfx = "" Then
                BOMRptScreenHeader(OpenBOMKey, lstPrint, "BOM report for: ", mnuCost.Checked, True, frmt, mnuMinCost.Checked, False)
            Else
                BOMRptScreenHeader(OpenBOMKey, lstPrint, "Filtered (" & filterprfx & ") BOM report for: ", mnuCost.Checked, True, frmt, mnuMinCost.Checked, False)
            End If
            PrintGridBOMtoListData(OpenBOMKey, GridBom, filterprfx, "1", lstPrint, mnuCost.Checked, True, frmt, mnuMinCost.Checked, False)

            OutputBOMReport(cnt, frmt, lstPrint)
            lstPrint.Items.Clear()

        Else
            If mnuBOMAllCond.Checked = True Then
                ' Zero-cost items are appended to the end of the condensed report, so entries from
                ' an earlier run must not carry over.
                frmNull.lstTemp5.Items.Clear()
                If filterprfx = "" Then
                    BOMRptScreenHeader(OpenBOMKey, lstPrint, "Condensed BOM report for: ", mnuCost.Checked, False, frmt, mnuMinCost.Checked, True)
                Else
                    BOMRptScreenHeader(OpenBOMKey, lstPrint, "Condensed & filtered (" & filterprfx & ") BOM report for: ", mnuCost.Checked, False, frmt, mnuMinCost.Checked, True)
                End If
            End If
            EditBOM = "" 'flag to print BOMs to text files instead of updating the grid

            ' initialize Lists used for recursive BOM gather
            lstBOMs.Items.Clear()
            lstBOMs.Items.Add(OpenBOMKey & TB & "1")

            rcnt = 0
            ' Breadth-first walk in which lstBOMs is both queue and result. rcnt is the read
            ' index, and children are appended while walking. The loop ends when the read index
            ' catches up with the count. Nothing is de-duplicated, so a sub-BOM used under two
            ' parents is walked twice, each time with its own multiplier, which the condensed
            ' totals depend on.
            Do
                'Get next BOM parent
                Cursor.Current = Cursors.WaitCursor
                Application.DoEvents()

                key = Trim(GetLineArg(lstBOMs.Items.Item(rcnt).ToString, 1))
                cr = Trim(GetLineArg(lstBOMs.Items.Item(rcnt).ToString, 2))

                ' retrieve current bom to grid
                EditBOM = key
                GridBom.Rows.Clear()
                Label5.Text = "BOM for: " & PDM1.LoadBOMtoGridData(EditBOM, GridBom, List4)

                GridBom.Visible = True
                Label7.Visible = True
                Label8.Visible = True
                txtSchPN.Visible = True
                txtSchDesc.Visible = True

                ' print it if not "All inclusive" condensed BOM
                If mnuBOMAllCond.Checked = True Then
                    ' print to consolidated report using concatenated BOM
                    addtocondbom(List4, cr)
                Else
                    If filterprfx = "" Then
                        BOMRptScreenHeader(EditBOM, lstPrint, "BOM report for: ", mnuCost.Checked, True, frmt, mnuMinCost.Checked, False)
                    Else
                        BOMRptScreenHeader(EditBOM, lstPrint, "Filtered (" & filterprfx & ") BOM report for: ", mnuCost.Checked, True, frmt, mnuMinCost.Checked, False)
                    End If
                    PrintGridBOMtoListData(EditBOM, GridBom, filterprfx, "1", lstPrint, mnuCost.Checked, True, frmt, mnuMinCost.Checked, False)
                    If mnuBOMAll.Checked Then
                        ' Only the all-levels mode writes each BOM as its own report. cnt numbers
                        ' the outputs so each one is kept apart.
                        OutputBOMReport(cnt, frmt, lstPrint)
                        lstPrint.Items.Clear()
                        cnt = cnt + 1
                    End If
                End If

                For n = 0 To List4.Items.Count - 1

                    'Get next level BOMs and add to loading list
                    cs = GetLineArg(List4.Items.Item(n).ToString, 1)
                    If BOMexists(cs) Then
                        ' Each child is queued with its quantity times the parent's running
                        ' multiplier. For example, a parent queued at "2" with a child line of qty
                        ' "3" queues the child at "6". Trim strips the leading space that Str puts
                        ' on positive numbers. Val gives 0 for a non-numeric quantity.
                        lstBOMs.Items.Add(cs & TB & Trim(Str(Val(cr) * Val(GetLineArg(List4.Items.Item(n).ToString, 2)))))
                    End If
                Next n

                rcnt = rcnt + 1
                If rcnt >= lstBOMs.Items.Count Then Exit Do

            Loop

            ' print consolidated BOM
            If mnuBOMAllCond.Checked = True Then
                Cursor.Current = Cursors.WaitCursor
                Application.DoEvents()

                ' sort the condensed bom output by P/N if specified in preferences
                If PDM1.AlwaysSortBOM Then
                    ' sort it
                    frmNull.lstTemp4.Sorted = True
                Else
                    ' unsort it
                    frmNull.lstTemp4.Sorted = False
                End If

                ' Sorted is set before loading so the chosen order applies as items are added. It
                ' is turned off again after the copy so later users of lstTemp4 keep insertion
                ' order.
                LoadCondBOM(LocalDataPath & "tempcond.BOM", frmNull.lstTemp4)

                'load into grid
                Cursor.Current = Cursors.WaitCursor
                Application.DoEvents()

                CopyBOMListtoGridData(frmNull.lstTemp4, GridBom)
                frmNull.lstTemp4.Sorted = False

                ' OrigKey is used because EditBOM now holds the last BOM walked, not the top-level
                ' one.
                PrintGridBOMtoListData(OrigKey, GridBom, filterprfx, "1", lstPrint, mnuCost.Checked, False, frmt, mnuMinCost.Checked, True) ' print to screen report

                ' add the zero cost items to the end of the report
                If mnuCost.Checked And frmNull.lstTemp5.Items.Count > 0 Then
                    lstPrint.Items.Add("")
                    lstPrint.Items.Add("")
                    lstPrint.Items.Add("Zero Cost Items:")
                    lstPrint.Items.Add("P/N, Desc, Qty")
                    For n = 0 To frmNull.lstTemp5.Items.Count - 1
                        lstPrint.Items.Add(frmNull.lstTemp5.Items.Item(n))
                    Next
                End If

                OutputBOMReport(cnt, frmt, lstPrint)
                lstPrint.Items.Clear()

            End If

            If System.IO.File.Exists(LocalDataPath & "tempbom*.TXT") Then DeleteFile(LocalDataPath & "tempbom*.TXT", True)
            If System.IO.File.Exists(LocalDataPath & "tempcond*.BOM") Then DeleteFile(LocalDataPath & "tempcond*.BOM", True)

            ' restore the BOM as the object of the Grid
            EditBOM = OrigKey ' the original BOM is the one that is reloaded into the grid.
            ' The grid last held either the final BOM walked or the condensed list, so the opening
            ' BOM is reloaded here.
            Label5.Text = "BOM for: " & LoadBOMtoGridData(EditBOM, GridBom, List4)

            GridBom.Visible = True
            Cursor.Current = Cursors.Default

            ' restore global BOM origins
            OpenBOMKey = EditBOM
            OpenBomDescription = OrigDesc
            EditBOM = ""

        End If

    End Sub


    Public Sub mnuRedline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRedline.Click
        On Error Resume Next

        Dim prev, cbom As String
        Dim rply As MsgBoxResult

        ' An empty result means there is no earlier revision to offer, and the manual prompt
        ' follows.
        prev = GetPrevRev(OpenBOMKey) 'P/N of previous BOM

        ' ProvideRev of current BOM is > 1
        If Not prev = "" Then
            ' did they set up a naming convention?
            If BOMexists(prev) Then
                ' BOM exists for previous Rev
                rply = MsgBox("A previous rev " & GetPNRev(prev) & " BOM for this part number exists.  Use this revision as the Redline compare BOM?", MsgBoxStyle.YesNoCancel, Nothing)
                If rply = MsgBoxResult.Cancel Then Exit Sub
                ' "No" falls through to the manual prompt, and "Cancel" ends the report.
                If rply = MsgBoxResult.Yes Then
                    MakeRedlineBOM(OpenBOMKey, prev)
                    Exit Sub
                End If
            End If
        End If

        ' Get the BOM of the Revision to redline against
        If Not IncludeRev Then
            'old style Redline
            cbom = Trim(UCase(InputBox("Enter Redline compare BOM 'P/N-Revision':", "")))
        Else
            'new style Redline
            cbom = Trim(UCase(InputBox("Enter Redline compare BOM P/N:", "")))
        End If
        ' A cancelled or blank InputBox returns an empty string, which ends the report.
        If cbom = "" Then Exit Sub
        If Not BOMexists(cbom) Then
            MsgBox("No BOM exists for P/N '" & cbom & "'.  Cancelling Redline BOM report.")
            Exit Sub
        End If
        ' Same P/N-Revision?
        If cbom = OpenBOMKey Then
            MsgBox("This is the same P/N-Revision as the current BOM.  Cancelling Redline BOM report.")
            Exit Sub
        End If

        MakeRedlineBOM(OpenBOMKey, cbom)

    End Sub

    Public Sub mnuReportPickList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuReportPickList.Click
        On Error Resume Next

        ' delete last picklist
        If System.IO.File.Exists(NetworkDrive & "boms\" & UserName & ".BOM") Then DeleteFile(NetworkDrive & "boms\" & UserName & ".BOM", True)

        ' If no mode item is checked, the title is left as it was.
        If mnuBOMSingle.Checked Then ' single level bom
            frmPickList.Text = "PickList - Single Level"
        ElseIf mnuBOMAll.Checked Then ' all levels bom
            frmPickList.Text = "PickList - All Levels"
        ElseIf mnuBOMAllCond.Checked Then ' all levels condensed bom
            frmPickList.Text = "PickList - All Levels Condensed"
        End If

        ' Lets the new title and the pending repaint happen before the modal dialog blocks.
        System.Windows.Forms.Application.DoEvents()

        frmPickList.ShowDialog()

    End Sub

    Public Sub mnuSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSearch.Click
        On Error Resume Next
        HelpID = ""
        LaunchUserHelp()
        Exit Sub
    End Sub

    Private Sub Timer2_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer2.Tick
        On Error Resume Next
        ' Turned off first so this one-time setup does not run again on the next tick.
        Timer2.Enabled = False

        Dim iNdx As Integer

        ' set up toolbar buttons
        Toolbar1.ImageList = ImageList1

        ' Other handlers address these buttons by index in Items, so changing this insertion order
        ' changes which button they enable or test.
        Toolbar1.Items.Add(New System.Windows.Forms.ToolStripSeparator)
        Toolbar1.Items.Add(tb1) ' New BOM
        Toolbar1.Items.Add(tb2) ' Copy BOM
        Toolbar1.Items.Add(New System.Windows.Forms.ToolStripSeparator)
        Toolbar1.Items.Add(tb3) ' Add P/N
        Toolbar1.Items.Add(tb4) ' Remove P/N
        Toolbar1.Items.Add(tb5) ' Update P/N
        Toolbar1.Items.Add(New System.Windows.Forms.ToolStripSeparator)

        tb1.Name = "NewBOM"
        tb2.Name = "CopyBOM"
        tb3.Name = "AddPart"
        tb4.Name = "DelPart"
        tb5.Name = "UpdtPart"

        tb1.ImageIndex = 3
        tb2.ImageIndex = 2
        tb3.ImageIndex = 4
        tb4.ImageIndex = 5
        tb5.ImageIndex = 6

        tb1.ToolTipText = "Load BOM"
        tb2.ToolTipText = "Copy BOM"
        tb3.ToolTipText = "Add P/N to BOM"
        tb4.ToolTipText = "Remove P/N from BOM"
        tb5.ToolTipText = "Update P/N entry"

        tb2.CheckOnClick = True

        'toolbar section
        For iNdx = 1 To 7
            ' Every item from index 1 to 7 starts disabled. They are enabled later by entry and
            ' selection.
            Toolbar1.Items.Item(iNdx).Enabled = False
        Next iNdx

        'check registry to see if refs should be forced to uppercase
        If ADVAPI32.RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "BOMrefsUcase") = "YES" Then
            chkUcase.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkUcase.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        txtPN.Focus()
        SetForLoad() 'cursor

        ' A BOM key set before this form opened is loaded once the toolbar is ready.
        If Not EditBOM = "" Then LoadBOMData(EditBOM, GridBom)

    End Sub

    Private Sub txtPN_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPN.DoubleClick
        On Error Resume Next
        txtPN.SelectionStart = 0
        txtPN.SelectionLength = Len(txtPN.Text)
    End Sub

    Private Sub txtPN_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPN.KeyDown
        On Error Resume Next

        keydn = True

    End Sub

    Private Sub hideqty()
        On Error Resume Next
        ' showqty does not make cmdUp and cmdDn visible again.
        txtQty.Visible = False
        lblUOM.Visible = False
        Label4.Visible = False
        cmdUp.Visible = False
        cmdDn.Visible = False
    End Sub

    Private Sub showqty()
        On Error Resume Next
        txtQty.Visible = True
        lblUOM.Visible = True
        Label4.Visible = True
    End Sub

    Private Sub hiderefs()
        On Error Resume Next
        txtRefs.Visible = False
        Label6.Visible = False
        Label3.Visible = False
        chkUcase.Visible = False
    End Sub

    Private Sub showrefs()
        On Error Resume Next
        txtRefs.Visible = True
        Label6.Visible = True
        Label3.Visible = True
        chkUcase.Visible = True
    End Sub

    ''' <summary>
    ''' keydn is set by KeyDown or MouseUp in this box, so a key released here after being pressed
    ''' elsewhere is ignored. Key codes 112, 13 and 8 are F1, Enter and Backspace.
    ''' </summary>
    Private Sub txtPN_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPN.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

        Dim n As Integer ' temporary variable
        Dim PN As String
        Dim TmpKey As String

        If KeyCode = 112 Then LaunchUserHelp() : Exit Sub

        If keydn = False Then
            Exit Sub
        Else
        End If

        txtPN.Text = UCase(txtPN.Text)

        If txtPN.Text = "" Then
            'clear qty and rev characteristic boxes
            ' unselect previous BOM parent
            If GridBom.SelectedRows.Count > 0 Then GridBom.SelectedRows.Item(0).Selected = False
            txtQty.Text = ""
            txtRefs.Text = ""
            hideqty()

            Exit Sub
        End If

        If KeyCode = 13 Then
            KeyCode = 0
            keydn = False
            ' enter key pressed
            If Toolbar1.Items.Item(1).ImageIndex = 3 Then
                ' BOM name selected
                cmdLoadBOM_CheckStateChanged(cmdLoadBOM, New System.EventArgs())
            Else
                If GridParts.Visible And GridParts.SelectedRows.Count > 0 Then
                    ' GridPrfx selected
                    txtPN.Text = GridParts.SelectedRows.Item(0).Cells.Item(1).Value.ToString
                    CurSelKey = CompletePN(txtPN.Text, lblRev.Text)

                    eventArgs.Handled = True
                    PNSelect(0)
                End If
            End If
            Exit Sub

        End If

        'When the PN completes the prefix(es), add the separator
        If Len(txtPN.Text) = prfxcharlen Then
            ' position cursor at the end of the prfx character sequence.
            If KeyCode = 8 And Not prfxsepform = "" Then
                'backspace key is pressed - delete separator from entry
                txtPN.Text = VB.Left(txtPN.Text, prfxcharlen - 1)
                txtPN.SelectionStart = prfxcharlen - 1
            Else
                txtPN.Text = txtPN.Text & prfxsepform
                txtPN.SelectionStart = prfxlen
            End If
            txtPN.SelectionStart = prfxlen
        End If

        ' don't allow entry of more than 31 characters.
        ' possibly legal but it would mess up my PN strategy.
        If Len(txtPN.Text) > 31 Then
            txtPN.Text = VB.Left(txtPN.Text, 31)
            txtPN.SelectionStart = 31
            Exit Sub
        End If


        If Not GridPrfx.Visible Then Exit Sub
        If Not GridParts.Visible Then Exit Sub

        PN = UCase(txtPN.Text)
        cmbRevs.Items.Clear()
        Toolbar1.Items.Item(1).Enabled = False
        lblRev.Text = ""

        If Len(PN) = 0 Then
            ' empty the current parts list
            GridParts.Rows.Clear()
            ' unselect the prfx grid
            If GridPrfx.SelectedRows.Count > 0 Then GridPrfx.SelectedRows.Item(0).Selected = False
        Else

            ' if there's a BOM loaded, and an entry is always matched to it in the grid and selected
            If Len(PN) < prfxcharlen Then
                GridParts.Rows.Clear()
                curprfx = ""
                For n = 0 To GridPrfx.Rows.Count - 1
                    If PN = VB.Left(GridPrfx.Rows.Item(n).Cells.Item(0).Value.ToString, Len(PN)) Then
                        GridPrfx.Rows.Item(n).Selected = True
                        GridPrfx.FirstDisplayedScrollingRowIndex = n
                        Exit For
                    End If
                Next

                ' clear if no part found in prefixes
                ' loaded BOM
                If GridBom.Visible Then
                    ' if there is a loaded BOM and a chosen parent, see if current P/N matches part of the loaded BOM
                    For n = 0 To GridBom.Rows.Count - 1
                        If PN = VB.Left(GridBom.Rows.Item(n).Cells.Item(2).Value.ToString, Len(PN)) Then
                            ' if a part in the current list matches the entered PN characters
                            GridBom.Rows.Item(n).Selected = True
                            GridBom.FirstDisplayedScrollingRowIndex = n
                            Exit For
                        End If
                    Next
                End If

            Else
                n = 0
                TmpKey = GetPNPrfx(PN)
                ' The prefix lookup and the simulated click that reloads GridParts only run when
                ' the prefix changes or the parts list is empty. Typing further characters of the
                ' same prefix just repositions the grids.
                If Not curprfx = TmpKey Or GridParts.Rows.Count = 0 Then

                    ' search for matching prefix in Prefix List
                    For n = 0 To GridPrfx.Rows.Count - 1
                        If TmpKey = GridPrfx.Rows.Item(n).Cells.Item(0).Value.ToString Then
                            ' set current prefix key
                            curprfx = TmpKey
                            GridPrfx.Rows.Item(n).Selected = True
                            GridPrfx.FirstDisplayedScrollingRowIndex = n
                            ' The synthetic left click on column 0 of row n goes through the
                            ' grid's own click handler, so parts for this prefix load the same way
                            ' as a user click.
                            GridPrfx_CellMouseClick(GridPrfx, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, n, 0, 0, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
                            GridPrfx.CurrentCell = GridPrfx.Item(0, n)
                            Exit For
                        End If
                    Next n
                End If

                ' A For loop that finishes without Exit For leaves n equal to Rows.Count, so this
                ' means no prefix matched. When the lookup above was skipped, n stays 0 and the
                ' test passes whenever GridPrfx has rows.
                If Not n < GridPrfx.Rows.Count Then
                    ' unselect the prefix grid
                    If GridPrfx.SelectedRows.Count > 0 Then GridPrfx.SelectedRows.Item(0).Selected = False
                    ' no prefix found
                    GridParts.Rows.Clear()

                    ' loaded BOM
                    If GridBom.SelectedRows.Count > 0 Then GridBom.SelectedRows.Item(0).Selected = False
                    Exit Sub
                End If

                GridParts.Enabled = True

                ' position GridBom at the selected row
                If GridBom.Visible Then
                    ' if there is a loaded BOM and a chosen parent, see if current P/N matches part of the loaded BOM
                    For n = 0 To GridBom.Rows.Count - 1
                        If PN = VB.Left(GridBom.Rows.Item(n).Cells.Item(2).Value.ToString, Len(PN)) Then
                            ' if a part in the current list matches the entered PN characters
                            GridBom.Rows.Item(n).Selected = True
                            GridBom.FirstDisplayedScrollingRowIndex = n
                            Exit For
                        End If
                    Next n
                    If Not n < GridBom.Rows.Count Then
                        ' no match found
                        ' unselect the BOM grid
                        If GridBom.SelectedRows.Count > 0 Then GridBom.SelectedRows.Item(0).Selected = False
                    End If
                End If

                ' position GridParts only if longer than prfx + sepchar
                If Len(txtPN.Text) > prfxlen Then ' prfxlen is length of prfx plus any prfx sep characters
                    For n = 0 To GridParts.Rows.Count - 1

                        ' The first row whose P/N starts with the entry wins, so grid order
                        ' decides between several matches.
                        If PN = VB.Left(GridParts.Rows.Item(n).Cells.Item(1).Value.ToString, Len(PN)) Then
                            ' if a part in the current list matches the entered PN characters, use it
                            GridParts.Rows.Item(n).Selected = True
                            GridParts.FirstDisplayedScrollingRowIndex = n
                            If ShowPartsIcons Then
                                GridParts.CurrentCell = GridParts.Item(0, n)
                            Else
                                GridParts.CurrentCell = GridParts.Item(1, n)
                            End If
                            CurSelKey = GridParts.Rows.Item(n).Cells.Item(3).Value.ToString
                            PNSelect(1)
                            txtPN.Focus()
                            Exit Sub
                        End If

                    Next n
                Else
                    'hide qty box
                    hideqty()
                End If

                ' clear if no part found in prefixes
                If GridParts.SelectedRows.Count > 0 Then GridParts.SelectedRows.Item(0).Selected = False

                'qty and rev characteristic boxes
                txtQty.Enabled = False
                Toolbar1.Items.Item(4).Enabled = False 'add button

                ' In destination mode the load buttons keep their current state.
                If Not cmdLoadBOM.Text = "Destination BOM" Then
                    Toolbar1.Items.Item(1).Enabled = False ' enabled by filename selection only or valid P/N under mouse_up
                    mnuLoad.Enabled = False
                End If
            End If

        End If

    End Sub

    Private Sub txtPN_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtPN.MouseUp
        On Error Resume Next

        'text is entered alread for single char prfx
        txtPN.Text = UCase(txtPN.Text)

        ' A prefix filled in by mouse gets the separator the same way as one that is typed.
        If Len(txtPN.Text) = prfxcharlen Then
            ' autoinsert the separator if a prefix was doubleclicked without separator
            txtPN.Text = txtPN.Text & prfxsepform
            ' select all the separator
            If Not prfxsepform = "" And txtPN.SelectionLength = prfxcharlen Then txtPN.SelectionLength = prfxlen
        End If

        keydn = True ' item was selected with mouseup - force key handle

    End Sub

    ''' <summary>
    ''' lstNote entries start with the key followed by "#". The result is a space plus the text
    ''' after the first backtick, e.g. key "R1" with entry "R1#x`EA" gives " EA". The loop does not
    ''' stop at a match, so the last matching entry wins, and no match returns "".
    ''' </summary>
    Private Function getUOM(ByRef key As String) As String
        On Error Resume Next
        Dim n As Integer
        getUOM = ""

        For n = 0 To lstNote.Items.Count - 1
            ' if the P/N is in the list
            If key & "#" = VB.Left(lstNote.Items.Item(n).ToString, Len(key) + 1) Then
                getUOM = " " & VB.Right(lstNote.Items.Item(n).ToString, Len(lstNote.Items.Item(n)) - (InStr(lstNote.Items.Item(n).ToString, "`")))
            End If

        Next n

    End Function


    Private Sub txtQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        On Error Resume Next

        If KeyCode = 13 Then
            ' enter was pressed
            UpdateBOMwithChange()
            Exit Sub
        End If

        If KeyCode = 112 Then LaunchUserHelp() : Exit Sub

        ' KeyDown fires before the pressed key changes Text, so this test sees the text as it was
        ' before this keystroke.
        If Not txtQty.Text = "" Then
            Toolbar1.Items.Item(6).Enabled = True
        Else
            Toolbar1.Items.Item(6).Enabled = False
        End If

    End Sub

    Private Sub txtrefs_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRefs.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        ' check the case checkbox to see whether to force a CAPSLOCK
        If chkUcase.Checked Then
            ' Each character is upper-cased as it is typed, so text pasted into the box keeps its
            ' case.
            KeyAscii = Asc(UCase(Chr(KeyAscii)))
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        ' With no P/N or only the prefix entered, Enter passes through and the update button is
        ' not enabled.
        If Not (txtPN.Text = "" Or Len(txtPN.Text) = prfxlen) Then
            If KeyAscii = 13 Then
                ' enter was pressed
                KeyAscii = 0
                If iseditor Then UpdateBOMwithChange()
            Else
                'changes made - allow update
                Toolbar1.Items.Item(6).Enabled = True ' Update Grid button
            End If
            If KeyAscii = 0 Then
                ' KeyChar was already assigned above, so zeroing KeyAscii does not change it.
                ' Handled is what stops the Enter from reaching the box.
                eventArgs.Handled = True
            End If
        End If

    End Sub

End Class
