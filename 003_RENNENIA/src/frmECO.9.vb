' Fills the form's ECO page from one entry of lstAllECO. That list is flat: each ECO starts with a
' line beginning "*****" and continues with lines that each carry an eight-character tag such as
' "-BEGREV-" or "-PRICLS-". LoadECOForm finds the requested header and copies that entry's lines
' into lstOpenECO. It then walks those lines, turning each tagged value into label text or
' checkbox states, and colours frame and label captions green when filled and red when empty. The
' first affected item after "-APLDTO-" then decides PDM1.ECOType, the window title and which
' new-part controls stay shown.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility
Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form
#Region "ECO Routines"
    ''' <summary>
    ''' ECOIndex is one-based: 1 selects the first "*****" header in lstAllECO. It is passed ByRef
    ''' but never changed here. On Error Resume Next applies to the whole body, so a failing
    ''' statement is skipped and loading carries on with the next one.
    ''' </summary>
    Private Sub LoadECOForm(ByRef ECOIndex As Integer)
        On Error Resume Next
        '=======================================================
        'Loads the ECO page from the ECO pickedlist
        mnuSave.Enabled = True
        ' Save, Commit and cmdSaveECO are switched on only while the page is being filled. The
        ' last three lines of the method switch them off again on every path, including when no
        ' ECO block was found.
        mnuCommit.Enabled = True
        cmdSaveECO.Visible = True
        ' Only the implementation date and reference fields and lstChgAfcts are cleared up front.
        ' Every other field keeps its previous value unless the selected block supplies a line for
        ' it, or unless the block is too short to be loaded at all.
        txtImpDate.Text = "" : lblImpDate.Text = "" : txtImpRef.Text = "" : lblImpRef.Text = ""
        Dim CntrlCd, Pos As Short
        Dim DTS, i As Integer
        Dim s As String
        ' CntrlCd is the tag length: every tag such as "-BEGREV-" is eight characters. All tag
        ' tests compare the first CntrlCd characters, and all values are taken from what follows
        ' them.
        CntrlCd = 8 : DTS = 0
        Pos = 0
        lstChgAfcts.Items.Clear()
        Label4.Text = "Old Rev"
        Label6.Text = "New Rev"
        ' The "Old Rev"/"New Rev" captions are shown only when PDM1.IncludeRev is False, that is,
        ' when the revision is displayed separately from the part number.
        If PDM1.IncludeRev = False Then
            Label4.Visible = True : Label6.Visible = True
        Else
            Label4.Visible = False : Label6.Visible = False : End If
        ' Records the selected index in the form-level PresentECO for the form's other routines.
        PresentECO = ECOIndex

        '---------- Clear out the ECO page
        '----- Position to list box entry where the ECO starts
        For i = 0 To lstAllECO.Items.Count - 1
            ' Counts header lines until the ECOIndex-th is reached. Example: with lines "*****A",
            ' "x", "*****B", "y", "z" and ECOIndex 2, DTS becomes 1 at i=0 and 2 at i=2, so the
            ' loop stops with i=2. If no such header exists, the loop runs out and i ends at
            ' Count.
            If VB.Left(lstAllECO.Items.Item(i).ToString, 5) = "*****" Then
                DTS = DTS + 1
                If DTS = ECOIndex Then Exit For
            End If
        Next
        '----- Copy the rest of listbox to another temp listbox
        lstOpenECO.Items.Clear()
        ' Steps past the header line. In the example above, copying starts at i=3 and takes "y"
        ' and "z". When no header matched, i becomes Count+1, nothing is copied and lstOpenECO
        ' stays empty.
        i += 1
        While i < lstAllECO.Items.Count
            ' The next header ends the current ECO, so only the selected entry's lines reach
            ' lstOpenECO.
            If VB.Left(lstAllECO.Items.Item(i).ToString, 5) = "*****" Then Exit While
            lstOpenECO.Items.Add(lstAllECO.Items.Item(i))
            i += 1
        End While

        '----- Translate its contents to the ECO page
        If lstOpenECO.Items.Count > 3 Then
            ' Blocks of three lines or fewer are not loaded: the page keeps its previous contents
            ' and only the menu reset at the end runs. All checkboxes below are cleared first
            ' because the flag lines only ever set boxes to Checked.
            Label16.Visible = True : lblCloseDate.Visible = True
            Label9.Visible = True
            Check3D11.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D12.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D13.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D16.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D17.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D18.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D19.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D1.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D2.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D3.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D4.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D5.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D6.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D7.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D8.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D9.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D10.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D14.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D15.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check4.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check5.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check6.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check7.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check8.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkNoAction.CheckState = System.Windows.Forms.CheckState.Unchecked
            For i = 0 To lstOpenECO.Items.Count - 1
                s = lstOpenECO.Items(i).ToString
                ' Each branch strips the tag with Right(s, Len(s) - 8). The old part number has
                ' its standard revision separator swapped for the display form before being split
                ' into root and revision.
                If VB.Left(s, CntrlCd) = "-BEGREV-" Then
                    lblOldPart.Text = VB.Right(s, VB.Len(s) - CntrlCd).Replace(PDM1.StdRevSepChar, PDM1.revsepform)
                    lblPN1.Text = PDM1.GetPNRoot((lblOldPart.Text))
                    lblOldRev.Text = PDM1.GetPNRev((lblOldPart.Text))
                    SetDispositionLabel()
                ElseIf VB.Left(s, CntrlCd) = "-BEGDSC-" Then
                    lblOldDesc.Text = VB.Right(s, VB.Len(s) - CntrlCd)
                ElseIf VB.Left(s, CntrlCd) = "-BEGSTA-" Then
                    lblOldStatus.Text = VB.Right(s, VB.Len(s) - CntrlCd)
                ElseIf VB.Left(s, CntrlCd) = "-BEGSTB-" Then
                    lblOldStatBy.Text = VB.Right(s, VB.Len(s) - CntrlCd)
                ElseIf VB.Left(s, CntrlCd) = "-OPNDAT-" Then
                    lblDate.Text = VB.Right(s, VB.Len(s) - CntrlCd)
                ElseIf VB.Left(s, CntrlCd) = "-WHOOPN-" Then
                    lblOpenBy.Text = VB.Right(s, VB.Len(s) - CntrlCd)
                ElseIf VB.Left(s, CntrlCd) = "-IMPDAT-" Then
                    lblImpDate.Text = VB.Right(s, VB.Len(s) - CntrlCd)
                    ' When PDM1.ECOReqImpDate is 1, the Label2 caption turns green (OLE &H8000) if
                    ' a date is present and red (OLE &HFF) if it is empty.
                    If PDM1.ECOReqImpDate = 1 Then
                        'Lot of programming for the Date field
                        If lblImpDate.Text <> "" Then
                            Label2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
                        Else
                            Label2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
                        End If
                    End If
                ElseIf VB.Left(s, CntrlCd) = "-IMPREF-" Then
                    lblImpRef.Text = VB.Right(s, VB.Len(s) - CntrlCd)
                ElseIf VB.Left(s, CntrlCd) = "-PRICLS-" Then
                    ' Each character of the value after the tag sets one checkbox. Example:
                    ' "-PRICLS-CR" leaves "CR"; InStr finds "C" at 1 and "R" at 2, and both are
                    ' nonzero, so Check3D11 and Check3D13 are checked. A tag with no value leaves
                    ' all boxes in this group unchecked.
                    If VB.Len(s) > CntrlCd Then
                        s = VB.Right(s, VB.Len(s) - CntrlCd)
                        If InStr(s, "C") Then Check3D11.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "I") Then Check3D12.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "R") Then Check3D13.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "4") Then Check3D16.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "5") Then Check3D17.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "6") Then Check3D18.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "7") Then Check3D19.CheckState = System.Windows.Forms.CheckState.Checked
                        ' Unchecked counts as 0 and Checked as 1, so the sum equals False only
                        ' when no box in the group is ticked. In that case the frame caption turns
                        ' red; otherwise it turns green.
                        If Check3D11.CheckState + Check3D12.CheckState + Check3D13.CheckState + Check3D16.CheckState + Check3D17.CheckState + Check3D18.CheckState + Check3D19.CheckState = False Then Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&) Else Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
                        ' A hidden frame is forced green, so a group the user cannot see is never
                        ' flagged as missing.
                        If Frame3.Visible = False Then Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
                    End If
                ElseIf VB.Left(s, CntrlCd) = "-ACRQBY-" Then
                    If VB.Len(s) > CntrlCd Then
                        s = VB.Right(s, VB.Len(s) - CntrlCd)
                        If InStr(s, "P") Then Check3D5.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "M") Then Check3D3.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "N") Then Check3D1.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "F") Then Check3D2.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "S") Then Check3D4.CheckState = System.Windows.Forms.CheckState.Checked
                        If Check3D1.CheckState + Check3D2.CheckState + Check3D3.CheckState + Check3D4.CheckState + Check3D5.CheckState = False Then Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&) Else Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
                    End If
                    ' This test sits outside the length check, so an empty "-ACRQBY-" line also
                    ' ends up here. With none of the five boxes ticked, chkNoAction is checked and
                    ' Frame2 is shown green instead of red.
                    If Check3D1.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D2.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D3.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D4.CheckState = System.Windows.Forms.CheckState.Unchecked And Check3D5.CheckState = System.Windows.Forms.CheckState.Unchecked Then chkNoAction.CheckState = System.Windows.Forms.CheckState.Checked : Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
                ElseIf VB.Left(s, CntrlCd) = "-EFOFCG-" Then
                    If VB.Len(s) > CntrlCd Then
                        s = VB.Right(s, VB.Len(s) - CntrlCd)
                        If InStr(s, "D") Then Check3D6.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "P") Then Check3D7.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "F") Then Check3D8.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "U") Then Check3D9.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "C") Then Check3D10.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "S") Then Check3D14.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "A") Then Check3D15.CheckState = System.Windows.Forms.CheckState.Checked
                        If Check3D6.CheckState + Check3D7.CheckState + Check3D8.CheckState + Check3D9.CheckState + Check3D10.CheckState + Check3D14.CheckState + Check3D15.CheckState = False Then Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&) Else Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
                        If Frame1.Visible = False Then Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
                    End If
                ElseIf VB.Left(s, CntrlCd) = "-ORDISP-" Then
                    If VB.Len(s) > CntrlCd Then
                        s = VB.Right(s, VB.Len(s) - CntrlCd)
                        If InStr(s, "S") Then Check1.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "O") Then Check2.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "R") Then Check3.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "M") Then Check4.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "N") Then Check5.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "U") Then Check6.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "I") Then Check7.CheckState = System.Windows.Forms.CheckState.Checked
                        If InStr(s, "A") Then Check8.CheckState = System.Windows.Forms.CheckState.Checked
                        If Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState = False Then Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&) Else Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
                    End If
                ElseIf VB.Left(s, CntrlCd) = "-NEWREV-" Then
                    ' Three forms of the new part are handled below. A "~Un-Implemented" marker
                    ' puts the whole text into lblPN2 and sets no new revision. A "+>" marker
                    ' takes root and revision from what PDM1.GetRightOf returns for that marker,
                    ' so the new part may have a different root. Otherwise the root stays that of
                    ' the old part and only the revision comes from this line.
                    lblNewPart.Text = Mid(s, CntrlCd + 1, VB.Len(s) - CntrlCd).Replace(PDM1.StdRevSepChar, PDM1.revsepform)
                    If InStr(lblNewPart.Text, "~Un-Implemented") > 0 Then
                        lblPN2.Text = lblNewPart.Text
                    Else
                        If InStr(lblNewPart.Text, "+>") > 0 Then
                            lblPN2.Text = PDM1.GetPNRoot(PDM1.GetRightOf(lblNewPart.Text, "+>"))
                            lblNewRev.Text = PDM1.GetPNRev(PDM1.GetRightOf(lblNewPart.Text, "+>"))
                        Else
                            lblPN2.Text = PDM1.GetPNRoot(lblOldPart.Text)
                            lblNewRev.Text = PDM1.GetPNRev(lblNewPart.Text)
                        End If
                    End If
                ElseIf VB.Left(s, CntrlCd) = "-NEWDSC-" Then
                    ' The value is accepted only if lblNewPart holds no "~Un-Implemented" marker.
                    ' That check reads whatever "-NEWREV-" left there, so "-NEWREV-" must come
                    ' earlier in the block; otherwise the label still holds its earlier value.
                    txtNewDesc.Text = "" : Label18.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
                    If InStr(lblNewPart.Text, "~Un-Implemented") = 0 Then
                        txtNewDesc.Text = Trim(Mid(s, CntrlCd + 1, VB.Len(s) - CntrlCd))
                        If txtNewDesc.Text = "" Then Label18.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
                    End If
                ElseIf VB.Left(s, CntrlCd) = "-APLDTO-" Then
                    ' Consumes the following lines itself, adding each to lstChgAfcts until the
                    ' "-DSCRPN-" line or the end of the block is reached.
                    i = i + 1 : s = lstOpenECO.Items(i).ToString
                    Do Until VB.Left(s, CntrlCd) = "-DSCRPN-" OrElse i >= lstOpenECO.Items.Count
                        lstChgAfcts.Items.Add(s.Replace(PDM1.StdRevSepChar, PDM1.revsepform)) : i = i + 1 : s = lstOpenECO.Items(i).ToString
                    Loop
                    ' UpdatelstChgAfctsB is called only after lstChgAfcts holds the full affected
                    ' list for this ECO.
                    UpdatelstChgAfctsB()
                    ' Steps back one line so the outer For's Next lands on the "-DSCRPN-" line and
                    ' its branch below still runs.
                    i = i - 1
                ElseIf VB.Left(s, CntrlCd) = "-DSCRPN-" Then
                    Text1.Text = ""
                    ' Collects the description lines that follow the tag into Text1, each followed
                    ' by PDM1.CRLF, up to the "-CLSDAT-" line.
                    i = i + 1 : s = lstOpenECO.Items(i).ToString
                    Do Until VB.Left(s, CntrlCd) = "-CLSDAT-" OrElse i >= lstOpenECO.Items.Count
                        Text1.Text = Text1.Text & s & PDM1.CRLF : i = i + 1 : s = lstOpenECO.Items(i).ToString
                    Loop
                    ' Steps back so the "-CLSDAT-" line is handled by its own branch. It also
                    ' removes the last two characters of Text1, which drops the separator added
                    ' after the final description line.
                    i = i - 1 : Text1.Text = VB.Left(Text1.Text, Len(Text1.Text) - 2)
                    If Trim(Text1.Text) <> "" Then
                        ' The Label8 caption is green when the description contains non-blank text
                        ' and red when it is blank.
                        Label8.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
                    Else
                        Label8.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
                    End If
                ElseIf VB.Left(s, CntrlCd) = "-CLSDAT-" Then
                    lblCloseDate.Text = Mid(s, CntrlCd + 1, VB.Len(s) - CntrlCd)
                ElseIf VB.Left(s, CntrlCd) = "-APPRVD-" Then
                    lblClose.Text = Mid(s, CntrlCd + 1, VB.Len(s) - CntrlCd)
                End If
            Next
            ' These controls are made visible here for every ECO. The type-specific branches below
            ' may hide them again, so this order must be kept.
            Label10.Visible = True
            Label18.Visible = True
            Picture2.Visible = True
            ' With IncludeRev off, the split lblPN2/lblNewRev pair is shown; with it on, the
            ' combined lblNewPart is shown.
            If PDM1.IncludeRev = False Then lblPN2.Visible = True : lblNewPart.Visible = False Else lblPN2.Visible = False : lblNewPart.Visible = True
            If PDM1.IncludeRev = False Then lblNewRev.Visible = True : Label6.Visible = True
            txtNewDesc.Visible = True
            Frame4.Enabled = True : Frame4.Visible = True
            If lstChgAfcts.Items.Count > 0 Then
                ' The first affected item chooses the ECO type: DOCCORRECTION 2, OBSOLETE 3,
                ' TRIVIAL 4, INACTIVE 5, ACTIVE 6, PNSUBSTITUTION 7. Any other first item, or an
                ' empty list, gives type 1, a design change.
                s = lstChgAfcts.Items.Item(0).ToString
                If s = "DOCCORRECTION" Then
                    PDM1.ECOType = 2 : Me.Text = "Document Correction " & PDM1.CmpnyECOname
                ElseIf s = "OBSOLETE" Then
                    ' For OBSOLETE, INACTIVE and ACTIVE the part keeps its revision, so lblNewRev
                    ' copies the old one. Each of these ticks its own fixed disposition box, locks
                    ' Frame4 and hides all new-part and new-description controls.
                    PDM1.ECOType = 3 : Label4.Text = "Revision" : Label6.Text = "Revision" : Me.Text = "Obsolete P/N " & PDM1.CmpnyECOname
                    Check2.CheckState = System.Windows.Forms.CheckState.Checked
                    Label1.Text = "P/N" : Label5.Text = "Description" : lblNewRev.Text = lblOldRev.Text
                    Frame4.Enabled = False
                    Label10.Visible = False : Label18.Visible = False : Picture2.Visible = False
                    lblPN2.Visible = False : lblNewPart.Visible = False
                    Label6.Visible = False : lblNewRev.Visible = False : txtNewDesc.Visible = False
                ElseIf s = "INACTIVE" Then
                    PDM1.ECOType = 5 : Label4.Text = "Revision" : Label6.Text = "Revision" : Me.Text = "Inactive P/N " & PDM1.CmpnyECOname
                    Check7.CheckState = System.Windows.Forms.CheckState.Checked
                    Label1.Text = "P/N" : Label5.Text = "Description" : lblNewRev.Text = lblOldRev.Text
                    Frame4.Enabled = False
                    Label10.Visible = False : Label18.Visible = False : Picture2.Visible = False
                    lblPN2.Visible = False : lblNewPart.Visible = False
                    Label6.Visible = False : lblNewRev.Visible = False : txtNewDesc.Visible = False
                ElseIf s = "ACTIVE" Then
                    PDM1.ECOType = 6 : Label4.Text = "Revision" : Label6.Text = "Revision" : Me.Text = "Active P/N " & PDM1.CmpnyECOname
                    Check8.CheckState = System.Windows.Forms.CheckState.Checked
                    Label1.Text = "P/N" : Label5.Text = "Description" : lblNewRev.Text = lblOldRev.Text
                    Frame4.Enabled = False
                    Label10.Visible = False : Label18.Visible = False : Picture2.Visible = False
                    lblPN2.Visible = False : lblNewPart.Visible = False
                    Label6.Visible = False : lblNewRev.Visible = False : txtNewDesc.Visible = False
                ElseIf s = "TRIVIAL" Then
                    ' TRIVIAL hides Frame4 entirely instead of only disabling it, and unlike the
                    ' status-change types it leaves txtNewDesc visible.
                    PDM1.ECOType = 4 : Label4.Text = "Revision" : Label6.Text = "Revision" : Me.Text = "Trivial " & PDM1.CmpnyECOname
                    Label1.Text = "P/N" : Label5.Text = "Description" : lblNewRev.Text = lblOldRev.Text
                    Frame4.Visible = False
                    Label10.Visible = False : Picture2.Visible = False
                    lblPN2.Visible = False : lblNewPart.Visible = False
                    Label6.Visible = False : lblNewRev.Visible = False : txtNewDesc.Visible = True
                ElseIf s = "PNSUBSTITUTION" Then
                    ' PNSUBSTITUTION changes only captions and the title; the new-part controls
                    ' keep the visibility set above.
                    PDM1.ECOType = 7 : Me.Text = "P/N Substitution " & PDM1.CmpnyECOname
                    Label1.Text = "P/N" : Label5.Text = "Description" : Label4.Text = "Revision" : Label6.Text = "Revision"
                Else
                    PDM1.ECOType = 1
                    Me.Text = "Design Change " & PDM1.CmpnyECOname
                End If
            Else
                PDM1.ECOType = 1
                Me.Text = "Design Change " & PDM1.CmpnyECOname
            End If
            ' The prefix is added after the title has been chosen, giving titles such as
            ' "Un-Implemented Design Change ".
            If InStr(lblNewPart.Text, "~Un-Implemented") > 0 Then Me.Text = "Un-Implemented " & Me.Text
            lblChgAffects.Visible = True
            ' With IncludeRev on, the raw lstChgAfcts list is shown; otherwise lstChgAfctsB is
            ' shown.
            If PDM1.IncludeRev = True Then
                lstChgAfcts.Visible = True : lstChgAfctsB.Visible = False
            Else
                lstChgAfcts.Visible = False : lstChgAfctsB.Visible = True
            End If
            Application.DoEvents()
            ' Cleared only after every control has been filled and pending messages processed, so
            ' any setting of chgmade while the page was loading does not carry over.
            chgmade = False
            mnuSave.Text = "Exit"
        End If
        ' Runs whether or not an ECO was loaded. It undoes the temporary enabling done at the top
        ' of the method.
        mnuSave.Enabled = False
        mnuCommit.Enabled = False
        cmdSaveECO.Visible = False
    End Sub
#End Region
End Class
