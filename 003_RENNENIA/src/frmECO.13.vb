' Builds the printable text of an engineering change order and saves its approvals and the order
' itself. prepareECOreport reads the form's labels, check boxes, text box and lists into lstPrint
' line by line, choosing header lines and sections from ECOType, IncludeRev and ECOeditMode.
' SaveApproval and RemoveApproval write lstApprovals to the file named by currentaprvlfile and
' then reload the approvals, so the list on screen follows what was stored. SaveECO restores the
' disposition boxes from lstDisp, writes lstAllECO to a file named from the old part's root, and
' logs the save as new or edited. Each routine runs under On Error Resume Next, so failures are
' reported only where Err.Number is checked after a write.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmECO
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds lstPrint from scratch as a fixed-width report with its sections in a fixed order.
    ''' Each check box with CheckState 1 adds one tabbed line under its heading, so a group with
    ''' nothing checked prints only its heading.
    ''' </summary>
    Sub prepareECOreport()
        ' Any failing step is skipped and the report carries on, so an error while building a line
        ' simply drops that line.
        On Error Resume Next
        Dim ApprIndex As Integer
        Dim ApproverNm As String
        Dim line_Renamed As String
        Dim temp As String
        Dim OldPartNumber As String
        Dim NewPartNumber As String
        Dim TempPN As String
        Dim Desc As String
        Dim idex As Integer
        Dim DocCorrection As Boolean
        ' With IncludeRev set, the full part labels are shown. Otherwise the revision labels are
        ' used, and a separate Part Number line from lblPN1 is added.
        If IncludeRev = True Then
            OldPartNumber = lblOldPart.Text
            NewPartNumber = lblNewPart.Text
        Else
            OldPartNumber = lblOldRev.Text
            NewPartNumber = lblNewRev.Text
        End If
        lstPrint.Items.Clear()
        lstPrint.Items.Add("")
        lstPrint.Items.Add("")
        lstPrint.Items.Add(CmpnyNm & " Engineering Change Order, as of " & TimeOfDay & ", on " & Today)
        lstPrint.Items.Add("==================================================================")
        lstPrint.Items.Add(" ")
        ' Type 7 prints the old part and the text after the "+>" marker in the new number. Other
        ' types print the old revision, and they print a new revision only when the type is not 3,
        ' 5 or 6.
        If ECOType = 7 Then 'pn subs
            lstPrint.Items.Add("Part Number:  " & OldPartNumber & ", " & lblOldDesc.Text)
            lstPrint.Items.Add("Substitution:  " & GetRightOf(NewPartNumber, "+>") & ", " & txtNewDesc.Text)
        Else
            If IncludeRev = False Then
                lstPrint.Items.Add("Part Number:  " & lblPN1.Text)
            End If
            lstPrint.Items.Add("Old Revision:  " & OldPartNumber & ", " & lblOldDesc.Text)
            If ECOType <> 3 And ECOType <> 5 And ECOType <> 6 Then
                lstPrint.Items.Add("New Revision:  " & NewPartNumber & ", " & txtNewDesc.Text)
            End If
        End If

        lstPrint.Items.Add(CmpnyECOname & " opened by:  " & lblOpenBy.Text & ", on:  " & lblDate.Text)
        lstPrint.Items.Add("Implementation Date:  " & lblImpDate.Text)
        lstPrint.Items.Add("Implementation Reference/Serial #:  " & lblImpRef.Text)

        lstPrint.Items.Add(" ")
        lstPrint.Items.Add("==================================================================")
        lstPrint.Items.Add(" ")

        lstPrint.Items.Add(CmpnyECOname & " Type:")
        ' Types 2 to 7 have their own labels. Any other value, 1 included, is reported as a design
        ' change.
        If ECOType = 2 Then
            lstPrint.Items.Add(TB & "Document Correction")
        ElseIf ECOType = 4 Then
            lstPrint.Items.Add(TB & "Trivial Change")
        ElseIf ECOType = 6 Then
            lstPrint.Items.Add(TB & "Active P/N")
        ElseIf ECOType = 5 Then
            lstPrint.Items.Add(TB & "Inactive P/N")
        ElseIf ECOType = 3 Then
            lstPrint.Items.Add(TB & "Obsolete P/N")
        ElseIf ECOType = 7 Then
            lstPrint.Items.Add(TB & "P/N Substitution")
        Else
            lstPrint.Items.Add(TB & "Design Change")
        End If

        lstPrint.Items.Add(" ")

        lstPrint.Items.Add("Priority Class:")

        ' Each box maps to a PriorityClass entry by its position in this sequence, not by its
        ' number. For example, Check3D16 gives entry 3.
        If Check3D11.CheckState = 1 Then
            lstPrint.Items.Add(TB & PriorityClass(0))
        End If

        If Check3D12.CheckState = 1 Then
            lstPrint.Items.Add(TB & PriorityClass(1))
        End If

        If Check3D13.CheckState = 1 Then
            lstPrint.Items.Add(TB & PriorityClass(2))
        End If
        If Check3D16.CheckState = 1 Then
            lstPrint.Items.Add(TB & PriorityClass(3))
        End If

        If Check3D17.CheckState = 1 Then
            lstPrint.Items.Add(TB & PriorityClass(4))
        End If

        If Check3D18.CheckState = 1 Then
            lstPrint.Items.Add(TB & PriorityClass(5))
        End If

        If Check3D19.CheckState = 1 Then
            lstPrint.Items.Add(TB & PriorityClass(6))
        End If

        lstPrint.Items.Add(" ")

        'ECO Trivial Change does not need option for stock disposition
        If ECOType <> 4 Then
            ' The quoted lblDisp text names what the disposition applies to. The box order here
            ' differs from the bit order SaveECO uses to restore these boxes.
            lstPrint.Items.Add("Stock Disposition for " & Chr(39) & lblDisp.Text & Chr(39) & ":")


            If Check1.CheckState = 1 Then
                lstPrint.Items.Add(TB & "Scrap")
            End If

            If Check7.CheckState = 1 Then
                lstPrint.Items.Add(TB & "Inactive")
            End If

            If Check8.CheckState = 1 Then
                lstPrint.Items.Add(TB & "Active")
            End If

            If Check2.CheckState = 1 Then
                lstPrint.Items.Add(TB & "Obsolete")
            End If

            If Check3.CheckState = 1 Then
                lstPrint.Items.Add(TB & "Rework")
            End If

            If Check6.CheckState = 1 Then
                lstPrint.Items.Add(TB & "Use / Deplete")
            End If

            If Check4.CheckState = 1 Then
                lstPrint.Items.Add(TB & "Safety stock")
            End If

            If Check5.CheckState = 1 Then
                lstPrint.Items.Add(TB & "No change")
            End If

            lstPrint.Items.Add(" ")
        End If

        lstPrint.Items.Add("Action Required By:")

        ' Approvers print as ECOaprv1 to ECOaprv5 in the order of their boxes, starting with
        ' Check3D5, not in box-number order.
        If Check3D5.CheckState = 1 Then
            lstPrint.Items.Add(TB & ECOaprv1)
        End If
        If Check3D3.CheckState = 1 Then
            lstPrint.Items.Add(TB & ECOaprv2)
        End If
        If Check3D1.CheckState = 1 Then
            lstPrint.Items.Add(TB & ECOaprv3)
        End If

        If Check3D2.CheckState = 1 Then
            lstPrint.Items.Add(TB & ECOaprv4)
        End If

        If Check3D4.CheckState = 1 Then
            lstPrint.Items.Add(TB & ECOaprv5)
        End If

        lstPrint.Items.Add(" ")

        lstPrint.Items.Add("Effect of Change:")

        ' Effect lines come from EffectOfChange by position, so Check3D15 gives entry 5 and
        ' Check3D14 gives entry 6.
        If Check3D6.CheckState = 1 Then
            lstPrint.Items.Add(TB & EffectOfChange(0))
        End If

        If Check3D7.CheckState = 1 Then
            lstPrint.Items.Add(TB & EffectOfChange(1))
        End If

        If Check3D8.CheckState = 1 Then
            lstPrint.Items.Add(TB & EffectOfChange(2))
        End If

        If Check3D9.CheckState = 1 Then
            lstPrint.Items.Add(TB & EffectOfChange(3))
        End If

        If Check3D10.CheckState = 1 Then
            lstPrint.Items.Add(TB & EffectOfChange(4))
        End If

        If Check3D15.CheckState = 1 Then
            lstPrint.Items.Add(TB & EffectOfChange(5))
        End If

        If Check3D14.CheckState = 1 Then
            lstPrint.Items.Add(TB & EffectOfChange(6))
        End If

        lstPrint.Items.Add(" ")

        lstPrint.Items.Add("==================================================================")
        lstPrint.Items.Add(" ")
        lstPrint.Items.Add("Description of Document Changes:")

        lstPrint.Items.Add("")

        ' Text1 is split on CRLF and each piece is cut into lines of at most 66 characters. For
        ' example, a 150-character paragraph prints as lines of 66, 66 and 18 characters.
        temp = Text1.Text

        Do While InStr(temp, CRLF) > 0
            line_Renamed = VB.Left(temp, InStr(temp, CRLF) - 1)

            Do While Len(line_Renamed) > 66
                lstPrint.Items.Add(VB.Left(line_Renamed, 66))
                line_Renamed = VB.Right(line_Renamed, Len(line_Renamed) - 66)
            Loop

            lstPrint.Items.Add(line_Renamed)

            ' Drops the printed line plus the separator. If CRLF is found at position 11, 12
            ' characters are removed: the 10 of the line and two more.
            temp = VB.Right(temp, Len(temp) - (1 + InStr(temp, CRLF)))
        Loop

        ' Text after the last separator, or the whole text when there is none, is wrapped the same
        ' way. Empty text adds nothing here.
        If Len(temp) > 0 Then
            Do While Len(temp) > 66
                lstPrint.Items.Add(VB.Left(temp, 66))
                temp = VB.Right(temp, Len(temp) - 66)
            Loop

            lstPrint.Items.Add(temp)
        End If

        lstPrint.Items.Add(" ")

        lstPrint.Items.Add("==================================================================")
        lstPrint.Items.Add(" ")

        lstPrint.Items.Add("Part Numbers Affected:")

        DocCorrection = False

        For idex = 0 To lstChgAfcts.Items.Count - 1
            temp = VB.Trim(lstChgAfcts.Items.Item(idex).ToString)

            ' Entries containing any of these marker words are skipped. Because ACTIVE is searched
            ' as a substring, any entry containing it, INACTIVE included, is left out.
            If InStr(temp, "DOCCORRECTION") = 0 And InStr(temp, "TRIVIAL") = 0 And InStr(temp, "INACTIVE") = 0 And InStr(temp, "ACTIVE") = 0 And InStr(temp, "OBSOLETE") = 0 And InStr(temp, "PNSUBSTITUTION") = 0 Then

                ' For type 1, the starting revision is taken from the untrimmed entry. Other types
                ' use the entry as it is when IncludeRev is set, or resolve it to its latest
                ' revision when it is not.
                If ECOType <> 1 Then
                    If IncludeRev = False Then
                        TempPN = GetLatestRevPN(temp)
                    Else
                        TempPN = temp
                    End If
                Else
                    TempPN = GetBegrevFromStr(lstChgAfcts.Items.Item(idex).ToString)
                End If


                Desc = ""

                ' A description is looked up only for listed parts and gets a comma prefix only
                ' when found, so unknown parts print on their own.
                If IsListedPN(TempPN) = True Then
                    Desc = ReturnDescription(TempPN)
                End If

                If Desc <> "" Then
                    Desc = ", " & Desc
                End If

                ' Without IncludeRev, the revision is cut off for display only after the lookup,
                ' which still used the full number.
                If IncludeRev = False Then
                    TempPN = GetPNRoot(TempPN)
                End If

                lstPrint.Items.Add(TB & TempPN & Desc)
            End If
        Next idex

        ' The approval section appears only outside edit mode.
        If ECOeditMode = False Then
            lstPrint.Items.Add(" ")

            lstPrint.Items.Add("==================================================================")

            lstPrint.Items.Add(" ")

            lstPrint.Items.Add(CmpnyECOname & " Approved by:")

            ' An approval line prints only when the option is enabled and its fore color equals a
            ' fixed OLE color value. The four blocks below repeat this with codes F, P, Q and T in
            ' place of M.
            If optAprvl1.Enabled = True And System.Drawing.ColorTranslator.ToOle(optAprvl1.ForeColor) = &H8000 Then
                ApproverNm = ""
                ' Scans lstApprovals up to the "*****" marker for entries that start with the code
                ' letter and are longer than two characters. The name is taken from the third
                ' character on and reduced with GetLineArg(…, 1) when it contains a tab. The scan
                ' does not stop on a match, so the last match wins: "M A" followed by "M B" prints
                ' B. If nothing matches, an empty name is printed.
                For ApprIndex = 0 To lstApprovals.Items.Count - 1
                    If lstApprovals.Items.Item(ApprIndex).ToString = "*****" Then Exit For
                    If VB.Left(lstApprovals.Items.Item(ApprIndex).ToString, 1) = "M" And Len(lstApprovals.Items.Item(ApprIndex)) > 2 Then
                        ApproverNm = Mid(lstApprovals.Items.Item(ApprIndex).ToString, 3, Len(lstApprovals.Items.Item(ApprIndex)) - 2)
                        If InStr(ApproverNm, TB) > 0 Then
                            ApproverNm = GetLineArg(ApproverNm, 1)
                        End If
                    End If
                Next ApprIndex
                lstPrint.Items.Add(TB & optAprvl1.Text & ": " & ApproverNm)
            End If

            If optAprvl2.Enabled = True And System.Drawing.ColorTranslator.ToOle(optAprvl2.ForeColor) = &H8000 Then
                ApproverNm = ""
                For ApprIndex = 0 To lstApprovals.Items.Count - 1
                    If lstApprovals.Items.Item(ApprIndex).ToString = "*****" Then Exit For
                    If VB.Left(lstApprovals.Items.Item(ApprIndex).ToString, 1) = "F" And Len(lstApprovals.Items.Item(ApprIndex)) > 2 Then
                        ApproverNm = Mid(lstApprovals.Items.Item(ApprIndex).ToString, 3, Len(lstApprovals.Items.Item(ApprIndex)) - 2)
                        If InStr(ApproverNm, TB) > 0 Then
                            ApproverNm = GetLineArg(ApproverNm, 1)
                        End If
                    End If
                Next ApprIndex
                lstPrint.Items.Add(TB & optAprvl2.Text & ": " & ApproverNm)
            End If

            If optAprvl3.Enabled = True And System.Drawing.ColorTranslator.ToOle(optAprvl3.ForeColor) = &H8000 Then
                ApproverNm = ""
                For ApprIndex = 0 To lstApprovals.Items.Count - 1
                    If lstApprovals.Items.Item(ApprIndex).ToString = "*****" Then Exit For
                    If VB.Left(lstApprovals.Items.Item(ApprIndex).ToString, 1) = "P" And Len(lstApprovals.Items.Item(ApprIndex)) > 2 Then
                        ApproverNm = Mid(lstApprovals.Items.Item(ApprIndex).ToString, 3, Len(lstApprovals.Items.Item(ApprIndex)) - 2)
                        If InStr(ApproverNm, TB) > 0 Then
                            ApproverNm = GetLineArg(ApproverNm, 1)
                        End If
                    End If
                Next ApprIndex
                lstPrint.Items.Add(TB & optAprvl3.Text & ": " & ApproverNm)
            End If

            If optAprvl4.Enabled = True And System.Drawing.ColorTranslator.ToOle(optAprvl4.ForeColor) = &H8000 Then
                ApproverNm = ""
                For ApprIndex = 0 To lstApprovals.Items.Count - 1
                    If lstApprovals.Items.Item(ApprIndex).ToString = "*****" Then Exit For
                    If VB.Left(lstApprovals.Items.Item(ApprIndex).ToString, 1) = "Q" And Len(lstApprovals.Items.Item(ApprIndex)) > 2 Then
                        ApproverNm = Mid(lstApprovals.Items.Item(ApprIndex).ToString, 3, Len(lstApprovals.Items.Item(ApprIndex)) - 2)
                        If InStr(ApproverNm, TB) > 0 Then
                            ApproverNm = GetLineArg(ApproverNm, 1)
                        End If
                    End If
                Next ApprIndex
                lstPrint.Items.Add(TB & optAprvl4.Text & ": " & ApproverNm)
            End If

            If optAprvl5.Enabled = True And System.Drawing.ColorTranslator.ToOle(optAprvl5.ForeColor) = &H8000 Then
                ApproverNm = ""
                For ApprIndex = 0 To lstApprovals.Items.Count - 1
                    If lstApprovals.Items.Item(ApprIndex).ToString = "*****" Then Exit For
                    If VB.Left(lstApprovals.Items.Item(ApprIndex).ToString, 1) = "T" And Len(lstApprovals.Items.Item(ApprIndex)) > 2 Then
                        ApproverNm = Mid(lstApprovals.Items.Item(ApprIndex).ToString, 3, Len(lstApprovals.Items.Item(ApprIndex)) - 2)
                        If InStr(ApproverNm, TB) > 0 Then
                            ApproverNm = GetLineArg(ApproverNm, 1)
                        End If
                    End If
                Next ApprIndex
                lstPrint.Items.Add(TB & optAprvl5.Text & ": " & ApproverNm)
            End If
        End If

        ' The closing line is added only once a close date is shown.
        If lblCloseDate.Text <> "" Then
            lstPrint.Items.Add(" ")
            lstPrint.Items.Add("==================================================================")
            lstPrint.Items.Add(" ")
            lstPrint.Items.Add(CmpnyECOname & " Closed by:  " & lblClose.Text & ", On:  " & lblCloseDate.Text)
        End If

    End Sub
    ''' <summary>
    ''' Writes lstApprovals to currentaprvlfile, then reloads the approvals for lblNewPart so the
    ''' list reflects the stored file. On a write error, the cursor is restored and the reload is
    ''' skipped.
    ''' </summary>
    Private Sub SaveApproval()
        On Error Resume Next
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the write blocks the form.
        System.Windows.Forms.Application.DoEvents()
        ' Clearing Err first makes the check below reflect only WriteFileList, since Resume Next
        ' would otherwise leave an earlier error in place.
        Err.Clear()
        WriteFileList(currentaprvlfile, lstApprovals, False)
        If Err.Number <> 0 Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox("Unable to save approval: " & Err.Description)
            Exit Sub
        End If
        System.Windows.Forms.Application.DoEvents()
        LoadApprovalFile(lblNewPart.Text)
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Deletes the first approval entry whose first two characters are ApproveCode followed by a
    ''' space, so code M matches "M name" but not "MX". The file is written even when nothing
    ''' matched, and approvals are then reloaded for ECOApprovalToSave.
    ''' </summary>
    Private Sub RemoveApproval(ByRef ECOApprovalToSave As String, ByRef ApproveCode As String)
        On Error Resume Next
        Dim idex As Integer
        Dim temp As String
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        For idex = 0 To lstApprovals.Items.Count - 1
            temp = lstApprovals.Items.Item(idex).ToString

            If VB.Left(temp, 2) = ApproveCode & " " Then
                lstApprovals.Items.RemoveAt(idex)

                ' Leaving the loop right after RemoveAt matters, because the loop bound was fixed
                ' at the start and continuing would index past the shortened list.
                Exit For
            End If
        Next idex

        Err.Clear()
        WriteFileList(currentaprvlfile, lstApprovals, False)
        ' Unlike SaveApproval, this routine still reloads the approvals after a failed write.
        If Err.Number <> 0 Then MsgBox("Unable to remove approval: " & Err.Description)
        LoadApprovalFile(ECOApprovalToSave)
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub SaveECO()
        On Error Resume Next
        Dim idex As Integer
        Dim Answer As MsgBoxResult
        Dim Value As Integer
        Dim ECOexists As Boolean
        ' Upgrade preferences are offered only when the company name contains a fixed marker
        ' string, Check3D14 is checked and RMA_ACCESS is set. The preference file is named from
        ' the old part's root.
        If InStr(UCase(CmpnyNm), "IXRALIO") > 0 And Check3D14.CheckState = 1 And RMA_ACCESS = True Then
            If System.IO.File.Exists(NetworkDrive & "Tracking\Upgrades\" & GetPNRoot(lblOldPart.Text) & ".TXT") = True Then
                Answer = MsgBox("Edit upgrade preferences?", MsgBoxStyle.YesNo)
                If Answer = MsgBoxResult.Yes Then
                    ViewFile(NetworkDrive & "Tracking\Upgrades\" & GetPNRoot(lblOldPart.Text) & ".TXT", "")
                End If
            Else
                ' When no preference file exists, the newupgrade.txt template is copied under the
                ' part's name and opened for editing.
                MsgBox("Create upgrade preferences for returned units.")
                CpyFile(NetworkDrive & "tracking\upgrades\newupgrade.txt", NetworkDrive & "Tracking\Upgrades\" & GetPNRoot(lblOldPart.Text) & ".TXT", False)
                ViewFile(NetworkDrive & "Tracking\Upgrades\" & GetPNRoot(lblOldPart.Text) & ".TXT", "")
            End If
        End If

        ' Except for type 7, each lstDisp row whose first field equals the new part clears all
        ' eight boxes and sets them again from the bit mask in field 2, so the last matching row
        ' wins. For example, a mask of 5 checks Check1 (Scrap) and Check3 (Rework).
        If ECOType <> 7 Then
            For idex = 0 To lstDisp.Items.Count - 1
                If lblNewPart.Text = GetLineArg(lstDisp.Items.Item(idex).ToString, 1) Then
                    Check1.CheckState = 0
                    Check2.CheckState = 0
                    Check3.CheckState = 0
                    Check4.CheckState = 0
                    Check5.CheckState = 0
                    Check6.CheckState = 0
                    Check7.CheckState = 0
                    Check8.CheckState = 0
                    Value = Val(GetLineArg(lstDisp.Items.Item(idex).ToString, 2))

                    ' With Option Strict Off, a nonzero result of Value And n converts to True, so
                    ' each bit is tested on its own: 1 for Check1, 2 for Check2, 4 for Check3 and
                    ' so on up to 128 for Check8.
                    If Value And 1 Then
                        Check1.CheckState = 1
                    End If

                    If Value And 2 Then
                        Check2.CheckState = 1
                    End If

                    If Value And 4 Then
                        Check3.CheckState = 1
                    End If

                    If Value And 8 Then
                        Check4.CheckState = 1
                    End If

                    If Value And 16 Then
                        Check5.CheckState = 1
                    End If

                    If Value And 32 Then
                        Check6.CheckState = 1
                    End If

                    If Value And 64 Then
                        Check7.CheckState = 1
                    End If

                    If Value And 128 Then
                        Check8.CheckState = 1
                    End If
                End If
            Next idex
        End If

        ' The disposition boxes are settled before MakeECOsaveList runs, and lstAllECO is written
        ' after it.
        MakeECOsaveList()
        ' Existence is checked before the write, because afterwards the file would exist. This
        ' result decides whether the save is logged as NEW or EDIT.
        ECOexists = System.IO.File.Exists(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(lblOldPart.Text)) & ".ECO")

        Err.Clear()
        WriteFileList(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(lblOldPart.Text)) & ".ECO", lstAllECO, False)
        ' On a write error, nothing is logged and the category is not refreshed.
        If Err.Number <> 0 Then
            MsgBox("Unable to save " & CmpnyECOname & ": " & Err.Description)
            Exit Sub
        End If

        If ECOexists = False Then
            Logevent("NEW", CmpnyECOname, lblOldPart.Text)
        Else
            Logevent("EDIT", CmpnyECOname, lblOldPart.Text)
        End If

        ' The part's category is refreshed only after a save without error.
        RefreshCategoryPN(lblOldPart.Text)

        System.Windows.Forms.Application.DoEvents()
    End Sub
End Class
