' Builds and reads the tagged text lines that make up an ECO record, using the form's list boxes
' as working buffers. MakeECOsaveList turns the form's labels, check boxes and text into one
' tagged record in lstOpenECO. It then splices that record into lstAllECO, where lines of "*****"
' separate records. getfilteredecodetail reads back the description lines between -DSCRPN- and
' -CLSDAT- of such a list, and MakeCloseList collects the part keys an ECO touches that also
' appear in frmNull.lstOpenECOs. IndentDesc reflows multi-line text with a leading indent but
' clears and refills lstOpenECO to do so, which wipes any record MakeECOsaveList built there.
Option Strict Off
Option Explicit On
Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its text is written into the saved record after the -BEGDSC- tag.
    ''' </summary>
    Public WithEvents lblOldDesc As System.Windows.Forms.Label

    ''' <summary>
    ''' Returns the lines after the first -DSCRPN- line of inlist, joined with PDM1.CRLF, leaving
    ''' out every stretch between a pair of lines that begin with "-" plus the part-number root of
    ''' filterkey. The marker lines themselves are never copied: lines A, -R, B, -R, C with root R
    ''' give A and C.
    ''' </summary>
    Public Function getfilteredecodetail(ByRef filterkey As String, ByRef inlist As ListBox) As String
        On Error Resume Next
        Dim filteron As String = "-" + PDM1.GetPNRoot(filterkey)
        inlist.Refresh()
        Dim tempstr As String = ""
        'Find the ECO details
        Dim i As Integer = 0
        For i = 0 To inlist.Items.Count - 1
            ' If no -DSCRPN- line exists, i ends at Items.Count and the copy loop below never
            ' runs.
            If Microsoft.VisualBasic.Left(inlist.Items(i).ToString, 8) = "-DSCRPN-" Then Exit For
        Next i
        Dim copyyes As Boolean = True
        Dim filtest As String
        For i = i + 1 To inlist.Items.Count - 1
            ' Reaching -CLSDAT- returns at once, so the trailing PDM1.CRLF is kept in that case;
            ' only a list that runs out without -CLSDAT- gets the trim below.
            If Microsoft.VisualBasic.Left(inlist.Items(i).ToString, 8) = "-CLSDAT-" Then Return tempstr
            filtest = Trim(inlist.Items(i).ToString)
            ' Each marker line flips copyyes, so after an odd number of markers everything up to
            ' -CLSDAT- is dropped.
            If Microsoft.VisualBasic.Left(filtest, Len(filteron)) = filteron Then
                If copyyes Then
                    copyyes = False
                Else
                    copyyes = True
                End If
            Else
                If copyyes Then tempstr += inlist.Items(i).ToString + PDM1.CRLF
            End If
        Next
        ' Drops the final two characters, the line break added after the last copied line.
        tempstr = Microsoft.VisualBasic.Left(tempstr, Len(tempstr) - 2)
        Return tempstr
    End Function
    ''' <summary>
    ''' Splits desctext at each PDM1.CRLF into lstOpenECO items, then rejoins them with indents
    ''' spaces in front of each line. For example ab, break, break, cd with indents 2 becomes "
    ''' ab", "   " and "  cd" joined by breaks, since an empty line is stored as a single space.
    ''' </summary>
    Public Function IndentDesc(ByRef desctext As String, ByRef indents As Short) As String
        On Error Resume Next
        Dim i As Integer
        Dim DescChar As String = ""
        Dim temptext As String
        ' lstOpenECO serves as scratch storage here, so any record MakeECOsaveList built in it is
        ' lost.
        lstOpenECO.Items.Clear() ' clear the list
        temptext = desctext

        ' Change the clrf's to long form clrf's
        Do While Len(temptext) > 0
            If InStr(temptext, PDM1.CRLF) = 0 Then
                lstOpenECO.Items.Add(temptext)
                Exit Do
            ElseIf InStr(temptext, PDM1.CRLF) = 1 Then
                lstOpenECO.Items.Add(" ")
            Else
                lstOpenECO.Items.Add(Microsoft.VisualBasic.Left(temptext, InStr(temptext, PDM1.CRLF) - 1))
            End If
            ' Keeping Len - (position + 1) characters from the right removes the line and both
            ' break characters, treating PDM1.CRLF as two characters. Text ending in a break
            ' leaves an empty string and ends the loop without an extra item.
            temptext = Microsoft.VisualBasic.Right(temptext, Len(temptext) - (InStr(temptext, PDM1.CRLF) + 1))
        Loop
        For i = 0 To lstOpenECO.Items.Count - 1
            DescChar = DescChar + Space(indents) + lstOpenECO.Items(i).ToString + PDM1.CRLF
        Next i
        ' Removes the break appended after the last line.
        DescChar = Microsoft.VisualBasic.Left(DescChar, Len(DescChar) - 2)
        Return (DescChar)
    End Function
    Public Sub MakeCloseList()
        ' This routine makes the list of parts affected by the changes to prevent multiple filing
        ' of the same ECO.
        On Error Resume Next
        ListClose.Items.Clear()
        Dim x, i, j As Integer
        Dim templine As String
        ' Types 3 to 7 key the ECO to the old part with "+update" in place of a revision; any
        ' other type uses the new part's revision, both joined through "~" and PDM1.revsepform.
        If PDM1.ECOType = 4 Or PDM1.ECOType = 5 Or PDM1.ECOType = 6 Or PDM1.ECOType = 3 Or PDM1.ECOType = 7 Then ' The eco goes only to one part
            ListClose.Items.Add(lblOldPart.Text + "~" + PDM1.revsepform + "+update")
        Else ' Less likely that the eco goes to only one release so extend the counter
            ListClose.Items.Add(lblOldPart.Text + "~" + PDM1.revsepform + PDM1.GetPNRev(lblNewPart.Text))
        End If
        ' Only types 1 and 7 add further keys and prune the list; for any other type ListClose
        ' keeps just the single key above.
        If PDM1.ECOType = 1 Then ' the list of changes is in the listbox IF this is a part ECO.
            For i = 0 To lstChgAfcts.Items.Count - 1
                templine = Trim(lstChgAfcts.Items(i).ToString)
                For j = 0 To ListClose.Items.Count - 1
                    If templine = ListClose.Items(j).ToString Then Exit For
                Next
                ' j equals Items.Count only when no match ended the inner loop early, so each
                ' distinct line is added once.
                If j = ListClose.Items.Count Then ListClose.Items.Add(templine)
            Next
' Removes every key with no matching entry in frmNull.lstOpenECOs, compared against the trimmed
' text left of PDM1.TB. After each removal the scan restarts from the first key, because RemoveAt
' shifts later items down and the For bound was fixed when the loop began.
checklist:  For j = 0 To ListClose.Items.Count - 1
                For i = 0 To frmNull.lstOpenECOs.Items.Count - 1
                    If ListClose.Items(j).ToString = Trim(PDM1.GetLeftOf(frmNull.lstOpenECOs.Items(i).ToString, PDM1.TB)) Then Exit For
                Next i
                If i = frmNull.lstOpenECOs.Items.Count Then
                    ListClose.Items.RemoveAt(j) : ListClose.Refresh() : GoTo checklist
                End If
            Next j
        ElseIf PDM1.ECOType = 7 Then
            ' Starts at index 1, so the first line of lstChgAfcts is not turned into a key; every
            ' other line gets the "+update" suffix and is added once.
            For j = 1 To lstChgAfcts.Items.Count - 1
                templine = Trim(lstChgAfcts.Items(j).ToString) + "~" + PDM1.revsepform + "+update"
                For x = 0 To ListClose.Items.Count - 1
                    If templine = ListClose.Items(x).ToString Then Exit For
                Next
                If x = ListClose.Items.Count Then ListClose.Items.Add(templine)
            Next
' Same pruning as for type 1, but each open-ECO line is compared through its argument 1 from
' PDM1.GetLineArg.
checklist7: For x = 0 To ListClose.Items.Count - 1
                For j = 0 To frmNull.lstOpenECOs.Items.Count - 1
                    If ListClose.Items(x).ToString = Trim(PDM1.GetLineArg(frmNull.lstOpenECOs.Items(j).ToString, 1)) Then Exit For
                Next j
                If j = frmNull.lstOpenECOs.Items.Count Then
                    ListClose.Items.RemoveAt(x) : ListClose.Refresh() : GoTo checklist7
                End If
            Next x
        End If
    End Sub
    ''' <summary>
    ''' Writes the form's current contents as one tagged record into lstOpenECO, then rebuilds
    ''' lstAllECO with that record placed after the PresentECO-th "*****" separator.
    ''' </summary>
    Public Sub MakeECOsaveList()
        On Error Resume Next
        Dim i, j, NumDsplyed As Integer
        Dim CLSCD As Boolean
        Dim tempstr As String

        lstOpenECO.Items.Clear()

        ' First If I know the ECO does not exist put an ***** in the top of the list
        If Not (System.IO.File.Exists(PDM1.NetworkDrive + "ECO\" + PDM1.ConverRootToDocPN(PDM1.GetPNRoot(lblOldPart.Text)) + ".ECO")) Then
            lstOpenECO.Items.Add("*****")
        End If

        ' Put in the initial part information here.
        lstOpenECO.Items.Add("-BEGREV-" + lblOldPart.Text)
        lstOpenECO.Items.Add("-BEGDSC-" + lblOldDesc.Text)
        lstOpenECO.Items.Add("-BEGSTA-" + lblOldStatus.Text)
        lstOpenECO.Items.Add("-BEGSTB-" + lblOldStatBy.Text)

        ' Add the open info
        lstOpenECO.Items.Add("-OPNDAT-" + lblDate.Text)
        lstOpenECO.Items.Add("-WHOOPN-" + lblOpenBy.Text)
        lstOpenECO.Items.Add("-IMPDAT-" + lblImpDate.Text)
        lstOpenECO.Items.Add("-IMPREF-" + lblImpRef.Text)

        ' Now put in the priority
        tempstr = "-PRICLS-"
        ' Each checked box appends one letter, so the field holds the letters of all checked boxes
        ' in this fixed order, or just the tag when none is checked.
        If Check3D11.CheckState = CheckState.Checked Then tempstr = tempstr + "C"
        If Check3D12.CheckState = CheckState.Checked Then tempstr = tempstr + "I"
        If Check3D13.CheckState = CheckState.Checked Then tempstr = tempstr + "R"
        If Check3D16.CheckState = CheckState.Checked Then tempstr = tempstr + "4"
        If Check3D17.CheckState = CheckState.Checked Then tempstr = tempstr + "5"
        If Check3D18.CheckState = CheckState.Checked Then tempstr = tempstr + "6"
        If Check3D19.CheckState = CheckState.Checked Then tempstr = tempstr + "7"
        lstOpenECO.Items.Add(tempstr)

        ' Now put in the accessory requirements - Labels come off this time since clutter
        ' can cause confusion.
        tempstr = "-ACRQBY-"
        If Check3D5.CheckState = CheckState.Checked Then tempstr = tempstr + "P"
        If Check3D3.CheckState = CheckState.Checked Then tempstr = tempstr + "M"
        If Check3D1.CheckState = CheckState.Checked Then tempstr = tempstr + "N"
        If Check3D2.CheckState = CheckState.Checked Then tempstr = tempstr + "F"
        If Check3D4.CheckState = CheckState.Checked Then tempstr = tempstr + "S"
        lstOpenECO.Items.Add(tempstr)

        ' Now put in the resources required
        tempstr = "-EFOFCG-"
        If Check3D6.CheckState = CheckState.Checked Then tempstr = tempstr + "D"
        If Check3D7.CheckState = CheckState.Checked Then tempstr = tempstr + "P"
        If Check3D8.CheckState = CheckState.Checked Then tempstr = tempstr + "F"
        If Check3D9.CheckState = CheckState.Checked Then tempstr = tempstr + "U"
        If Check3D10.CheckState = CheckState.Checked Then tempstr = tempstr + "C"
        If Check3D14.CheckState = CheckState.Checked Then tempstr = tempstr + "S"
        If Check3D15.CheckState = CheckState.Checked Then tempstr = tempstr + "A"
        lstOpenECO.Items.Add(tempstr)

        ' Now put in the disposition required
        tempstr = "-ORDISP-"
        ' Check5 overrides the others: when it is checked the field is "N" alone, whatever the
        ' remaining boxes show.
        If Check5.CheckState = CheckState.Checked Then
            tempstr = tempstr + "N"   ' No Save=N
        Else
            If Check1.CheckState = CheckState.Checked Then tempstr = tempstr + "S"   ' Set Aside=S
            If Check2.CheckState = CheckState.Checked Then tempstr = tempstr + "O"   ' Scrap=O
            If Check3.CheckState = CheckState.Checked Then tempstr = tempstr + "R"   ' Rework=R
            If Check4.CheckState = CheckState.Checked Then tempstr = tempstr + "M"   ' Work Around=M
            If Check6.CheckState = CheckState.Checked Then tempstr = tempstr + "U"   ' Use as is=U
            If Check7.CheckState = CheckState.Checked Then tempstr = tempstr + "I"
            If Check8.CheckState = CheckState.Checked Then tempstr = tempstr + "A"
        End If
        lstOpenECO.Items.Add(tempstr)

        ' Now put in the ' Application marker empty
        lstOpenECO.Items.Add("-NEWREV-" + lblNewPart.Text)
        lstOpenECO.Items.Add("-NEWDSC-" + txtNewDesc.Text)
        lstOpenECO.Items.Add("-APLDTO-")

        ' Put in the changes applied to and the description of change
        CLSCD = False
        ' Copies lstChgAfcts lines up to, but not including, the second status keyword among
        ' DOCCORRECTION, OBSOLETE, TRIVIAL, ACTIVE and INACTIVE; the first one found is kept.
        For i = 0 To lstChgAfcts.Items.Count - 1
            If lstChgAfcts.Items(i).ToString = "DOCCORRECTION" Or lstChgAfcts.Items(i).ToString = "OBSOLETE" Or _
            lstChgAfcts.Items(i).ToString = "TRIVIAL" Or lstChgAfcts.Items(i).ToString = "ACTIVE" _
            Or lstChgAfcts.Items(i).ToString = "INACTIVE" Then

                If CLSCD Then Exit For
                CLSCD = True
            End If
            lstOpenECO.Items.Add(lstChgAfcts.Items(i))
        Next
        lstOpenECO.Items.Add("-DSCRPN-")
        ' Add the description in chunks of up to 20 characters with now a multiple space penalty
        PDM1.StringtoList((Text1.Text), lstOpenECO)

        ' enter the closing information
        lstOpenECO.Items.Add("-CLSDAT-" + lblCloseDate.Text)
        lstOpenECO.Items.Add("-APPRVD-" + lblClose.Text)

        ' If everything is filled in then add the marker if not then do not add the marker
        If ECOOpen And (lblCloseDate.Text <> "") And (lblClose.Text <> "") Then
            If ECOApproved Then
                lstOpenECO.Items.Add("*****")
            End If
        Else
            If Not ECOOpen Then lstOpenECO.Items.Add("*****")
        End If

        ' Now the last step is to reconstruct lstAllECO
        NumDsplyed = 0
        lstPrefix.Items.Clear()
        lstSuffix.Items.Clear()
        ' Copies non-blank lines of lstAllECO up to and including the PresentECO-th "*****" into
        ' lstPrefix, skips the lines after it through the next "*****", and puts the rest in
        ' lstSuffix. With PresentECO 1 and lines a, *****, b, *****, c the result is a, *****, the
        ' new record, c.
        If PresentECO > 0 Then
            For i = 0 To lstAllECO.Items.Count - 1
                If lstAllECO.Items(i).ToString = "*****" Then NumDsplyed += 1
                If Len(lstAllECO.Items(i)) > 0 And lstAllECO.Items(i).ToString <> " " Then lstPrefix.Items.Add(lstAllECO.Items(i))
                If NumDsplyed = PresentECO Then Exit For
            Next i
            ' When PresentECO is not below ECOCount no suffix is kept, so everything after the
            ' prefix is replaced by the new record.
            If (PresentECO < (ECOCount)) Then
                For i = i + 1 To lstAllECO.Items.Count - 1
                    If (lstAllECO.Items(i).ToString = "*****") Then Exit For
                Next i
                For j = i + 1 To lstAllECO.Items.Count - 1
                    If Len(lstAllECO.Items(j)) > 0 And lstAllECO.Items(j).ToString <> " " Then
                        lstSuffix.Items.Add(lstAllECO.Items(j))
                    End If
                Next
            End If
        Else
            ' With PresentECO at zero or below, every existing non-blank line stays in front and
            ' the new record is appended at the end.
            For i = 0 To lstAllECO.Items.Count - 1
                If Len(lstAllECO.Items(i)) > 0 And lstAllECO.Items(i).ToString <> " " Then lstPrefix.Items.Add(lstAllECO.Items(i))
            Next i
        End If
        ' The list is rebuilt as prefix, new record, suffix; empty and single-space lines from the
        ' old content are dropped in the process.
        lstAllECO.Items.Clear()
        For i = 0 To lstPrefix.Items.Count - 1
            lstAllECO.Items.Add(lstPrefix.Items(i))
        Next i
        For i = 0 To lstOpenECO.Items.Count - 1
            lstAllECO.Items.Add(lstOpenECO.Items(i))
        Next i
        For i = 0 To lstSuffix.Items.Count - 1
            lstAllECO.Items.Add(lstSuffix.Items(i))
        Next i
    End Sub
End Class
