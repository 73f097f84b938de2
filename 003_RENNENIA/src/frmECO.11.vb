' Saves the engineering change order being edited on this form and carries the change up through
' affected assemblies. SaveECOfile first checks the required fields and option groups, and it
' stops at the first one that is missing. It then writes the main record through SaveECO,
' MakeAssignments, UpdateOpenECO, MakeNewPartNumber and ECOnotify. For type 1 it first gives new
' revisions to unrevised entries in lstChgAfcts, and afterwards writes one more change order for
' each parent level above the original part. For type 7 it writes one substitution record for each
' listed part and then reloads the original. The form's labels, text boxes and lists act as shared
' working state, so several values are copied aside before later steps overwrite them.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when any input check fails or an error is raised, and True otherwise; the
    ''' form's labels are left showing the last record written or reloaded.
    ''' </summary>
    Private Function SaveECOfile() As Boolean
        On Error GoTo SaveECOfileErr
        Dim LocNoIndents As Integer

        Dim i As Integer

        Dim j As Integer
        Dim k As Integer

        Dim LocStr As String
        Dim locxx As Integer
        Dim locstr1 As String, locstr2 As String
        Dim opPN As String
        Dim l As Short
        Dim StrPN2, LocDesc, LocdispStr As String
        Dim StrOldPN As String
        Dim m As Integer
        ' Every early Exit Function in the input checks below relies on this to report failure.
        SaveECOfile = False 'dont remove

        ' The button is disabled only after all checks pass, so a rejected save leaves it usable
        ' for another attempt.
        cmdSaveECO.Enabled = True

        ' Change types 3, 5 and 6 are the only ones that may leave the new description empty.
        If PDM1.ECOType <> 3 And PDM1.ECOType <> 5 And PDM1.ECOType <> 6 Then
            If txtNewDesc.Text = "" Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                MsgBox("Enter 'New Description'")
                txtNewDesc.Focus()
                Exit Function
            End If
        End If

        ' The change description is required for every change type.
        If Text1.Text = "" Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Enter 'Description of Change/s'")
            Text1.Focus()
            Exit Function
        End If


        ' The Priority Class and Effect of Change checks are skipped when the company name
        ' contains this marker.
        If InStr(UCase(PDM1.CmpnyNm), "EVBEFEN") = 0 Then
            ' The Priority Class check applies only when Frame3's fore colour differs from this
            ' fixed value and none of the seven Priority Class boxes is ticked.
            If Frame3.ForeColor <> System.Drawing.ColorTranslator.FromOle(&H8000) And Check3D11.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D12.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D13.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D16.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D17.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D18.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D19.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                MsgBox("Must choose a 'Priority Class' option")
                Check3D11.Focus()
                Exit Function
            End If
            ' The same rule applies to Effect of Change, using Frame1's colour and its seven
            ' boxes.
            If Frame1.ForeColor <> System.Drawing.ColorTranslator.FromOle(&H8000) And Check3D6.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D7.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D8.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D9.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D10.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D14.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D15.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                MsgBox("Must choose at least one 'Effect of Change' option")
                Check3D6.Focus()
                Exit Function
            End If
        End If

        ' Type 4 is the only change type that may be saved with no Disposition option ticked.
        If PDM1.ECOType <> 4 Then
            If Check1.CheckState = System.Windows.Forms.CheckState.Unchecked And Check2.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3.CheckState = System.Windows.Forms.CheckState.Unchecked And Check4.CheckState = System.Windows.Forms.CheckState.Unchecked And Check5.CheckState = System.Windows.Forms.CheckState.Unchecked And Check6.CheckState = System.Windows.Forms.CheckState.Unchecked And Check7.CheckState = System.Windows.Forms.CheckState.Unchecked And Check8.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                MsgBox("Must choose a 'Disposition' option")
                Check5.Focus()
                Exit Function
            End If
        End If
        ' At least one Action Required By box is needed; chkNoAction counts as a choice.
        If chkNoAction.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D1.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D2.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D3.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D4.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D5.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Must choose at least one 'Action Required By' option")
            chkNoAction.Focus()
            Exit Function
        End If

        ' When dates are required and none is set, the date entry handler is called directly so
        ' the user is taken to it.
        If PDM1.ECOReqImpDate = 1 And Trim(lblImpDate.Text) = "" Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("Must enter an 'Implementation date'.")
            lblImpDate_DoubleClick(Me, System.EventArgs.Empty)
            Exit Function
        End If
        Dim LocECOname As String
        ' A substitution needs at least two entries, because the substitution branch below starts
        ' copying at index 1 and so never treats entry 0 as a part to update.
        If PDM1.ECOType = 7 Then
            If lstChgAfcts.Items.Count < 2 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                MsgBox("For a Part Number Substitution " & PDM1.CmpnyECOname & ", you must have at least one part number listed in 'Affect of Change'.  Must cancel and start " & PDM1.CmpnyECOname & " over again.")
                Check5.Focus()
                Exit Function
            End If
        End If
        ' All checks have passed at this point; from here on the save runs without further prompts
        ' except the per-part dialog for type 1.
        cmdSaveECO.Enabled = False

        lstDisp.Items.Clear()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()

        ' These copies hold the original new part, old part and change text, because the type 1
        ' and type 7 branches later overwrite the labels and Text1 while they write further
        ' records.
        LatestRev = lblNewPart.Text
        StrPN2 = lblNewPart.Text
        StrOldPN = lblOldPart.Text
        LocDesc = Text1.Text

        ' A reference is generated only when auto-generation is on and none has been set, so an
        ' existing reference is kept.
        If PDM1.ECOAutoGenRefs = 1 And lblImpRef.Text = "" Then
            lblImpRef.Text = PDM1.GetECORef()
        End If

        ' This is set before any record is written, so a caller sees True once the input
        ' checks have passed, unless a later step raises an error.
        SaveECOfile = True

        l = 0
        ' Type 1 branches every affected assembly entry that has no target revision yet. The user
        ' is asked for its description and disposition, and the new revision is written back into
        ' lstChgAfcts.
        If PDM1.ECOType = 1 Then
            'rename and modify entries in lstChgAfcts for bom items that need new rev
            PDM1.LoadfiletoList(PDM1.NetworkDrive & "CONFIG\Categories\" & PDM1.CurrentCategory & ".TXT", frmNull.lstFileSorted)
            System.Windows.Forms.Application.DoEvents()

            ' Each entry is a part string from which GetBegrevFromStr and GetEndrevFromStr take
            ' the current and the target revision.
            For j = l To lstChgAfcts.Items.Count - 1
                LocStr = Trim(lstChgAfcts.Items.Item(j).ToString)
                LocStr1 = PDM1.GetBegrevFromStr(LocStr)
                LocStr2 = PDM1.GetEndrevFromStr(LocStr)

                ' The entry for the change order's own part is skipped here, because that part is
                ' created from the form's labels after this loop.
                If LocStr1 <> PDM1.RootECO Then ' dont touch the pn of this ECO
                    ' An empty target means this assembly still needs a new revision; entries that
                    ' already have one only clear NewDescription.
                    If LocStr2 = "" Then ' no rev specified, so we must affix a new rev to this p/n.
                        LatestRev = PDM1.AssignNewRev(LocStr1, False) 'generate new rev to new branchout part
                        System.Windows.Forms.Application.DoEvents()
                        If PDM1.IncludeRev = False Then
                            frmNewDesc.Label1.Text = PDM1.GetPNRoot(LocStr) & ", rev " & PDM1.GetPNRev(LocStr) 'states curnt P/N used in ECO (old part)
                            frmNewDesc.Label4.Text = PDM1.GetPNRoot(LatestRev) & ", rev " & PDM1.GetPNRev(LatestRev) 'states newly generated P/N for this ECO
                        Else
                            frmNewDesc.Label1.Text = LocStr
                            frmNewDesc.Label4.Text = LatestRev
                        End If

                        frmNewDesc.lblDisp.Text = frmNewDesc.Label1.Text 'always view part this is controlled by assynch p/n (never uncontrolled part)

                        frmNewDesc.Label3.Text = PDM1.ReturnDescription(LocStr1)

                        'load disposition setting for new branch child of this item
                        frmNewDesc.Check1.CheckState = System.Windows.Forms.CheckState.Unchecked 'initialize all possible disp options
                        frmNewDesc.Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
                        frmNewDesc.Check7.CheckState = System.Windows.Forms.CheckState.Unchecked
                        frmNewDesc.Check8.CheckState = System.Windows.Forms.CheckState.Unchecked
                        frmNewDesc.Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
                        frmNewDesc.Check4.CheckState = System.Windows.Forms.CheckState.Unchecked
                        If InStr(UCase(PDM1.CmpnyNm), "EVBEFEN") = 0 Then
                            frmNewDesc.Check5.CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                        frmNewDesc.Check6.CheckState = System.Windows.Forms.CheckState.Unchecked

                        ' The dialog fills PDM1.NewDisposition and PDM1.NewDescription, which are
                        ' used in the next two steps.
                        frmNewDesc.ShowDialog() 'state dispositions for affect of change bom item being measured
                        ' lstDisp records each new revision with its disposition, separated by
                        ' PDM1.TB, and is cleared at the start of every save.
                        lstDisp.Items.Add(LatestRev & PDM1.TB & PDM1.NewDisposition)
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        System.Windows.Forms.Application.DoEvents()
                        MakeNewPartNumber(LatestRev, PDM1.NewDescription, LocStr1)
                        System.Windows.Forms.Application.DoEvents()
                        ' Every entry whose part root matches the new revision gets "~", the
                        ' separator and the new revision appended. This gives it a target
                        ' revision, so the outer loop will not branch it again.
                        For m = l To lstChgAfcts.Items.Count - 1
                            LocStr = Trim(lstChgAfcts.Items.Item(m).ToString)
                            LocStr1 = PDM1.GetBegrevFromStr(LocStr)
                            If PDM1.GetPNRoot(LocStr1) = PDM1.GetPNRoot(LatestRev) Then
                                VB6.SetItemString(lstChgAfcts, m, lstChgAfcts.Items.Item(m).ToString & "~" & PDM1.revsepform & PDM1.GetPNRev(LatestRev)) 'rename this entry item in lstchgafcts
                            End If
                        Next

                        ' UpdatelstChgAfctsB is called after each rename pass, once for each part
                        ' that gets a new revision.
                        UpdatelstChgAfctsB() 'make lstChgAfctsB = lstChgAfcts

                        ' Entry j may have been renamed just above, so it is read again before the
                        ' old and new part are added to the category.
                        LocStr = Trim(lstChgAfcts.Items.Item(j).ToString)
                        LocStr1 = PDM1.GetBegrevFromStr(LocStr)
                        AddToCategory(LocStr1, LatestRev)
                        PDM1.RefreshCategoryPN(LocStr1)
                        System.Windows.Forms.Application.DoEvents()
                    Else
                        PDM1.NewDescription = ""
                    End If ' END, if p/n at this position was given a new branched rev then exit

                Else 'this is the root of this branch so ignore changes
                    LocStr = lstChgAfcts.Items.Item(j).ToString()
                    locxx = PDM1.GetIndents(LocStr)
                End If
            Next j

            ' lstCurECOchain is rebuilt from the renamed list, and the parent-level pass below
            ' copies matching entries from it into each parent's chain.
            lstCurECOchain.Items.Clear()
            Call makeECOchainList(lstChgAfcts, lstCurECOchain)
            System.Windows.Forms.Application.DoEvents()
        End If 'if Pdm1.ECOtype = 1 Then
        ' The main record is written and processed for every change type, including types 1 and 7,
        ' before any type-specific follow-up.
        SaveECO()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        MakeAssignments() ' assign signers to new part numbers
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        PDM1.GetDescription(PDM1.RootECO)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        UpdateOpenECO(PDM1.RootECO)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        ' The part shown on the form is created from the form's own labels and description; for
        ' type 1 the other branched parts were already created inside the loop.
        MakeNewPartNumber(lblNewPart.Text, txtNewDesc.Text, lblOldPart.Text)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        ' The approval file is reset and reloaded for the new part only when chgmade is set;
        ' otherwise it is left as it was.
        If chgmade = True Then
            ResetApprovalFile()
            System.Windows.Forms.Application.DoEvents()
            LoadApprovalFile(lblNewPart.Text)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        ECOnotify(Trim(lblNewPart.Text), lblNewRev.Text, 1)

        ' Only types 1 and 2 file the old and new part as a pair in the category.
        If PDM1.ECOType = 2 Or PDM1.ECOType = 1 Then
            AddToCategory(lblOldPart.Text, lblNewPart.Text)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' After the main save, type 1 writes one more change order for each assembly above the
        ' original part, moving up the indented list.
        If PDM1.ECOType = 1 Then ' must update proper disp labels for bom's with new rev numbers
            If lstChgAfcts.Items.Count > 1 Then
                ' lstChgAfcts is copied into frmNull.lstSearch first, because the loop below
                ' reloads and updates lstChgAfcts while it walks this copy.
                frmNull.lstSearch.Items.Clear()

                For j = l To lstChgAfcts.Items.Count - 1
                    frmNull.lstSearch.Items.Add(lstChgAfcts.Items.Item(j))
                Next

                ' The scan runs from the bottom of the list up to index 1, looking for each place
                ' where the original old part appears.
                For j = frmNull.lstSearch.Items.Count - 1 To 1 Step -1
                    ' Matching uses the part copied before any labels were overwritten, so each
                    ' occurrence restarts the climb from the original change.
                    If StrOldPN = PDM1.GetBegrevFromStr(frmNull.lstSearch.Items(j).ToString) Then 'found base part reference in list of modified P/N's
                        opPN = frmNull.lstSearch.Items(j).ToString
                        LocNoIndents = PDM1.GetIndents(opPN) 'load # of indents of this item
                        ' The form labels and Text1 are reset to the original change, because the
                        ' previous climb left them showing a parent's values.
                        lblOldPart.Text = StrOldPN 'P/N before branching
                        lblPN1.Text = PDM1.GetPNRoot(lblOldPart.Text) 'P/N root of old item in ECO
                        lblOldRev.Text = PDM1.GetPNRev(lblOldPart.Text) 'assign rev
                        lblNewPart.Text = StrPN2 'old P/N branched here to new P/N
                        lblPN2.Text = PDM1.GetPNRoot(lblOldPart.Text) 'state new p/n root
                        lblNewRev.Text = PDM1.GetPNRev(lblNewPart.Text) 'state rev of new p/n
                        SetDispositionLabel()
                        Text1.Text = LocDesc
                        LocECOname = StrOldPN
                        System.Windows.Forms.Application.DoEvents()
                        'search through list for any children components
                        For m = j - 1 To 0 Step -1
                            j = m
                            locxx = PDM1.GetIndents(frmNull.lstSearch.Items(j).ToString)
                            ' Only an entry with fewer indents than the last level is treated as
                            ' the next parent, and its indent becomes the new level. Siblings and
                            ' deeper entries end the climb.
                            If locxx < LocNoIndents Then
                                LocNoIndents = locxx
                                LocStr1 = PDM1.GetBegrevFromStr(frmNull.lstSearch.Items(j).ToString)
                                LocStr2 = PDM1.GetEndrevFromStr(frmNull.lstSearch.Items(j).ToString)
                                ' The display text is built before the labels are switched to the
                                ' parent, so it describes the child change (old part, indented
                                ' description, new part) inside the parent's change order.
                                If PDM1.IncludeRev = True Then
                                    LocdispStr = "-" & lblOldPart.Text & "-" & PDM1.CRLF & IndentDesc(Text1.Text, 4) & PDM1.CRLF & "-" & lblNewPart.Text & "-"
                                Else
                                    LocdispStr = "-" & PDM1.GetPNRoot(lblOldPart.Text) & ", rev " & PDM1.GetPNRev(lblOldPart.Text) & "-" & PDM1.CRLF & IndentDesc(Text1.Text, 4) & PDM1.CRLF & "-" & PDM1.GetPNRoot(lblOldPart.Text) & ", rev " & PDM1.GetPNRev(lblNewPart.Text) & "-"
                                End If
                                ' Loading the parent's target revision fills lstOpenECO; more than
                                ' three items there is the condition for the open-record branch.
                                loadecofile(LocStr2)
                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                                System.Windows.Forms.Application.DoEvents()
                                ' When more than three items are loaded, the existing record
                                ' ECOCount is reopened and the child change is added above its
                                ' filtered detail. Otherwise a new record is set up from the
                                ' parent's old and new revisions.
                                If lstOpenECO.Items.Count > 3 Then
                                    LoadECOForm(ECOCount)
                                    Text1.Text = LocdispStr & PDM1.CRLF & getfilteredecodetail(LocECOname, lstOpenECO)
                                    lstECOchain.Items.Clear()
                                    Call makeECOchainList(lstChgAfcts, lstECOchain)
                                    System.Windows.Forms.Application.DoEvents()
                                Else
                                    lblOldPart.Text = LocStr1
                                    lblPN1.Text = PDM1.GetPNRoot(lblOldPart.Text)
                                    lblOldRev.Text = PDM1.GetPNRev(lblOldPart.Text)
                                    lblNewPart.Text = LocStr2
                                    lblPN2.Text = PDM1.GetPNRoot(lblOldPart.Text)
                                    lblNewRev.Text = PDM1.GetPNRev(lblNewPart.Text)
                                    If PDM1.ECOAutoGenRefs = 1 Then
                                        lblImpRef.Text = PDM1.GetECORef() 'get new ECO reference number
                                    End If
                                    SetDispositionLabel()
                                    PDM1.GetDescription(LocStr1)
                                    lblOldDesc.Text = PDM1.CurrentDescription
                                    PDM1.GetDescription(LocStr2)
                                    txtNewDesc.Text = PDM1.CurrentDescription
                                    Text1.Text = LocdispStr
                                    lstECOchain.Items.Clear()
                                    System.Windows.Forms.Application.DoEvents()
                                End If
                                'add ECOchain entries
                                For k = 0 To lstCurECOchain.Items.Count - 1
                                    ' Only chain entries that contain the current old part
                                    ' followed by "~" are copied into this parent's chain.
                                    If InStr(lstCurECOchain.Items.Item(k).ToString, lblOldPart.Text & "~") Then
                                        For i = 0 To lstECOchain.Items.Count - 1
                                            If lstECOchain.Items.Item(i).ToString = lstCurECOchain.Items.Item(k).ToString Then Exit For
                                        Next

                                        ' If the inner search finds no match, a VB For loop leaves
                                        ' i at Count, so i equals Count only when the entry is not
                                        ' yet in lstECOchain; this avoids duplicates.
                                        If i = lstECOchain.Items.Count Then
                                            lstECOchain.Items.Add(lstCurECOchain.Items.Item(k))
                                            Call updatelstchgafcts(lstECOchain, lstChgAfcts)
                                        End If
                                    End If
                                Next
                                ' Each parent's record goes through the same save, approval,
                                ' assignment and open-record steps as the main one. The approval
                                ' reset and the notification happen only when topeco returns True
                                ' for that part.
                                SaveECO()
                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                                System.Windows.Forms.Application.DoEvents()
                                If topeco(lblOldPart.Text) = True And chgmade = True Then ResetApprovalFile()
                                LoadApprovalFile(lblNewPart.Text)
                                MakeAssignments() ' assign signers to new part numbers
                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                                System.Windows.Forms.Application.DoEvents()
                                UpdateOpenECO(lblOldPart.Text)
                                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                                System.Windows.Forms.Application.DoEvents()
                                If topeco(lblOldPart.Text) Then ECOnotify(Trim(lblNewPart.Text), lblNewRev.Text, 1)
                                ' The parent becomes the name used to filter the open-record
                                ' detail on the next level up.
                                LocECOname = LocStr1 'save part to reference for next reference in lstECOchain
                            Else
                                ' This entry is not a parent, so the climb ends and the outer loop
                                ' is set to resume at this index.
                                j = j + 1
                                Exit For
                            End If

                        Next
                    End If
                Next
                ' AutoTransferBOMs runs once after all parent levels are written, and only when
                ' the list held more than one entry.
                AutoTransferBOMs()
            End If
        ElseIf PDM1.ECOType = 7 Then 'P/N SUBSTITUTION
            ' The original old part is kept so the form can be reloaded with it after the loop has
            ' replaced the labels for each substituted part.
            StrPN2 = lblOldPart.Text
            ' The substitute part is whatever follows "+>" in the new-part label, and it is shown
            ' either as one string or as root and revision.
            If PDM1.IncludeRev = True Then
                LocdispStr = "-" & lblOldPart.Text & "-" & PDM1.CRLF & "    P/N Substitution:" & PDM1.CRLF & IndentDesc(Text1.Text, 4) & PDM1.CRLF & "-" & PDM1.GetRightOf(lblNewPart.Text, "+>") & "-"
            Else
                LocdispStr = "-" & PDM1.GetPNRoot(lblOldPart.Text) & ", rev " & PDM1.GetPNRev(lblOldPart.Text) & "-" & PDM1.CRLF & "    P/N Substitution:" & PDM1.CRLF & IndentDesc(Text1.Text, 4) & PDM1.CRLF & "-" & PDM1.GetPNRoot(PDM1.GetRightOf(lblNewPart.Text, "+>")) & ", rev " & PDM1.GetPNRev(PDM1.GetRightOf(lblNewPart.Text, "+>")) & "-"
            End If

            ' Entries from index 1 on are copied aside before lstChgAfcts is cleared, since the
            ' list is reused to hold each record's change list.
            frmNull.lstSearch.Items.Clear()
            For j = 1 To lstChgAfcts.Items.Count - 1
                frmNull.lstSearch.Items.Add(lstChgAfcts.Items.Item(j))
            Next j

            lstChgAfcts.Items.Clear()
            For j = 0 To frmNull.lstSearch.Items.Count - 1
                LocStr1 = frmNull.lstSearch.Items.Item(j).ToString
                loadecofile(LocStr1) 'setup ECO state to existing part number modifications

                ' PresentECO is set one past the count loaded for this part, so the record saved
                ' below follows that part's existing ones.
                PresentECO = ECOCount + 1
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                System.Windows.Forms.Application.DoEvents()
                lblOldPart.Text = LocStr1
                lblPN1.Text = PDM1.GetPNRoot(LocStr1)
                lblOldRev.Text = PDM1.GetPNRev(LocStr1)

                ' The new part is the same part with "+update" appended, so root, revision and
                ' description stay unchanged.
                lblNewPart.Text = LocStr1 & "+update"
                lblPN2.Text = PDM1.GetPNRoot(LocStr1)
                lblNewRev.Text = PDM1.GetPNRev(LocStr1)

                If PDM1.ECOAutoGenRefs = 1 Then lblImpRef.Text = PDM1.GetECORef() 'get new ECO reference number
                SetDispositionLabel()

                PDM1.GetDescription(LocStr1)
                lblOldDesc.Text = PDM1.CurrentDescription
                txtNewDesc.Text = PDM1.CurrentDescription
                Text1.Text = LocdispStr
                System.Windows.Forms.Application.DoEvents()

                ' Each substitution record holds the single entry "TRIVIAL", and Check5 is the
                ' only disposition set.
                lstChgAfcts.Items.Clear()
                lstChgAfcts.Items.Add("TRIVIAL")
                Check1.Checked = False
                Check2.Checked = False
                Check3.Checked = False
                Check4.Checked = False
                Check5.Checked = True
                Check6.Checked = False
                Check7.Checked = False
                Check8.Checked = False
                ' Each substituted part gets its own save, assignments, open-record update and
                ' part creation, in the same order as the main record.
                SaveECO()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                System.Windows.Forms.Application.DoEvents() 'WAIT FOR EVENT SO SAVECO FILE IS CREATED
                MakeAssignments()
                UpdateOpenECO(lblOldPart.Text) 'this loads chg afcts for this part in the background only and does not alter set state

                MakeNewPartNumber(lblNewPart.Text, txtNewDesc.Text, lblOldPart.Text)
            Next j
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()
            ' The original old part's records are reloaded so the form shows it again instead of
            ' the last substituted part.
            loadecofile(StrPN2)
            LoadECOForm(ECOCount)
        End If
        ' The current key is set to the original old part that was copied before any branch
        ' changed the labels.
        PDM1.CurrentKey = StrOldPN
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Function

SaveECOfileErr:
        ' Any runtime error in the save steps lands here, and False is returned even if some
        ' records were already written.
        SaveECOfile = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox("Error saving " & PDM1.CmpnyECOname & ": " & Err.Description)
    End Function
End Class
