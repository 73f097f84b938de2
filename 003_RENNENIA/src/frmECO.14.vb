' Handles part of the engineering change order form: finding affected parts whose documents differ
' between old and new revisions, gating keyboard entry by edit mode, and inline editing of the
' implementation date and reference. It also copies a part's BOM, supplier data and documents,
' custom attributes, compliances and datasheet from the beginning revision to the ending revision
' on the network drive. Each copy follows the same path: build the old and new file names with
' ConverToDocPN under NetworkDrive, copy with CpyFile or FileCopy, then offer to open the matching
' editor form for the new revision. Shared flags drive the behaviour: ECOeditMode, firsttimeeco,
' AllowDownrev, CalledfromECOxfer, HelpID and chgmade.
Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text1_KeyUp sets its colour to green when Text1 holds non-blank text and to red otherwise.
    ''' </summary>
    Public WithEvents Label8 As System.Windows.Forms.Label

    ''' <summary>
    ''' Decides whether to offer the document transfer step, then sets the visibility of the
    ''' transfer, done and save buttons from the outcome. CompareDocs returns True when at least one
    ''' affected part qualifies. Errors are skipped by On Error Resume Next.
    ''' </summary>
    Private Sub SearchDocuments()
        On Error Resume Next
        Dim i As Integer
        Dim mypn As String
        Dim docfilepathname As String
        Dim begrev As String
        Dim endrev As String
        Dim j As Integer
        Dim blnFoundOne As Boolean

        blnFoundOne = False
        cmdTransferDocs.Enabled = False
        cmdDocDone.Visible = False
        ' These label values are only used directly by the single-part Else branch; the list
        ' branches overwrite both for each entry.
        begrev = lblOldPart.Text
        endrev = lblNewPart.Text

        ' previndex is reset only on the first search of the form, while foundindex is reset on
        ' every call; both are form-level state that persists between calls.
        If firsttimesearchdocs = True Then
            previndex = -10
            firsttimesearchdocs = False
        End If
        foundindex = -10

        ' ECOType 1 scans every entry of the affected-parts list, while type 7 (below) starts at
        ' index 1 and so never examines the first entry.
        If ECOType = 1 Then
            For i = 0 To lstChgAfcts.Items.Count - 1
                mypn = lstChgAfcts.Items(i).ToString
                begrev = GetBegrevFromStr(mypn)

                ' Check this is not a duplicate BEGIN pn
                For j = i - 1 To 0 Step -1
                    If (begrev = lstChgAfcts.Items(j).ToString) Then
                        Exit For
                    End If
                Next j
                ' The backward inner loop runs to completion only when no earlier list entry
                ' equals begrev, leaving j at -1; an Exit For leaves j at 0 or above. For example,
                ' for i = 0 the loop body never runs and j is -1, so the first entry is always
                ' processed.
                If j < 0 Then
                    If begrev <> "" Then
                        mypn = lstChgAfcts.Items(i).ToString
                        endrev = GetEndrevFromStr(mypn)
                        If CompareDocs(begrev, endrev) Then
                            blnFoundOne = True
                        End If
                        ' The button was disabled at the top of this method, so finding it enabled
                        ' means it was enabled during the CompareDocs call. The scan then stops at
                        ' that part and skips the remaining entries.
                        If cmdTransferDocs.Enabled = True Then
                            Exit For
                        End If
                    End If

                    ' Resetting both indexes after each distinct beginning part means the next
                    ' CompareDocs call starts from the -10 state again.
                    previndex = -10
                    foundindex = -10
                End If
            Next i
        ElseIf PDM1.ECOType = 7 Then
            ' Same duplicate-skipping scan as the type 1 branch, but starting at index 1.
            For i = 1 To lstChgAfcts.Items.Count - 1
                mypn = lstChgAfcts.Items(i).ToString
                begrev = GetBegrevFromStr(mypn)

                ' Check this is not a duplicate BEGIN pn
                For j = i - 1 To 0 Step -1
                    If (begrev = lstChgAfcts.Items(j).ToString) Then
                        Exit For
                    End If
                Next j
                If j < 0 Then
                    If begrev <> "" Then
                        mypn = lstChgAfcts.Items(i).ToString
                        endrev = GetEndrevFromStr(mypn)
                        If CompareDocs(begrev, endrev) Then
                            blnFoundOne = True
                        End If
                        If cmdTransferDocs.Enabled = True Then
                            Exit For
                        End If
                    End If

                    previndex = -10
                    foundindex = -10
                End If
            Next i
        Else
            ' A type 4 order whose description contains the substitution marker hides the transfer
            ' button and returns before the found/not-found button handling below runs.
            If ECOType = 4 And InStr(Text1.Text, "P/N Substitution:") > 0 Then
                cmdTransferDocs.Visible = False
                Exit Sub
            End If

            If CompareDocs(begrev, endrev) Then
                blnFoundOne = True
            End If

        End If
        ' With nothing to transfer, the user is offered only the Done button, and saving is hidden
        ' until that step is finished.
        If Not blnFoundOne Then
            cmdTransferDocs.Visible = False
            cmdDocDone.Visible = True
            cmdSaveECO.Visible = False
        Else
            cmdTransferDocs.Visible = True
            cmdTransferDocs.Enabled = True
        End If
    End Sub

    Private Sub optAprvl5_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles optAprvl5.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        ' 112 is the Keys.F1 key code, so F1 opens help for the topic last stored in HelpID.
        If KeyCode = 112 Then
            LaunchUserHelp()
        End If
    End Sub

    Private Sub optAprvl5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optAprvl5.MouseDown
        On Error Resume Next
        ' Passes the code "T", the option's fore colour as an OLE integer, the mouse arguments and
        ' the image key to the shared approval handler.
        Call ApproveButtonAction("T", System.Drawing.ColorTranslator.ToOle(optAprvl5.ForeColor), e, optAprvl5.ImageKey)
    End Sub

    Private Sub optAprvl5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAprvl5.MouseEnter
        On Error Resume Next
        ' MouseEnter handlers such as this keep HelpID pointing at the control under the pointer,
        ' so a later F1 press opens the matching topic.
        HelpID = "ECOappAck"
    End Sub

    Private Sub Text1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text1.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        ' Outside edit mode the handler returns before chgmade is set, so keystrokes there never
        ' mark the order as changed.
        If ECOeditMode = False Then
            KeyCode = 32
            Exit Sub
        End If
        chgmade = True
        mnuSave.Text = "Save and &Exit"
    End Sub

    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        ' Outside edit mode the character is replaced by 0 and marked Handled, so typing cannot
        ' change the description box.
        If ECOeditMode = False Then
            KeyAscii = 0
        Else
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Text1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If Trim(Text1.Text) <> "" Then
            ' ColorTranslator.FromOle reads the integer as BGR. &H8000 gives red 0, green 128,
            ' blue 0 (green) for a filled box. &HFF gives red 255 (red) for a blank one.
            Label8.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        Else
            Label8.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        End If
        If KeyCode = 112 Then
            LaunchUserHelp()
        End If
    End Sub

    Private Sub Text1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1.MouseEnter
        On Error Resume Next
        HelpID = "DescribeChanges"
    End Sub

    ''' <summary>
    ''' One-shot focus setter: it disables itself at the end, so it runs once each time the timer is
    ''' enabled.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        ' DoEvents lets pending window messages finish before focus is moved. The approval
        ' option's back colour is then stored in stdbackcolor.
        System.Windows.Forms.Application.DoEvents()
        stdbackcolor = optAprvl1.BackColor
        ' In view mode the first enabled approval option, in order 1 to 5, gets focus, then
        ' lblDummy is selected. In edit mode, an empty new description takes priority, then an
        ' enabled transfer button, then the change text box.
        If ECOeditMode = False Then
            If optAprvl1.Enabled Then
                optAprvl1.Focus()
            ElseIf optAprvl2.Enabled Then
                optAprvl2.Focus()
            ElseIf optAprvl3.Enabled Then
                optAprvl3.Focus()
            ElseIf optAprvl4.Enabled Then
                optAprvl4.Focus()
            ElseIf optAprvl5.Enabled Then
                optAprvl5.Focus()
            End If
            lblDummy.Select()
        ElseIf txtNewDesc.Text = "" Then
            txtNewDesc.Focus()
        ElseIf cmdTransferDocs.Enabled Then
            cmdDocDone.Visible = False
            cmdTransferDocs.Focus()
        Else
            Text1.Select()
        End If
        Timer1.Enabled = False
    End Sub

    Private Sub txtImpDate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtImpDate.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        ' Enter (13) commits the edited date to the label and Escape (27) discards it. Both hide
        ' the text box and show the label again.
        If KeyAscii = 13 Then
            If txtImpDate.Text <> lblImpDate.Text Then
                lblImpDate.Text = txtImpDate.Text
                ' The ECO file is rewritten at once only while the save button is hidden. When
                ' Leave fires later, the label already matches the text, so it writes nothing
                ' more.
                If Not cmdSaveECO.Visible Then
                    Call MakeECOsaveList()

                    ' The file name comes from the root of the old part number. MakeECOsaveList
                    ' must run first so that lstAllECO holds the updated date when the list is
                    ' written.
                    WriteFileList(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot((lblOldPart.Text))) & ".ECO", lstAllECO, False)
                    'on 12/7/2012, changed lblOldpart.caption to getPNroot(lblOldpart), not sure why the original was without Root...
                End If
            End If
            txtImpDate.Visible = False
            lblImpDate.Visible = True
        ElseIf KeyAscii = 27 Then
            txtImpDate.Visible = False
            lblImpDate.Visible = True
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtImpDate_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtImpDate.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = 112 Then
            LaunchUserHelp()
        End If
        ' The date label is coloured only when an implementation date is required (ECOReqImpDate =
        ' 1); otherwise its colour is left as it is.
        If ECOReqImpDate = 1 Then
            If Trim(txtImpDate.Text) <> "" Then
                Label2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
            Else
                Label2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
            End If
        End If
    End Sub

    Private Sub txtImpDate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtImpDate.Leave
        On Error Resume Next
        ' Unlike the Enter path, leaving the box writes the ECO file whenever the date changed,
        ' even if the save button is visible.
        If txtImpDate.Text <> lblImpDate.Text Then
            lblImpDate.Text = txtImpDate.Text
            Call MakeECOsaveList()
            WriteFileList(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(lblOldPart.Text)) & ".ECO", lstAllECO, False)
            'on 12/7/2012, changed lblOldpart.caption to getPNroot(lblOldpart), not sure why the original was without Root...
        End If
        txtImpDate.Visible = False
        lblImpDate.Visible = True
    End Sub

    Private Sub txtImpDate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImpDate.MouseEnter
        On Error Resume Next
        HelpID = "ImplECO"
    End Sub

    Private Sub txtImpRef_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtImpRef.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        ' Same commit/cancel pattern as the implementation date. Here Enter always rewrites the
        ' ECO file when the text changed, whatever the save button's state.
        If KeyAscii = 13 Then
            If txtImpRef.Text <> lblImpRef.Text Then
                lblImpRef.Text = txtImpRef.Text
                Call MakeECOsaveList()
                WriteFileList(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(lblOldPart.Text)) & ".ECO", lstAllECO, False)
                'on 12/7/2012, changed lblOldpart.caption to getPNroot(lblOldpart), not sure why the original was without Root...
            End If
            txtImpRef.Visible = False
            lblImpRef.Visible = True
        ElseIf KeyAscii = 27 Then
            txtImpRef.Visible = False
            lblImpRef.Visible = True
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtImpRef_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtImpRef.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = 112 Then
            LaunchUserHelp()
        End If
    End Sub

    Private Sub txtImpRef_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtImpRef.Leave
        On Error Resume Next
        ' Leaving the reference box commits any change to the label and the ECO file, then swaps
        ' the text box back to the label.
        If txtImpRef.Text <> lblImpRef.Text Then
            lblImpRef.Text = txtImpRef.Text
            Call MakeECOsaveList()
            WriteFileList(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(lblOldPart.Text)) & ".ECO", lstAllECO, False)
            'on 12/7/2012, changed lblOldpart.caption to getPNroot(lblOldpart), not sure why the original was without Root...
        End If
        txtImpRef.Visible = False
        lblImpRef.Visible = True
    End Sub

    Private Sub txtImpRef_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImpRef.MouseEnter
        On Error Resume Next
        HelpID = "ImplECO"
    End Sub

    Private Sub txtNewDesc_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtNewDesc.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        ' Changes to the new description are recorded only in edit mode on the order's first pass
        ' (firsttimeeco True).
        If ECOeditMode = False Or firsttimeeco = False Then
            KeyCode = 32
            Exit Sub
        End If
        chgmade = True
        mnuSave.Text = "Save and &Exit"
    End Sub

    Private Sub txtnewdesc_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNewDesc.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        ' Enter is checked before firsttimeeco, so pressing Enter copies the old description into
        ' the new one, marks its label green and moves to the change text even when other typing
        ' is refused with a message.
        If ECOeditMode = False Then
            KeyAscii = 0
        ElseIf KeyAscii = 13 Then
            txtNewDesc.Text = lblOldDesc.Text
            Label18.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
            Text1.Focus()
        ElseIf firsttimeeco = False Then
            MsgBox("Use part manager to change description for '" & lblNewPart.Text & "'.")
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Brings the BOM forward to the new revision. Type 4 orders edit a BOM in place after making a
    ''' backup; other types copy the old BOM to the new revision only when the new one does not
    ''' exist yet. Description is not used here.
    ''' </summary>
    Private Sub TransferBOM(ByRef begrev As String, ByRef endrev As String, ByRef Description As String)
        Dim response As MsgBoxResult
        Dim strBOMFrom As String
        Dim strBOMTo As String

        On Error Resume Next

        ' Upgrade BOM to new rev

        If ECOType = 4 Then

            ' We will make a new BOM from the current BOM

            If BOMexists(begrev) = True Then
                ' AllowDownrev shows full part numbers; otherwise the message splits each into
                ' root and revision with GetPNRoot and GetPNRev.
                If AllowDownrev Then
                    response = MsgBox("Modify BOM for '" & _
                                        begrev & _
                                        "' ?", MsgBoxStyle.YesNo)
                Else
                    response = MsgBox("Modify BOM for '" & _
                                        GetPNRoot(begrev) & ", rev " & _
                                        GetPNRev(begrev) & _
                                        "' ?", MsgBoxStyle.YesNo)
                End If

                ' Make a backup BOM of the file before Updating!
                strBOMFrom = NetworkDrive & "boms\" & ConverToDocPN(begrev) & ".BOM"
                ' The backup goes next to the original with "+update" added before .BOM. It is
                ' made whatever the user answers, and CpyFile is called with False as its third
                ' argument.
                strBOMTo = NetworkDrive & "boms\" & ConverToDocPN(begrev) & "+update.BOM"
                CpyFile(strBOMFrom, strBOMTo, False)

                If response = MsgBoxResult.Yes Then
                    ' Any open instance of the edit form is closed and messages are pumped before
                    ' EditBOM is set and the form is shown modally. It is closed again after
                    ' ShowDialog returns.
                    If frmMakeEdit.Visible = True Then
                        frmMakeEdit.Close()
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    EditBOM = (endrev)
                    frmMakeEdit.ShowDialog()

                    frmMakeEdit.Close()
                    Call RefreshCategoryPN(begrev)
                End If
            End If

            Call CheckBOMDifferences()
        Else
            ' Both conditions are evaluated, because And does not short-circuit. The copy runs
            ' only when the old BOM exists and the new one does not, so an existing new-revision
            ' BOM is not replaced.
            If BOMexists(begrev) = True And BOMexists(endrev) = False Then

                If AllowDownrev Then
                    response = MsgBox("BOM for '" & _
                                        begrev & "' has been copied to '" & _
                                        endrev & _
                                        "'.  EDIT new revision BOM?", MsgBoxStyle.YesNoCancel)
                Else
                    response = MsgBox("BOM for '" & _
                                        GetPNRoot(begrev) & ", rev " & _
                                        GetPNRev(begrev) & "' has been copied to '" & _
                                        GetPNRoot(endrev) & ", rev " & _
                                        GetPNRev(endrev) & _
                                        "'.  EDIT new revision BOM?", MsgBoxStyle.YesNoCancel)
                End If

                ' Cancel returns before the copy and before CheckBOMDifferences. Yes and No both
                ' copy the BOM, and only Yes opens the editor.
                If response = MsgBoxResult.Cancel Then
                    Exit Sub
                End If

                strBOMFrom = NetworkDrive & "boms\" & ConverToDocPN(begrev) & ".BOM"
                strBOMTo = NetworkDrive & "boms\" & ConverToDocPN(endrev) & ".BOM"

                CpyFile(strBOMFrom, strBOMTo, False)

                If response = MsgBoxResult.Yes Then
                    If frmMakeEdit.Visible = True Then
                        frmMakeEdit.Close()
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    EditBOM = (endrev)
                    frmMakeEdit.ShowDialog()

                    frmMakeEdit.Close()
                End If
                ' The new BOM is loaded into ListBOM and, when EXTDATA is set, exported before the
                ' category data is refreshed for the new revision.
                Call LoadBOMfile(endrev, ListBOM)
                If EXTDATA Then
                    Call ExportBOM(endrev, ListBOM)
                End If

                Call RefreshCategoryPN(endrev)
            End If
            Call CheckBOMDifferences()
        End If

    End Sub

    ''' <summary>
    ''' Copies supplier data, then every document that starts with the old part's prefix followed by
    ''' "~", to matching names for the new revision, and then offers to open the parts form on its
    ''' supplier tab. Description is not used.
    ''' </summary>
    Public Sub TransferSupply(ByRef begrev As String, ByRef endrev As String, ByRef Description As String)
        Dim response As MsgBoxResult
        Dim strDATFrom As String
        Dim strDATTo As String
        Dim docPNfrom As String
        Dim docPNto As String
        On Error Resume Next

        '   COPY SUPPLIER INFO File

        Dim fileNum As Integer
        Dim dirPath As String
        Dim fileName As String
        Dim tmpStr As String
        Dim searchStr As String
        Dim fileExt As String
        Dim strDatFile As String

        ' docPNfrom is built from endrev and docPNto from begrev. Files are therefore read under
        ' docPNto and written under docPNfrom.
        docPNfrom = ConverToDocPN(endrev)
        docPNto = ConverToDocPN(begrev)

        strDATFrom = NetworkDrive & "parts\Supply\" & docPNto & ".DAT"
        strDATTo = NetworkDrive & "parts\Supply\" & docPNfrom & ".DAT"
        ' The copy is made before the user is asked, so answering No still leaves the new
        ' revision's supplier file in place.
        CpyFile(strDATFrom, strDATTo, False)

        '   COPY DOCUMENTATION FILES OF VALID SORT (BEGIN PN, END REV)

        For Each foundFile As String In _
            My.Computer.FileSystem.GetFiles( _
            NetworkDrive & "parts\Supply\Docs\", _
            Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, docPNto & "~*.*")
            ' Each match is renamed by putting docPNfrom in front of GetRightOf's result for the
            ' bare name and the extension. With On Error Resume Next, a failed FileCopy skips that
            ' file and the loop continues.
            fileName = getfilefrompath(foundFile)

            fileExt = GetFileExtension(fileName)

            strDatFile = GetFileWithoutExtension(fileName)
            searchStr = GetRightOf(strDatFile, docPNto)
            If debugmode Then MsgBox("Transfer copy: " & foundFile & "," & NetworkDrive & "parts\Supply\Docs\" & docPNfrom & searchStr & fileExt)
            FileCopy(foundFile, NetworkDrive & "parts\Supply\Docs\" & docPNfrom & searchStr & fileExt)
        Next

        If AllowDownrev Then
            response = MsgBox("Supplier Info for '" & _
                              begrev & "' has been copied to '" & _
                              endrev & "'.  EDIT new revision Supplier Info?", MsgBoxStyle.YesNo)
        Else
            response = MsgBox("Supplier Info for '" & _
                              GetPNRoot(begrev) & ", rev " & _
                              GetPNRev(begrev) & "' has been copied to '" & _
                              GetPNRoot(endrev) & ", rev " & _
                              GetPNRev(endrev) & "'.  EDIT new revision Supplier Info?", MsgBoxStyle.YesNo)
        End If
        If response = MsgBoxResult.No Then
            Exit Sub
        End If

        If frmParts.Visible Then
            frmParts.Close()
        End If

        ' CalledfromECOxfer is True only while the parts form is driven through its key and tab
        ' handlers below, and is cleared once they return.
        CalledfromECOxfer = True

        frmParts.Show()
        If AllowDownrev Then
            frmParts.txtPN.Text = (endrev)
        Else
            frmParts.txtPN.Text = (GetPNRoot(endrev))
        End If

        ' Calling the parts form's handlers directly with a ControlKey event and a left single
        ' click loads the new part and its first tab as though the user had done it.
        frmParts.txtPN_KeyDown(Me, New KeyEventArgs(CType(Keys.ControlKey, Keys)))
        frmParts.txtPN_KeyUp(Me, New KeyEventArgs(CType(Keys.ControlKey, Keys)))
        frmParts.TabMore.SelectedTab = frmParts.TabPage1
        frmParts.TabMore_MouseClick(Me, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))

        CalledfromECOxfer = False

    End Sub

    ''' <summary>
    ''' Copies the part's custom attribute file to the new revision, then optionally opens the parts
    ''' form on its second tab using the same simulated input as TransferSupply. Description is not
    ''' used.
    ''' </summary>
    Private Sub TransferPNmore(ByRef begrev As String, ByRef endrev As String, ByRef Description As String)
        Dim response As MsgBoxResult
        Dim str2FROMDATFile As String
        Dim str2TODATFile As String
        On Error Resume Next

        ' This routine copies the custom attributes of a part number to a new revision

        If AllowDownrev Then
            response = MsgBox("Custom P/N attributes 'More Part Info' for '" & _
                              begrev & "' will be copied to '" & _
                              endrev & "'.  EDIT new revision 'More Part Info'?", MsgBoxStyle.YesNo)
        Else
            response = MsgBox("Custom P/N attributes 'More Part Info' for '" & _
                              GetPNRoot(begrev) & ", rev " & _
                              GetPNRev(begrev) & "' will be copied to '" & _
                              GetPNRoot(endrev) & ", rev " & _
                              GetPNRev(endrev) & "'.  EDIT new revision 'More Part Info'?", MsgBoxStyle.YesNo)
        End If

        str2FROMDATFile = NetworkDrive & "parts\Custom\" & ConverToDocPN(begrev) & ".DAT"
        str2TODATFile = NetworkDrive & "parts\Custom\" & ConverToDocPN(endrev) & ".DAT"
        ' The copy runs after the question but whatever the answer, so No only skips opening the
        ' editor.
        CpyFile(str2FROMDATFile, str2TODATFile, False)

        If response = MsgBoxResult.No Then
            Exit Sub
        End If
        If frmParts.Visible = True Then
            frmParts.Close()
        End If

        CalledfromECOxfer = True

        frmParts.Show()
        If AllowDownrev Then
            frmParts.txtPN.Text = (endrev)
        Else
            frmParts.txtPN.Text = (GetPNRoot(endrev))
        End If

        frmParts.txtPN_KeyDown(Me, New KeyEventArgs(CType(Keys.ControlKey, Keys)))
        frmParts.txtPN_KeyUp(Me, New KeyEventArgs(CType(Keys.ControlKey, Keys)))
        frmParts.TabMore.SelectedTab = frmParts.TabPage2
        frmParts.TabMore_MouseClick(Me, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        CalledfromECOxfer = False
    End Sub

    ''' <summary>
    ''' Copies the compliance file to the new revision and, on Yes, opens the parts form for the new
    ''' part. It does not call handlers directly; it enables the parts form's Timer2 and leaves
    ''' CalledfromECOxfer unchanged.
    ''' </summary>
    Private Sub TransferCompliances(ByRef begrev As String, ByRef endrev As String, ByRef Description As String)

        Dim response As MsgBoxResult
        Dim str2FROMDATFile As String
        Dim str2TODATFile As String
        On Error Resume Next

        'Bounce to frmParts to load quality tab
        If AllowDownrev Then
            response = MsgBox("Compliances for '" & _
                              begrev & "' have been copied to '" & _
                              endrev & "'.  EDIT new revision Compliances?", MsgBoxStyle.YesNo)
        Else
            response = MsgBox("Compliances for '" & _
                              GetPNRoot(begrev) & ", rev " & _
                              GetPNRev(begrev) & "' have been copied to '" & _
                              GetPNRoot(endrev) & ", rev " & _
                              GetPNRev(endrev) & "'.  EDIT new revision Compliances?", MsgBoxStyle.YesNo)
        End If

        str2FROMDATFile = NetworkDrive & "CONFIG\Compliances\" & ConverToDocPN(begrev) & ".DAT"
        str2TODATFile = NetworkDrive & "CONFIG\Compliances\" & ConverToDocPN(endrev) & ".DAT"
        ' The message speaks of the copy as already done, but CpyFile runs only after the answer,
        ' for Yes and No alike.
        CpyFile(str2FROMDATFile, str2TODATFile, False)

        If response = MsgBoxResult.Yes Then

            If frmParts.Visible = True Then
                frmParts.Close()
            End If
            frmParts.Show()
            If AllowDownrev Then
                frmParts.txtPN.Text = (endrev)
            Else
                frmParts.txtPN.Text = (GetPNRoot(endrev))
            End If
            frmParts.Timer2.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Finds the old revision's datasheet by wildcard and copies it under the new revision's name,
    ''' keeping the same extension. On Yes it opens the copy.
    ''' </summary>
    Private Sub TransferDatasheet(ByRef begrev As String, ByRef endrev As String, ByRef Description As String)
        Dim response As MsgBoxResult
        Dim ext As String
        Dim fpath As String
        Dim new_fname As String

        On Error Resume Next
        ' check to see if PDF datasheet exists
        fpath = fdir(NetworkDrive & "parts\Datasheets\" & ConverToDocPN(begrev) & ".*")
        new_fname = ConverToDocPN(endrev) & GetFileExtension(fpath)
        CpyFile(NetworkDrive & "parts\Datasheets\" & fpath, NetworkDrive & "parts\Datasheets\" & new_fname, False)

        If AllowDownrev Then
            response = MsgBox("Datasheet for '" & _
                              begrev & "' has been copied to '" & _
                              endrev & "'.  View/edit new revision Datasheet?", MsgBoxStyle.YesNo)
        Else
            response = MsgBox("Datasheet for '" & _
                              GetPNRoot(begrev) & ", rev " & _
                              GetPNRev(begrev) & "' has been copied to '" & _
                              GetPNRoot(endrev) & ", rev " & _
                              GetPNRev(endrev) & "'.  View/edit new revision Datasheet?", MsgBoxStyle.YesNo)
        End If

        If response = MsgBoxResult.Yes Then
            'LAUNCH DATASHEET FILE
            LaunchFile(NetworkDrive & "parts\Datasheets\" & new_fname) ' PDF file is not used anymore.
        End If
    End Sub
End Class
