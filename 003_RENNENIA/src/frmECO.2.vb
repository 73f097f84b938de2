' Handles clicks on the approval sign-off buttons of a change-order form and the bill-of-materials
' rewrites that follow a part substitution. ApproveButtonAction turns a one-letter approval code
' into a group name and a permission check, finds any existing approver line in lstApprovals, and
' stores these in PDM1 fields before it opens frmECOresp, inserts an approval line or shows a
' message. AutoTransferBOMs, AutoUpdatePNsubBOMs and AutoUpdateBOMs rewrite BOM files under the
' network drive's boms folder so that an old part number is replaced by a new one. When EXTDATA is
' set, each rewrite is repeated through ImpExp, and all three routines reuse ListBOM as a scratch
' buffer. The remaining helpers read sections or chains out of list boxes and add the form's
' author names to part assignment files.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Part number being replaced; AutoUpdateBOMs, AutoUpdatePNsubBOMs and MakeAssignments compare
    ''' against or write this exact text.
    ''' </summary>
    Public WithEvents lblOldPart As System.Windows.Forms.Label
    ''' <summary>
    ''' Replacement part number; AutoUpdatePNsubBOMs uses only the text after "+&gt;", while the
    ''' other routines use the whole text.
    ''' </summary>
    Public WithEvents lblNewPart As System.Windows.Forms.Label

    ''' <summary>
    ''' ApproveCode selects one of five approval groups. A bcolor of green RGB(0,128,0) means that
    ''' group has already approved, and red RGB(255,0,0) means approval is pending. A butimg of
    ''' "discuss-blnk6.jpg" suppresses the response dialog on several paths.
    ''' </summary>
    Public Sub ApproveButtonAction(ByRef ApproveCode As String, ByRef bcolor As Integer, ByVal e As System.Windows.Forms.MouseEventArgs, ByVal butimg As String)
        ' With Resume Next, a failing call is skipped and the method goes on, so a bad list line
        ' leaves PDM1 fields partly set rather than raising an error.
        On Error Resume Next

        Dim A As Integer

        Dim CEOapp As Boolean
        Dim canapprove As Boolean
        Dim updimgcmd As Boolean
        CEOapp = False
        ' ADMINISTER lets the user sign for any group, in the same way as holding that group's own
        ' sign-off right.
        If PDM1.IsUserAllowed(ADMINISTER) Then CEOapp = True
        Dim isadmin As Boolean
        isadmin = False
        If PDM1.IsUserAllowed(ENG_MGR) Then isadmin = True

        ' Set only when the user holds the sign-off right tied to ApproveCode; group "T" uses
        ' ENG_MGR instead of a dedicated sign-off right.
        Dim Loudmouth As Boolean
        Loudmouth = False

        PDM1.CurrentAprCode = ApproveCode

        ' For example, "Q" takes its group name from optAprvl4 and checks ECO4_SIGNOFF. An unknown
        ' code clears the group and leaves Loudmouth false, so only the ADMINISTER right can reach
        ' the signing branch.
        Select Case ApproveCode
            Case "M"
                PDM1.CurrentAprGrp = optAprvl1.Text
                If PDM1.IsUserAllowed(ECO1_SIGNOFF) Then Loudmouth = True
            Case "F"
                PDM1.CurrentAprGrp = optAprvl2.Text
                If PDM1.IsUserAllowed(ECO2_SIGNOFF) Then Loudmouth = True
            Case "P"
                PDM1.CurrentAprGrp = optAprvl3.Text
                If PDM1.IsUserAllowed(ECO3_SIGNOFF) Then Loudmouth = True
            Case "Q"
                PDM1.CurrentAprGrp = optAprvl4.Text
                If PDM1.IsUserAllowed(ECO4_SIGNOFF) Then Loudmouth = True
            Case "T"
                PDM1.CurrentAprGrp = optAprvl5.Text
                If PDM1.IsUserAllowed(ENG_MGR) Then Loudmouth = True
            Case Else
                PDM1.CurrentAprGrp = ""
        End Select

        If bcolor = RGB(0, 128, 0) Then
            PDM1.currentlyapproved = True
        Else
            PDM1.currentlyapproved = False
        End If

        ' The user counts as the author when their name matches lblOpenBy. That label may hold two
        ' names as "alpha/beta", and either one qualifies.
        canapprove = False
        If InStr(lblOpenBy.Text, "/") > 0 Then
            If PDM1.UserName = PDM1.GetLeftOf(lblOpenBy.Text, "/") Or PDM1.UserName = PDM1.GetRightOf(lblOpenBy.Text, "/") Then
                canapprove = True
            End If
        Else
            If PDM1.UserName = lblOpenBy.Text Then
                canapprove = True
            End If
        End If

        ' Finds the first line that starts with the code and a space and has text after it; for
        ' example, code "F" matches "F alpha". A "*****" line ends the search, and so does
        ' finishing the loop; both leave A equal to Count, which the test below treats as no
        ' match.
        For A = 0 To lstApprovals.Items.Count - 1
            If lstApprovals.Items(A).ToString() = "*****" Then
                A = lstApprovals.Items.Count
                Exit For
            End If
            If Strings.Left(lstApprovals.Items(A).ToString(), 2) = ApproveCode & " " And Len(lstApprovals.Items(A)) > 2 Then
                PDM1.currentapproval = A
                Exit For
            End If
        Next A
        If A < lstApprovals.Items.Count Then
            ' The approver is the line's first field with its two-character code prefix removed,
            ' so "M alpha" gives "alpha".
            PDM1.currentapprover = PDM1.GetLineArg(lstApprovals.Items(PDM1.currentapproval).ToString(), 1)
            PDM1.currentapprover = Strings.Right(PDM1.currentapprover, Len(PDM1.currentapprover) - 2)
        Else
            PDM1.currentapprover = PDM1.UserName
            ' A value of -1 marks that no approval line exists yet for this group.
            PDM1.currentapproval = -1
        End If

        ' Only the blank discussion image disables the response dialog; any other image name
        ' allows it.
        Select Case butimg
            Case "discuss-blnk6.jpg"
                updimgcmd = False
            Case Else
                updimgcmd = True
        End Select

        ' Three cases follow: a closed change order only shows information, a signer outside edit
        ' mode can approve, and everyone else goes through the author check or gets a refusal
        ' message.
        If Not ECOOpen Then
            If PDM1.IsUserAllowed(EDIT_DOCS) And updimgcmd Then
                frmECOresp.Show()
            ElseIf bcolor = RGB(0, 128, 0) Then
                MsgBox(PDM1.currentapprover & " has Approved " & PDM1.CmpnyECOname & " for '" & PDM1.CurrentAprGrp & "' group.")
            Else
                MsgBox(PDM1.CmpnyECOname & " is closed.  No signoffs.")
            End If
        ElseIf (Loudmouth Or CEOapp) And Not PDM1.ECOeditMode Then
            ' In the signing path the approver is always the current user, replacing any name
            ' found in the list above.
            PDM1.currentapprover = PDM1.UserName
            ' A pending group with the blank image and a left click is approved directly. Other
            ' buttons, or any other image, open the modal response dialog instead.
            If bcolor = RGB(255, 0, 0) Then
                If updimgcmd Then
                    ' A visible instance is closed first because ShowDialog cannot be called on a
                    ' form that is already shown modelessly.
                    If frmECOresp.Visible Then frmECOresp.Close()
                    frmECOresp.ShowDialog()
                    frmECOresp.Close()
                ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
                    If chkDone.Checked Then
                        ' When the done box is checked, the approval line carries a tab and "~W"
                        ' after the user name.
                        lstApprovals.Items.Insert(0, ApproveCode & " " & PDM1.UserName & PDM1.TB & "~W")
                    Else
                        lstApprovals.Items.Insert(0, ApproveCode & " " & PDM1.UserName)
                    End If
                    ' The approval log entry has the form "user, group, Approve, date time".
                    AddtoApprovals(PDM1.UserName & ", " & PDM1.CurrentAprGrp & ", Approve, " & Today & " " & TimeOfDay)
                    ' The new line was inserted at index 0, so the current approval now points to
                    ' it.
                    PDM1.currentapproval = 0
                Else
                    If frmECOresp.Visible Then frmECOresp.Close()
                    frmECOresp.ShowDialog()
                    frmECOresp.Close()
                End If
            Else
                If frmECOresp.Visible Then frmECOresp.Close()
                frmECOresp.ShowDialog()
                frmECOresp.Close()
            End If
            ' Saved after every branch of the signing path, including the branches where the
            ' dialog was only shown.
            Call SaveApproval()
            If ECOApproved And chkDone.Checked Then
                ' The close label receives the name from the first "W" line before CloseECO runs.
                lblClose.Text = getworkdoneby()
                Call CloseECO(ApproveCode, True)
            End If
        Else
            ' In edit mode the author signs as "ECO Author" through the modal dialog, and the
            ' result is saved at once; in view mode the dialog opens modelessly and nothing is
            ' saved here.
            If canapprove And updimgcmd Then
                If PDM1.ECOeditMode Then
                    PDM1.currentapprover = PDM1.UserName
                    PDM1.CurrentAprGrp = "ECO Author"
                    If frmECOresp.Visible Then frmECOresp.Close()
                    frmECOresp.ShowDialog()
                    frmECOresp.Close()
                    SaveApproval()
                Else
                    frmECOresp.Show()
                End If
            ElseIf bcolor = RGB(0, 128, 0) Then
                MsgBox(PDM1.currentapprover & " has Approved " & PDM1.CmpnyECOname & " for '" & PDM1.CurrentAprGrp & "' group.")
            ElseIf Loudmouth Or CEOapp Then
                MsgBox("You are currently in 'EDIT MODE'.  " & PDM1.CmpnyECOname & "s can only be approved in 'VIEW ONLY' mode.")
            Else
                MsgBox("You do not have the authority to Approve " & PDM1.CmpnyECOname & " for: " & PDM1.CurrentAprGrp)
            End If
        End If
        ' Focus moves to a dummy label only in view mode, so the clicked button does not keep it.
        If Not PDM1.ECOeditMode Then lblDummy.Select()
    End Sub
    ''' <summary>
    ''' Walks frmNull.lstSearch in adjacent pairs and treats the next line as a child when it is
    ''' indented deeper. If the parent's end-revision BOM (olddocrev) is missing, it is first copied
    ''' from the begin-revision BOM file. In that BOM, the first line naming the child's begin part
    ''' number is then rewritten to the child's end revision, keeping its quantity and references.
    ''' The loop stops at Count - 2 because each pass reads item P + 1.
    ''' </summary>
    Private Sub AutoTransferBOMs()
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        Dim olddocpn As String
        Dim olddocrev As String
        Dim newdocpn As String
        Dim newdocrev As String
        Dim indents As Integer
        Dim childlevel As Integer
        Dim P As Integer
        Dim qty As String
        Dim refs As String
        For P = 0 To frmNull.lstSearch.Items.Count - 2
            olddocpn = PDM1.GetBegrevFromStr(frmNull.lstSearch.Items(P).ToString())
            olddocrev = PDM1.GetEndrevFromStr(frmNull.lstSearch.Items(P).ToString())
            indents = PDM1.GetIndents(frmNull.lstSearch.Items(P).ToString())
            If PDM1.GetIndents(frmNull.lstSearch.Items(P + 1).ToString()) > indents Then
                newdocpn = PDM1.GetBegrevFromStr(frmNull.lstSearch.Items(P + 1).ToString())
                newdocrev = PDM1.GetEndrevFromStr(frmNull.lstSearch.Items(P + 1).ToString())
                Call PDM1.GetDescription(newdocrev)
                If Not PDM1.BOMexists(olddocrev) Then
                    Dim fromfile As String
                    Dim tofile As String
                    fromfile = PDM1.NetworkDrive & "boms\" & PDM1.ConverToDocPN(olddocpn) & ".BOM"
                    tofile = PDM1.NetworkDrive & "boms\" & PDM1.ConverToDocPN(olddocrev) & ".BOM"
                    ' The copy is made with overwrite enabled, so a partially present target file
                    ' is replaced.
                    Call PDM1.CpyFileOverwrite(fromfile, tofile, True)
                    System.Windows.Forms.Application.DoEvents()
                    If PDM1.EXTDATA Then
                        Call PDM1.LoadBOMfile(olddocrev, lstExpBOM)
                        Call ImpExp.ExportBOM(olddocrev, lstExpBOM)
                    End If
                End If
                Call PDM1.LoadBOMfile(olddocrev, ListBOM)
                ' Only the first matching line is changed, and the file is written immediately
                ' after that single edit.
                For childlevel = 0 To ListBOM.Items.Count - 1
                    If newdocpn = PDM1.GetBOMLinePN(ListBOM.Items(childlevel).ToString()) Then
                        qty = PDM1.GetBOMLineQty(ListBOM.Items(childlevel).ToString())
                        refs = PDM1.GetBOMLineRefs(ListBOM.Items(childlevel).ToString())
                        Call VB6.SetItemString(ListBOM, childlevel, newdocrev & PDM1.TB & qty & PDM1.TB & refs)
                        Call PDM1.WriteBOMFileList(olddocrev, ListBOM, False)
                        If PDM1.EXTDATA Then
                            Call ImpExp.ExportBomPartDel(olddocrev, newdocpn)
                            Call ImpExp.ExportBomPartAdd(olddocrev, newdocrev, qty, refs)
                        End If
                        Exit For
                    End If
                Next childlevel
            End If
        Next P
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' For each affected BOM from index 1 onward, this removes the old part's line. If a line for
    ''' the new part already exists, the two are merged: quantities are summed and the references
    ''' are joined with ", ". For example, old quantity 2 with refs "R1" merged into an existing
    ''' quantity 3 with refs "R5" gives quantity 5 and refs "R5, R1". If no such line exists, the
    ''' old line is appended with the new part number.
    ''' </summary>
    Private Sub AutoUpdatePNsubBOMs()
        On Error Resume Next
        Dim currentfile As String
        Dim newpn As String
        Dim newqty As String
        Dim listline As String
        Dim newtoposition As String
        Dim newline As String
        Dim Q As Integer
        Dim P As Integer
        ' The sort setting applies while lines are appended, and it is turned off again at the end
        ' so that later users of ListBOM see the list unsorted.
        If PDM1.AlwaysSortBOM Then
            ListBOM.Sorted = True
        Else
            ListBOM.Sorted = False
        End If
        For Q = 1 To lstChgAfcts.Items.Count - 1
            currentfile = lstChgAfcts.Items(Q).ToString()
            newpn = PDM1.GetRightOf(lblNewPart.Text, "+>")
            Call PDM1.LoadBOMfile(currentfile, ListBOM)
            newtoposition = ""
            For P = 0 To ListBOM.Items.Count - 1
                listline = ListBOM.Items(P).ToString()
                If PDM1.GetLineArg(listline, 1) = lblOldPart.Text Then
                    ' Keeps every field after the first tab of the old line, putting only the part
                    ' number in front.
                    newtoposition = newpn & PDM1.TB & PDM1.GetRightOf(listline, PDM1.TB)
                    ListBOM.Items.RemoveAt(P)
                    Exit For
                End If
            Next P
            If newtoposition <> "" Then
                newqty = PDM1.GetLineArg(newtoposition, 2)
                newline = PDM1.GetLineArg(newtoposition, 3)
                For P = 0 To ListBOM.Items.Count - 1
                    listline = ListBOM.Items(P).ToString()
                    If PDM1.GetLineArg(listline, 1) = newpn Then
                        ListBOM.Items(P) = newpn & PDM1.TB & Trim(Str(Val(PDM1.GetLineArg(listline, 2)) + Val(PDM1.GetLineArg(newtoposition, 2)))) & PDM1.TB & PDM1.GetLineArg(listline, 3) & ", " & PDM1.GetLineArg(newtoposition, 3)
                        newqty = PDM1.GetLineArg(ListBOM.Items(P).ToString(), 2)
                        newline = PDM1.GetLineArg(ListBOM.Items(P).ToString(), 3)
                        Exit For
                    End If
                Next P
                ' P equals Count only when the search ran to the end without Exit For, meaning no
                ' line for the new part exists, including when the list is empty.
                If P = ListBOM.Items.Count Then
                    ListBOM.Items.Add(newtoposition)
                End If
                Call PDM1.WriteBOMFileList(currentfile, ListBOM, False)
                If PDM1.EXTDATA Then
                    Call ImpExp.ExportBomPartDel(currentfile, lblOldPart.Text)
                    Call ImpExp.ExportBomPartAdd(currentfile, newpn, newqty, newline)
                End If
                Call PDM1.RefreshCategoryPN(currentfile)
            End If
        Next Q
        ListBOM.Sorted = False
    End Sub
    ''' <summary>
    ''' Processes lstChgAfcts from last to index 1. When down-revisions are not allowed, every BOM
    ''' file whose name begins with the affected document number gets the substitution. Otherwise
    ''' only the listed BOM is changed, and a revision older than the latest is confirmed with the
    ''' user, or skipped when silently is set. Any error jumps to UpdateFailed, which abandons the
    ''' remaining entries.
    ''' </summary>
    Private Sub AutoUpdateBOMs(ByRef silently As Boolean)
        On Error GoTo UpdateFailed
        Dim currentfile As String
        Dim qty As String
        Dim refs As String
        Dim childlevel As Integer
        Dim bomline As Integer
        Dim oldpn As String
        Dim newpn As String
        Dim response As MsgBoxResult
        Cursor.Current = Cursors.WaitCursor
        oldpn = lblOldPart.Text
        newpn = lblNewPart.Text
        currentfile = ""
        For childlevel = lstChgAfcts.Items.Count - 1 To 1 Step -1

            currentfile = lstChgAfcts.Items(childlevel).ToString()

            If Not PDM1.AllowDownrev Then
                Dim bomfile As String
                Dim partpn As String
                ' The wildcard after the document number covers every revision file of that part
                ' in the top folder.
                For Each bomfile In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "boms\", FileIO.SearchOption.SearchTopLevelOnly, PDM1.ConverToDocPN(currentfile) & "*.BOM")
                    ' The part number is rebuilt from the file name so that LoadBOMfile and the
                    ' exports address the same BOM.
                    partpn = PDM1.ConverDocToPN(PDM1.GetFileWithoutExtension(PDM1.getfilefrompath(bomfile)))
                    Call PDM1.LoadBOMfile(partpn, ListBOM)
                    For bomline = 0 To ListBOM.Items.Count - 1
                        If oldpn = PDM1.GetBOMLinePN(ListBOM.Items(bomline).ToString()) Then
                            qty = PDM1.GetBOMLineQty(ListBOM.Items(bomline).ToString())
                            refs = PDM1.GetBOMLineRefs(ListBOM.Items(bomline).ToString())
                            Call VB6.SetItemString(ListBOM, bomline, newpn & PDM1.TB & qty & PDM1.TB & refs)
                            Call PDM1.WriteBOMFileList(partpn, ListBOM, False)
                            If PDM1.EXTDATA Then
                                Call ImpExp.ExportBomPartDel(partpn, oldpn)
                                Call ImpExp.ExportBomPartAdd(partpn, newpn, qty, refs)
                            End If
                            Exit For
                        End If
                    Next bomline
                Next bomfile
            Else
                Dim msg As String
                If currentfile <> PDM1.GetLatestRevPNinclECO(currentfile) Then
                    If Not silently Then
                        msg = oldpn & " is used in " & currentfile & ", which is a down-rev BOM.  Apply " & PDM1.CmpnyECOname _
                        & " to this down-rev BOM and substitute with " & newpn & " ?  (NO to skip)"
                        response = MsgBox(msg, MsgBoxStyle.YesNo)
                        ' Answering No skips only this BOM; the loop continues with the next
                        ' affected entry.
                        If response = MsgBoxResult.No Then Continue For
                    Else
                        Continue For
                    End If
                End If

                Call PDM1.LoadBOMfile(currentfile, ListBOM)
                For bomline = 0 To ListBOM.Items.Count - 1
                    If oldpn = PDM1.GetBOMLinePN(ListBOM.Items(bomline).ToString()) Then
                        qty = PDM1.GetBOMLineQty(ListBOM.Items(bomline).ToString())
                        refs = PDM1.GetBOMLineRefs(ListBOM.Items(bomline).ToString())
                        Call VB6.SetItemString(ListBOM, bomline, newpn & PDM1.TB & qty & PDM1.TB & refs)
                        Call PDM1.WriteBOMFileList(currentfile, ListBOM, False)
                        If PDM1.EXTDATA Then
                            Call ImpExp.ExportBomPartDel(currentfile, oldpn)
                            Call ImpExp.ExportBomPartAdd(currentfile, newpn, qty, refs)
                        End If
                        Exit For
                    End If
                Next bomline
            End If
        Next childlevel
        Cursor.Current = Cursors.Default
        Exit Sub
' Restores the cursor and reports the error text. Edits already written to earlier BOMs are kept.
UpdateFailed:
        Cursor.Current = Cursors.Default
        MsgBox("Updating BOMs for " & PDM1.CmpnyECOname & " stopped: " & Err.Description)
    End Sub
    ''' <summary>
    ''' Returns the first "W" line in lstApprovals without its first two characters, so "W alpha"
    ''' gives "alpha". It returns an empty string when no such line exists.
    ''' </summary>
    Public Function getworkdoneby() As String
        On Error Resume Next
        Dim P As Integer
        Dim linestr As String
        getworkdoneby = ""
        For P = 0 To lstApprovals.Items.Count - 1
            linestr = lstApprovals.Items(P).ToString()
            If Strings.Left(linestr, 1) = "W" Then
                getworkdoneby = Strings.Right(linestr, Len(linestr) - 2)
                Exit Function
            End If
        Next P
    End Function

    ''' <summary>
    ''' Adds the opener names from lblOpenBy to part assignment files. The new part's file is
    ''' updated only for ECOType 1 or 2, but the old part's file always is. A name is added only
    ''' when StringInList reports -1, so repeated calls do not duplicate entries.
    ''' </summary>
    Public Sub MakeAssignments()
        On Error Resume Next
        Dim openby As String
        Dim secondname As String
        Dim assignfile As String
        openby = lblOpenBy.Text
        secondname = ""
        If InStr(openby, "/") <> 0 Then
            ' For "alpha/beta", InStr gives 6, so the right 4 characters give "beta" and the left
            ' 5 give "alpha".
            secondname = Strings.Right(openby, Len(openby) - InStr(openby, "/"))
            openby = Strings.Left(openby, InStr(openby, "/") - 1)
        End If
        If PDM1.ECOType = 2 Or PDM1.ECOType = 1 Then
            ' load New Part Assignments
            Call PDM1.LoadAssignments(lblNewPart.Text)
            If PDM1.StringInList(frmNull.lstAss, openby, True, 0) = -1 Then frmNull.lstAss.Items.Add(openby)
            If secondname <> "" And PDM1.StringInList(frmNull.lstAss, secondname, True, 0) = -1 Then frmNull.lstAss.Items.Add(secondname)
            assignfile = PDM1.NetworkDrive & "CONFIG\Assignments\" & PDM1.ConverToDocPN(lblNewPart.Text) & ".DAT"
            Call PDM1.WriteFileList(assignfile, frmNull.lstAss, False)
        End If
        ' load Old Part Assignments
        Call PDM1.LoadAssignments(lblOldPart.Text)
        If PDM1.StringInList(frmNull.lstAss, openby, True, 0) = -1 Then frmNull.lstAss.Items.Add(openby)
        If secondname <> "" And PDM1.StringInList(frmNull.lstAss, secondname, True, 0) = -1 Then frmNull.lstAss.Items.Add(secondname)
        assignfile = PDM1.NetworkDrive & "CONFIG\Assignments\" & PDM1.ConverToDocPN(lblOldPart.Text) & ".DAT"
        Call PDM1.WriteFileList(assignfile, frmNull.lstAss, False)
    End Sub
    ''' <summary>
    ''' Builds "&gt;"-joined chains from the lines longer than minpnlen. An unindented line starts a
    ''' new chain, and indented lines extend the current one after trimming. For example, "A", "
    ''' B", "C" gives "A&gt;B&gt;" and "C&gt;". A chain is added to outlist only if outlist does not
    ''' already hold an identical string.
    ''' </summary>
    Public Sub makeECOchainList(ByRef inlist As ListBox, ByRef outlist As ListBox)
        On Error Resume Next

        Dim currentstr As String
        Dim liststring As String
        Dim childlevel As Integer
        Dim P As Integer

        currentstr = ""
        For P = 0 To inlist.Items.Count - 1
            liststring = inlist.Items(P).ToString()
            If Len(liststring) > PDM1.minpnlen Then
                If PDM1.GetIndents(liststring) = 0 Then
                    If currentstr <> "" Then
                        For childlevel = 0 To outlist.Items.Count - 1
                            If currentstr = outlist.Items(childlevel).ToString() Then Exit For
                        Next childlevel
                        ' childlevel equals Count only when the search found no identical entry.
                        If childlevel = outlist.Items.Count Then outlist.Items.Add(currentstr)
                    End If
                    currentstr = ""
                End If
                currentstr = currentstr & Trim(liststring) & ">"
            End If
        Next P
        ' The last chain is never ended by an unindented line, so it is added here.
        If currentstr <> "" Then
            For childlevel = 0 To outlist.Items.Count - 1
                If currentstr = outlist.Items(childlevel).ToString() Then Exit For
            Next childlevel
            If childlevel = outlist.Items.Count Then outlist.Items.Add(currentstr)
        End If
    End Sub
    ''' <summary>
    ''' Joins every line longer than minpnlen into one "&gt;"-terminated string, without splitting
    ''' at unindented lines.
    ''' </summary>
    Public Function getECOchain(ByRef inlist As ListBox) As String
        On Error Resume Next

        Dim P As Integer
        getECOchain = ""
        For P = 0 To inlist.Items.Count - 1
            If Len(inlist.Items(P)) > PDM1.minpnlen Then
                getECOchain = getECOchain & Trim(inlist.Items(P).ToString()) & ">"
            End If
        Next P
    End Function
    ''' <summary>
    ''' Returns the lines after the "-DSCRPN-" marker up to the "-CLSDAT-" marker, each ending with
    ''' CRLF. Without a "-DSCRPN-" line, reclev finishes at Count and the result stays empty.
    ''' Without a "-CLSDAT-" line, the text runs to the end of the list.
    ''' </summary>
    Public Function getecodetail(ByRef inlist As ListBox) As String
        On Error Resume Next
        Dim reclev As Integer
        inlist.Refresh()
        getecodetail = ""
        For reclev = 0 To inlist.Items.Count - 1
            If Strings.Left(inlist.Items(reclev).ToString(), 8) = "-DSCRPN-" Then Exit For
        Next reclev
        For reclev = reclev + 1 To inlist.Items.Count - 1
            If Strings.Left(inlist.Items(reclev).ToString(), 8) = "-CLSDAT-" Then
                Exit Function
            End If
            getecodetail = getecodetail & inlist.Items(reclev).ToString() & PDM1.CRLF
        Next reclev
    End Function
End Class
