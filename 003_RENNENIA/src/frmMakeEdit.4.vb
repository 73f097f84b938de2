' Loads a chosen BOM into the form and decides whether it opens in edit or view-only mode.
' LoadBOMData trims the key and checks the ECO state for it. It then picks the mode from release
' status, user rights and the open ECO, and may switch the key to the new revision. After checking
' the part's status it fills the grid and sets menus and toolbar. LoadBOMtoList builds a numbered,
' tab-separated text list instead, merging lines that repeat a part number. Both methods share
' OpenBOMKey, CurPart and the scratch list List4; mnuOpt3_Click prints the BOM filtered by the
' third option prefix.
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    '*******************************************************************************
    Sub LoadBOMData(ByRef bomtoload As String, ByRef ingrid As DataGridView)
        ' Any failing call here is skipped and the method keeps going, so a failed lookup can
        ' leave mode, menus or keys only partly set.
        On Error Resume Next
        OpenBOMKey = bomtoload
        ' The key is cut down to the text left of the TB separator, so a whole tab-delimited line
        ' can be passed in as the key.
        If InStr(OpenBOMKey, TB) > 0 Then OpenBOMKey = GetLeftOf(OpenBOMKey, TB)

        ' Toolbar button 1 becomes the re-select button while a BOM is open.
        Toolbar1.Items(1).Enabled = True
        Toolbar1.Items(1).ToolTipText = "Select a different BOM"
        Toolbar1.Items(1).ImageIndex = 8
        mnuLoad.Enabled = True
        mnuLoad.Text = "Select BOM"
        mnuLoad.Image = ImageList1.Images(8)

        ' Starts in view-only mode; only the branches below grant editing.
        iseditor = False

        ' The checks below read opeco, oldkey and newkey right after this call for the same key,
        ' so it must stay ahead of them.
        Call testforeco(OpenBOMKey)

        ' If revisions are hidden, an ECO is open and the key is neither the old nor the new
        ' revision, the BOM stays view-only whatever the latest revision is.
        If Not IncludeRev And opeco And OpenBOMKey <> oldkey And OpenBOMKey <> newkey Then
            Dim tstpn As String = GetPNRoot(OpenBOMKey)
            If OpenBOMKey <> GetLatestRevPN(tstpn) Then
                iseditor = False
            End If
        ElseIf IsRelPN(OpenBOMKey) Then
            ' For a released part number, administrators can always edit; engineering managers can
            ' edit only while no BOM exists yet for it.
            If (Not BOMexists(OpenBOMKey) And IsUserAllowed(ENG_MGR)) Or IsUserAllowed(ADMINISTER) Then
                iseditor = True
            Else
                ' Other users need EDIT_BOMS, must be the assignee, and an ECO must be open. The
                ' test uses the caller's original argument, not the trimmed key.
                If IsUserAllowed(EDIT_BOMS) And IsAssignee() And opeco Then
                    If bomtoload = newkey Then
                        If Not ECOWorkDone(newkey) Then
                            iseditor = True
                        Else
                            MsgBox("This is a new revision BOM of an open " & CmpnyECOname & " and it may not be edited while " & CmpnyECOname & " is marked as 'Work Done'.  Opening in 'View only' mode.")
                        End If
                    Else
                        ' On the old released revision, editing is offered only by switching to an
                        ' existing new-revision BOM whose work is not done. Yes moves OpenBOMKey
                        ' to newkey and grants editing; No views the old key.
                        If BOMexists(newkey) Then
                            If Not ECOWorkDone(newkey) Then
                                Dim testtwostr As MsgBoxResult
                                ' IncludeRev picks whether the prompt shows full keys or root plus
                                ' revision.
                                If (IncludeRev) Then
                                    testtwostr = MsgBox("No editing of released P/N BOM.  New BOM of open " & CmpnyECOname & " exists.  Edit new BOM for'" & newkey & "' instead?  (NO to view '" & oldkey & "').", MsgBoxStyle.YesNo)
                                Else
                                    testtwostr = MsgBox("No editing of released P/N BOM.  New BOM of open " & CmpnyECOname & " exists.  Edit new BOM for'" & GetPNRoot(newkey) & ", revision " & GetPNRev(newkey) & "' instead?  (NO to view '" & GetPNRoot(oldkey) & ", revision " & GetPNRev(oldkey) & "').", MsgBoxStyle.YesNo)
                                End If
                                If testtwostr = MsgBoxResult.Yes Then
                                    OpenBOMKey = newkey
                                    iseditor = True
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Without edit rights, the new revision of a released part is blocked during
                    ' an open ECO unless the user is a sign-off member. The key is cleared and the
                    ' method exits before anything is loaded.
                    If opeco And bomtoload = newkey And Not SignoffMember() Then
                        MsgBox("No access to new revision BOM of open " & CmpnyECOname & " of released part number until " & CmpnyECOname & " is closed.")
                        OpenBOMKey = ""
                        OpenBomDescription = ""
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End If
                End If
            End If
        Else 'unreleased P/N
            ' For an unreleased part number, assignees with EDIT_BOMS, engineering managers and
            ' administrators all get editing.
            If (IsUserAllowed(EDIT_BOMS) And IsAssignee()) Or IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then
                iseditor = True
                ' If they opened the old key and a new-revision BOM exists, they may switch to it.
                ' Edit mode is kept either way.
                If opeco And bomtoload = oldkey And BOMexists(newkey) Then
                    Dim testtwostr As MsgBoxResult
                    If (IncludeRev) Then
                        testtwostr = MsgBox("New BOM of open " & CmpnyECOname & " exists.  Edit new BOM for'" & newkey & "' instead?  (NO to edit '" & oldkey & "').", MsgBoxStyle.YesNo)
                    Else
                        testtwostr = MsgBox("New BOM of open " & CmpnyECOname & " exists.  Edit new BOM for'" & GetPNRoot(newkey) & ", revision " & GetPNRev(newkey) & "' instead?  (NO to edit '" & GetPNRoot(oldkey) & ", revision " & GetPNRev(oldkey) & "').", MsgBoxStyle.YesNo)
                    End If
                    If testtwostr = MsgBoxResult.Yes Then
                        OpenBOMKey = newkey
                    End If
                End If
            Else
                ' Users without rights only get a warning here and carry on in view-only mode.
                If opeco And bomtoload = newkey And Not SignoffMember() Then
                    MsgBox("Warning:  This unreleased P/N is under open " & CmpnyECOname & ".  Work on new revision BOM not complete yet.")
                End If
            End If
        End If
        ' Attributes are read for the final key, after any switch to newkey.
        CurPart = GetPartAttribs(OpenBOMKey)

        ' OBSOLETE and INACTIVE parts need confirmation. No disables toolbar buttons 1 and 2,
        ' clears EditBOM and OpenBOMKey, and exits without loading the grid.
        If CurPart.status = "OBSOLETE" Then
            Dim answer As MsgBoxResult = MsgBox("Warning:  Part number of BOM has status of 'OBSOLETE'.  CONTINUE?", MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.No Then
                Toolbar1.Items(1).ToolTipText = "Open BOM"
                Toolbar1.Items(1).Enabled = False
                Toolbar1.Items(2).Enabled = False
                Cursor.Current = Cursors.Default
                EditBOM = ""
                OpenBOMKey = ""
                Exit Sub
            End If
        ElseIf CurPart.status = "INACTIVE" Then
            Dim answer As MsgBoxResult = MsgBox("Warning:  Part number of BOM has status of 'INACTIVE'.  CONTINUE?", MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.No Then
                Toolbar1.Items(1).ToolTipText = "Open BOM"
                Toolbar1.Items(1).Enabled = False
                Toolbar1.Items(2).Enabled = False
                Cursor.Current = Cursors.Default
                EditBOM = ""
                OpenBOMKey = ""
                Exit Sub
            End If
        ElseIf CurPart.status = "LOCKED" Then
            ' LOCKED only sets islocked; it does not change iseditor here.
            islocked = True
        End If

        ' LoadBOMtoGridData fills GridBom for the key and returns the text shown after the
        ' heading.
        Label5.Text = "BOM for: " & LoadBOMtoGridData(OpenBOMKey, GridBom, List4)

        GridBom.Visible = True
        Label7.Visible = True
        Label8.Visible = True
        txtSchPN.Visible = True
        txtSchDesc.Visible = True
        GridBom.Enabled = True
        Call LoadAssignments(OpenBOMKey)

        txtPN.Visible = True
        txtPN.Text = ""
        txtRefs.Text = ""
        txtRefs.Enabled = True
        showrefs()
        Label1.Visible = True
        Label5.Visible = True
        cmbRevs.Visible = False
        If GridPrfx.SelectedRows.Count > 0 Then
            GridPrfx.SelectedRows(0).Selected = False
        End If
        GridPrfx.Visible = True
        GridParts.Rows.Clear()
        GridParts.Visible = True
        mnuAprMfg.Enabled = True
        mnuRFQ.Enabled = True
        mnuSource.Enabled = True
        mnuRedline.Enabled = True
        ' Export and picklist items are switched off first and turned back on below only for
        ' permitted users, so others end with them disabled.
        mnuExpIndent.Enabled = False
        mnuMultLvl.Enabled = False
        mnuEXPCurrentBOM.Enabled = False
        mnuMultiPicklist.Enabled = False
        mnuSinglePicklist.Enabled = False

        ' The mode banner, Copy menu and toolbar button 2 all follow iseditor.
        If iseditor Then
            AlertMode("EDIT MODE", 33023)
            mnuCopy.Enabled = True
            Toolbar1.Items(2).Enabled = True
        Else
            AlertMode("VIEW ONLY", 49152)
            mnuCopy.Enabled = False
            Toolbar1.Items(2).Enabled = False
        End If

        'Added 5-07-07 for export
        If AllowAllBOMExports Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(EDIT_BOMS) Then
            mnuEXPCurrentBOM.Enabled = True
            mnuExpIndent.Enabled = True
            mnuMultLvl.Enabled = True
            mnuMultiPicklist.Enabled = True
            mnuSinglePicklist.Enabled = True
            ' Inside the export permission, these two items also need edit mode and EXTDATA.
            ' Without the permission, they keep whatever state they already had.
            If iseditor And EXTDATA Then
                mnuEXPCurrent.Enabled = True
                mnuTextExportXDB.Enabled = True
            Else
                mnuEXPCurrent.Enabled = False
                mnuTextExportXDB.Enabled = False
            End If
        End If
        'end
        'Added 5-10-07 for reports
        mnuReport.Enabled = True
        ' When the upper-cased company name contains this text, the picklist menus just enabled
        ' are turned off again, and the print and option items are not enabled here.
        If InStr(UCase(CmpnyNm), "EVBEFEN") > 0 Then
            mnuSinglePicklist.Enabled = False
            mnuMultiPicklist.Enabled = False
        Else
            mnuPrint.Enabled = True
            mnuOpt3.Enabled = True
            mnuOpt2.Enabled = True
            mnuOpt1.Enabled = True
            mnuCustomFilter.Enabled = True
            mnuBOMAll.Enabled = True
            ' The picklist report is enabled only when neither cost option is checked.
            If Not mnuCost.Checked And Not mnuMinCost.Checked Then
                mnuReportPickList.Enabled = True
            End If
        End If
        'end
        cmbRevs.Items.Clear()
        lblRev.Text = ""
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads the BOM's raw lines, filters them by the checked option prefix and merges repeated
    ''' part numbers. It then rewrites each line as number, part, quantity with unit, description
    ''' and refs.
    ''' </summary>
    Public Sub LoadBOMtoList(ByRef bomtoload As String, ByRef inlist As System.Windows.Forms.ListBox)
        'UPGRADE_NOTE: Local was upgraded to Local_Renamed.
        Dim Local_Renamed As Integer
        Dim M As Integer
        Dim pn1 As String
        Dim pn2 As String
        Dim qty1 As String
        Dim qty2 As String
        Dim ref1 As String
        Dim ref2 As String
        On Error Resume Next
        OpenBOMKey = bomtoload
        If InStr(OpenBOMKey, TB) > 0 Then OpenBOMKey = GetLeftOf(OpenBOMKey, TB)
        OpenBomDescription = ReturnDescription(OpenBOMKey)
        Cursor.Current = Cursors.WaitCursor

        ' List4 receives the raw lines. It is the same scratch list passed to the grid load in
        ' LoadBOMData.
        LoadBOMfile(OpenBOMKey, List4)
        inlist.Items.Clear()
        For Local_Renamed = 0 To List4.Items.Count - 1
            ' Only the first visible, checked option of Opt1, Opt2 and Opt3 applies. In every
            ' case, lines no longer than minpnlen are dropped.
            If mnuOpt1.Visible And mnuOpt1.Checked Then
                If Len(List4.Items(Local_Renamed)) > minpnlen And Strings.Left(List4.Items(Local_Renamed).ToString, Len(OptPrefixA)) = OptPrefixA Then inlist.Items.Add(List4.Items(Local_Renamed))
            ElseIf mnuOpt2.Visible And mnuOpt2.Checked Then
                If Len(List4.Items(Local_Renamed)) > minpnlen And Strings.Left(List4.Items(Local_Renamed).ToString, Len(OptPrefixB)) = OptPrefixB Then inlist.Items.Add(List4.Items(Local_Renamed))
            ElseIf mnuOpt3.Visible And mnuOpt3.Checked Then
                If Len(List4.Items(Local_Renamed)) > minpnlen And Strings.Left(List4.Items(Local_Renamed).ToString, Len(OptPrefixC)) = OptPrefixC Then inlist.Items.Add(List4.Items(Local_Renamed))
            Else
                If Len(List4.Items(Local_Renamed)) > minpnlen Then inlist.Items.Add(List4.Items(Local_Renamed))
            End If
        Next Local_Renamed

        'check for multiline
        For Local_Renamed = 0 To inlist.Items.Count - 2
            pn1 = GetBOMLinePN(inlist.Items(Local_Renamed).ToString)
            For M = Local_Renamed + 1 To inlist.Items.Count - 1
                If inlist.Items(M).ToString <> "" And pn1 = GetBOMLinePN(inlist.Items(M).ToString) Then
                    qty1 = GetBOMLineQty(inlist.Items(Local_Renamed).ToString)
                    ref1 = GetBOMLineRefs(inlist.Items(Local_Renamed).ToString)
                    qty2 = GetBOMLineQty(inlist.Items(M).ToString)
                    ref2 = GetBOMLineRefs(inlist.Items(M).ToString)
                    qty1 = Trim(Str(Val(qty1) + Val(qty2)))
                    ref1 = ref1 & "," & ref2
                    SetItemString(inlist, Local_Renamed, pn1 & TB & qty1 & TB & ref1)
                    SetItemString(inlist, M, "")
                End If
            Next M
        Next Local_Renamed

        ' Copying the non-blank lines through lstSortBOM and back removes the entries blanked by
        ' the merge.
        lstSortBOM.Items.Clear()
        For Local_Renamed = 0 To inlist.Items.Count - 1
            If inlist.Items(Local_Renamed).ToString <> "" Then
                lstSortBOM.Items.Add(inlist.Items(Local_Renamed))
            End If
        Next Local_Renamed

        inlist.Items.Clear()
        For Local_Renamed = 0 To lstSortBOM.Items.Count - 1
            inlist.Items.Add(lstSortBOM.Items(Local_Renamed))
        Next Local_Renamed

        For Local_Renamed = 0 To inlist.Items.Count - 1
            pn1 = GetBOMLinePN(inlist.Items(Local_Renamed).ToString)
            ' Passing the quantity through Val normalises it, so "02" becomes "2".
            qty1 = Trim(Str(Val(GetBOMLineQty(inlist.Items(Local_Renamed).ToString))))
            ref1 = GetBOMLineRefs(inlist.Items(Local_Renamed).ToString)
            ' CurPart is overwritten for every line, so afterwards it holds the last line's part,
            ' not the BOM's own part.
            CurPart = GetPartAttribs(pn1)
            ' Line numbers are 1-based: the first item becomes "1", then the display part number,
            ' "qty uom", description and refs, all TB-separated.
            SetItemString(inlist, Local_Renamed, Trim(Str(Local_Renamed + 1)) & TB & DisplayPN(CurPart.pn) & TB & qty1 & " " & CurPart.uom & TB & CurPart.desc & TB & ref1)

        Next Local_Renamed
        ' The heading shows the full key or root and revision, matching the IncludeRev setting
        ' used in the prompts.
        If IncludeRev Then
            Label5.Text = "BOM for: " & OpenBOMKey & ", " & OpenBomDescription
        Else
            Label5.Text = "BOM for: " & GetPNRoot(OpenBOMKey) & ", rev " & GetPNRev(OpenBOMKey) & ", " & OpenBomDescription
        End If

        Cursor.Current = Cursors.Default
    End Sub
    Public Sub mnuOpt3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpt3.Click
        On Error Resume Next

        ' The text or Excel format follows the mnuTextfrmt check; the BOM is filtered by
        ' OptPrefixC.
        If mnuTextfrmt.Checked Then
            BOMPrint(OptPrefixC, "TEXT")
        Else
            BOMPrint(OptPrefixC, "EXCEL")
        End If

    End Sub
End Class
