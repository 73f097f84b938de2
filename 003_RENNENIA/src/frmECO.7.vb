' Partial form logic for viewing and editing an ECO. It copies checkbox states into the shared
' checkarray before giving the form a read-only look, and lets permitted users edit the
' implementation reference and date in place. Double-clicking either label hides it behind a text
' box. On close, changed text is copied back to the label and the ECO list is rewritten to its
' file. In BOM-tree mode, the affected nodes in frmDocs are then refreshed. Hovering over labels
' sets the global HelpID topic.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores checkbox states in checkarray slots 1 to 23 and 26 to 30, which leaves slots 24 and
    ''' 25 as they were. It then moves focus, greys the two text boxes and the change list, and
    ''' relabels the save menu.
    ''' </summary>
    Public Sub DisableAllControls()
        Dim h As Short

        ' Any statement that raises an error is skipped and the rest still run, so one bad control
        ' does not stop the snapshot.
        On Error Resume Next

        txtNewDesc.Refresh()
        Text1.Refresh()

        ' CheckState goes through the Short h, so each slot holds 0 for unchecked, 1 for checked
        ' or 2 for indeterminate.
        h = Check3D1.CheckState
        checkarray(1) = h
        h = Check3D2.CheckState
        checkarray(2) = h
        h = Check3D3.CheckState
        checkarray(3) = h
        h = Check3D4.CheckState
        checkarray(4) = h
        h = Check3D5.CheckState
        checkarray(5) = h
        h = Check3D6.CheckState
        checkarray(6) = h
        h = Check3D7.CheckState
        checkarray(7) = h
        h = Check3D8.CheckState
        checkarray(8) = h
        h = Check3D9.CheckState
        checkarray(9) = h
        h = Check3D10.CheckState
        checkarray(10) = h
        h = Check3D11.CheckState
        checkarray(11) = h
        h = Check3D12.CheckState
        checkarray(12) = h
        h = Check3D13.CheckState
        checkarray(13) = h
        h = Check3D14.CheckState
        checkarray(14) = h
        h = Check3D15.CheckState
        checkarray(15) = h
        h = Check1.CheckState
        checkarray(16) = h
        h = Check2.CheckState
        checkarray(17) = h
        h = Check3.CheckState
        checkarray(18) = h
        h = Check4.CheckState
        checkarray(19) = h
        h = Check5.CheckState
        checkarray(20) = h
        h = Check6.CheckState
        checkarray(21) = h
        h = Check7.CheckState
        checkarray(22) = h
        h = chkNoAction.CheckState
        checkarray(23) = h
        'No checkarray 24
        h = Check3D16.CheckState
        checkarray(26) = h
        h = Check3D17.CheckState
        checkarray(27) = h
        h = Check3D18.CheckState
        checkarray(28) = h
        h = Check3D19.CheckState
        checkarray(29) = h
        h = Check8.CheckState
        checkarray(30) = h

        ' Focus is moved to cmdPrevECO, away from the text boxes that are recoloured next.
        cmdPrevECO.Focus()

        ' The button-face colour (OLE &H8000000F, which Mono's FromOle reads as near black) makes
        ' the boxes look read-only.
        txtNewDesc.BackColor = System.Drawing.SystemColors.Control
        Text1.BackColor = System.Drawing.SystemColors.Control
        lstChgAfcts.BackColor = System.Drawing.SystemColors.Control

        ' The save menu stays enabled but now reads Exit.
        mnuSave.Text = "Exit"
        mnuSave.Enabled = True


    End Sub

    ''' <summary>
    ''' Runs after the form has closed. It resets shared state, saves any pending implementation
    ''' edits, and refreshes the document tree when it is in BOM mode.
    ''' </summary>
    Private Sub frmECO_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        On Error Resume Next

        Dim eco As String
        Dim Row As Integer
        Dim upperlist As String
        Dim ECOName As String
        Dim ExpandedParent As System.Windows.Forms.TreeNode()
        Dim expandedsomething As Boolean
        Dim myNode As System.Windows.Forms.TreeNode
        Dim CP As String

        ' ECOType is reset and both main forms are re-enabled before any other work. The error
        ' handler means a later failure cannot leave them disabled.
        PDM1.ECOType = 0
        frmPDM.Enabled = True
        frmDocs.Enabled = True

        If frmECOChoice.Visible = True Then
            frmECOChoice.Close()
        End If
        ' CurrentCategory is captured in upperlist here, before any node clicks below can change
        ' it.
        searchinprogress = False

        expandedsomething = False
        upperlist = CurrentCategory
        ' Saves only when the text box is visible and differs from the label. The label is updated
        ' first, and then MakeECOsaveList and WriteFileList run.
        If txtImpRef.Text <> lblImpRef.Text And [txtImpRef].Visible = True Then
            lblImpRef.Text = txtImpRef.Text

            MakeECOsaveList()

            ' The ECO file is named from the old part's root. For example, NetworkDrive "N:\" and
            ' a converted name "X" give "N:\ECO\X.ECO".
            ECOName = NetworkDrive & "ECO\" & PDM1.ConverRootToDocPN(PDM1.GetPNRoot(lblOldPart.Text)) & ".ECO"
            PDM1.WriteFileList(ECOName, lstAllECO, False)
        End If

        ' Same save path for the date. If both fields changed, the file is written twice, once per
        ' field.
        If txtImpDate.Text <> lblImpDate.Text And [txtImpDate].Visible = True Then
            lblImpDate.Text = txtImpDate.Text
            MakeECOsaveList()
            ECOName = NetworkDrive & "ECO\" & PDM1.ConverRootToDocPN(PDM1.GetPNRoot(lblOldPart.Text)) & ".ECO"
            PDM1.WriteFileList(ECOName, lstAllECO, False)
        End If

        ' Tree refresh happens only when frmDocs shows the BOM tree.
        If frmDocs.mnuBOMTree.Checked = True Then
            If lstUpdtCat.Items.Count > 0 Then
                ' Each key in lstUpdtCat is searched at every tree level, and only the first match
                ' is used. If that node is expanded, MPLdate is set to "0" in the registry and the
                ' node is collapsed and re-expanded.
                For Row = 0 To lstUpdtCat.Items.Count - 1
                    eco = lstUpdtCat.Items(Row).ToString
                    ExpandedParent = frmDocs.TreeView1.Nodes.Find(eco, True)
                    If ExpandedParent.Length > 0 Then
                        If ExpandedParent(0).IsExpanded() Then
                            ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "MPLdate", "0")
                            ExpandedParent(0).Collapse()
                            ExpandedParent(0).Expand()
                            expandedsomething = True
                        End If
                    End If
                Next Row
                ' If the captured category node is expanded, CP is taken from CurrentDocTree. It
                ' is cut at the first " > " when present, otherwise the whole string is used.
                ExpandedParent = frmDocs.TreeView1.Nodes.Find(upperlist, True)
                If ExpandedParent.Length > 0 AndAlso ExpandedParent(0).IsExpanded() Then
                    If InStr(CurrentDocTree, " > ") > 0 Then
                        CP = GetLeftOf(CurrentDocTree, " > ")
                    Else
                        CP = CurrentDocTree
                    End If
                    ExpandedParent = frmDocs.TreeView1.Nodes.Find(CP, True)
                    If ExpandedParent.Length > 0 Then
                        For Row = 0 To ExpandedParent.Length - 1
                            ' Only matches whose parent text equals the captured category are
                            ' re-selected. Each gets a simulated node click and then a left
                            ' mouse-up.
                            If Not ExpandedParent(Row).Parent Is Nothing AndAlso ExpandedParent(Row).Parent.Text = upperlist Then
                                ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "MPLdate", "0")
                                frmDocs.TreeView1_NodeClick(frmDocs.TreeView1, New System.Windows.Forms.TreeNodeMouseClickEventArgs(ExpandedParent(Row), Windows.Forms.MouseButtons.None, 0, 0, 0))
                                frmDocs.TreeView1_MouseUp(frmDocs.TreeView1, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 0, 0, 0, 0))
                            End If
                        Next
                    End If
                End If
            End If
            ' The update list is cleared so the next close starts with no pending categories.
            lstUpdtCat.Items.Clear()

            ' Only for a new ECO in edit mode, and only when no node was re-expanded above. The
            ' timer handler is run directly and the selected node is clicked again.
            If ECOeditMode = True And NewECO = True And expandedsomething = False Then
                frmPDM.Timer1_Tick(Nothing, New System.EventArgs())
                frmDocs.clearbuttons()
                myNode = frmDocs.TreeView1.SelectedNode
                If Not myNode Is Nothing Then
                    frmDocs.TreeView1_NodeClick(frmDocs.TreeView1, New System.Windows.Forms.TreeNodeMouseClickEventArgs(myNode, Windows.Forms.MouseButtons.None, 0, 0, 0))
                    ' DoEvents lets queued window messages run between the simulated click and the
                    ' mouse-up.
                    System.Windows.Forms.Application.DoEvents()
                    frmDocs.TreeView1_MouseUp(frmDocs.TreeView1, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 0, 0, 0, 0))
                    System.Windows.Forms.Application.DoEvents()
                End If

                previouscurrentkey = ""

                frmDocs.Activate()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            End If
        End If
        ' These two lines run on every close, whether or not the tree was refreshed.
        NewECOinProgress = False
        frmDocs.UpdateStatusColors()
    End Sub

    ''' <summary>
    ''' Each MouseEnter handler in this form only sets HelpID to a topic key, so hovering changes
    ''' which help topic is current.
    ''' </summary>
    Private Sub Label13_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.MouseEnter
        On Error Resume Next
        HelpID = "ViewECO"
    End Sub

    Private Sub Label16_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.MouseEnter
        On Error Resume Next
        HelpID = "ViewECO"
    End Sub

    Private Sub Label18_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label18.MouseEnter
        On Error Resume Next
        HelpID = "NewDescription"
    End Sub

    Private Sub Label2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.MouseEnter
        On Error Resume Next
        HelpID = "ImplECO"
    End Sub

    Private Sub Label4_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.MouseEnter
        On Error Resume Next
        HelpID = "FillOutECOForm"
    End Sub

    Private Sub Label5_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.MouseEnter
        On Error Resume Next
        HelpID = "FillOutECOForm"
    End Sub

    Private Sub Label6_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.MouseEnter
        On Error Resume Next
        HelpID = "FillOutECOForm"
    End Sub

    Private Sub Label7_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.MouseEnter
        On Error Resume Next
        HelpID = "ViewECO"
    End Sub

    Private Sub Label8_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.MouseEnter
        On Error Resume Next
        HelpID = "DescribeChanges"
    End Sub

    Private Sub Label9_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.MouseEnter
        On Error Resume Next
        HelpID = "ViewECO"
    End Sub

    Private Sub lblChgAffects_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblChgAffects.MouseEnter
        On Error Resume Next
        HelpID = "EffectOfChange"
    End Sub

    Private Sub lblClose_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.MouseEnter
        On Error Resume Next
        HelpID = "ViewECO"
    End Sub

    Private Sub lblCloseDate_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCloseDate.MouseEnter
        On Error Resume Next
        HelpID = "ViewECO"
    End Sub

    Private Sub lblDate_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDate.MouseEnter
        On Error Resume Next
        HelpID = "ViewECO"
    End Sub

    Private Sub lblDisp_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDisp.MouseEnter
        On Error Resume Next
        HelpID = "StockDisposition"
    End Sub

    ''' <summary>
    ''' Commits any open reference edit through txtImpRef_Leave first, so only one inline editor is
    ''' open at a time.
    ''' </summary>
    Private Sub lblImpDate_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblImpDate.DoubleClick
        On Error Resume Next
        If txtImpRef.Visible = True Then
            txtImpRef_Leave(txtImpRef, New System.EventArgs())
        End If

        ' Editing is allowed for engineering managers, administrators, or a user whose name
        ' appears anywhere in the opened-by label text.
        If IsUserAllowed(ENG_MGR) = True Or IsUserAllowed(ADMINISTER) = True Or InStr(lblOpenBy.Text, UserName) <> 0 Then
            lblImpDate.Visible = False
            txtImpDate.Text = lblImpDate.Text
            txtImpDate.Visible = True
            ' The label text is copied into the text box and fully selected, so typing replaces
            ' it. Saving happens in the close handler or the Leave handler.
            txtImpDate.SelectionStart = 0
            txtImpDate.SelectionLength = Len(txtImpDate.Text)
            txtImpDate.Focus()
        End If
    End Sub

    Private Sub lblImpDate_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblImpDate.MouseEnter
        On Error Resume Next
        HelpID = "ImplECO"
    End Sub

    ''' <summary>
    ''' Mirror of the date handler. Any open date edit is committed through txtImpDate_Leave first.
    ''' </summary>
    Private Sub lblImpRef_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblImpRef.DoubleClick
        On Error Resume Next
        If txtImpDate.Visible = True Then
            txtImpDate_Leave(txtImpDate, New System.EventArgs())
        End If

        ' Same permission test as the date field: manager, administrator, or a name found in
        ' lblOpenBy.
        If IsUserAllowed(ENG_MGR) = True Or IsUserAllowed(ADMINISTER) = True Or InStr(lblOpenBy.Text, UserName) <> 0 Then
            lblImpRef.Visible = False
            txtImpRef.Text = lblImpRef.Text
            txtImpRef.Visible = True
            txtImpRef.SelectionStart = 0
            txtImpRef.SelectionLength = Len(txtImpRef.Text)
            txtImpRef.Focus()
        End If
    End Sub

    Private Sub lblImpRef_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblImpRef.MouseEnter
        On Error Resume Next
        HelpID = "ImplECO"
    End Sub

    ''' <summary>
    ''' Last hover handler; it points HelpID at the form-filling topic.
    ''' </summary>
    Private Sub lblNewPart_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNewPart.MouseEnter
        On Error Resume Next
        HelpID = "FillOutECOForm"
    End Sub

End Class
