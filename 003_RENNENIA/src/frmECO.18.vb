Option Strict Off
Option Explicit On
Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the ECO of CurrentKey. A new one (NewECO, of the ECOType chosen in frmECOChoice) is
    ''' begun in edit mode as the next record of the part's ECO file: a design change applies to
    ''' the where-used BOM trees of the chosen scope, a P/N substitution to the BOMs using the
    ''' part. Otherwise the last record of the file is shown with its approvals; it is open while
    ''' it has no close date, and then shows what is left to transfer, as after a save.
    ''' </summary>
    Private Sub frmECO_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim keep As Boolean
        On Error Resume Next
        optAprvl1.Text = ECOaprv1 : optAprvl2.Text = ECOaprv2 : optAprvl3.Text = ECOaprv3 : optAprvl4.Text = ECOaprv4 : optAprvl5.Text = ECOaprv5
        SetupECOframes()
        firsttimesearchdocs = True
        firsttimeeco = NewECO
        NewECOinProgress = NewECO
        loadecofile(CurrentKey)
        If NewECO Then
            ECOeditMode = True
            ECOOpen = True
            PresentECO = ECOCount + 1
            CurPart = GetPartAttribs(CurrentKey)
            lblOldPart.Text = CurrentKey
            lblOldDesc.Text = CurPart.desc
            lblOldStatus.Text = CurPart.status
            lblOldStatBy.Text = CurPart.statby
            lblDate.Text = Today & " " & TimeOfDay
            lblOpenBy.Text = UserName
            ' A design change with a second author records both, as "author/second".
            If ECOType = 1 And ECOSecAuthReq = 1 Then lblOpenBy.Text = UserName & "/" & Trim(frmECOChoice.txtName.Text)
            lblClose.Text = "" : lblCloseDate.Text = "" : txtNewDesc.Text = "" : Text1.Text = ""
            If ECOType = 1 Or ECOType = 2 Then
                lblNewPart.Text = AssignNewRev(CurrentKey, False)
            ElseIf ECOType = 7 Then
                lblNewPart.Text = CurrentKey & "+>" & UCase(Trim(InputBox("Substitute P/N for '" & DisplayPN(CurrentKey) & "':", CmpnyECOname)))
            Else
                lblNewPart.Text = CurrentKey & "+update"
            End If
            lstChgAfcts.Items.Clear()
            Select Case ECOType
                Case 1
                    WhereUsedAllBOMtrees(CurrentKey, lstChgAfcts, False)
                    If frmECOChoice.Check4.CheckState = CheckState.Unchecked Then
                        ' Only the trees whose top P/N is the current product, or in the current
                        ' or any category, are kept.
                        lstFile.Items.Clear()
                        If frmECOChoice.Check1.Checked Then lstFile.Items.Add(GetLeftOf(CurrentDocTree & " > ", " > "))
                        If frmECOChoice.Check2.Checked Then LoadCategoryPNstoList(CurrentCategory, lstFile)
                        If frmECOChoice.Check3.Checked And LoadfiletoList(NetworkDrive & "CONFIG\CAT.CFG", lstSorted) Then
                            For i = 0 To lstSorted.Items.Count - 1
                                LoadCategoryPNstoList(lstSorted.Items(i).ToString, lstFile)
                            Next i
                        End If
                        i = 0
                        Do While i < lstChgAfcts.Items.Count
                            If GetIndents(lstChgAfcts.Items(i).ToString) = 0 Then keep = CompleteStringInList(lstFile, Trim(lstChgAfcts.Items(i).ToString), True, 0) > -1
                            If keep Then i = i + 1 Else lstChgAfcts.Items.RemoveAt(i)
                        Loop
                    End If
                    ' The rows of this P/N carry its new revision; with no tree left it is the
                    ' only row.
                    keep = False
                    For i = 0 To lstChgAfcts.Items.Count - 1
                        If Trim(lstChgAfcts.Items(i).ToString) = CurrentKey Then lstChgAfcts.Items(i) = lstChgAfcts.Items(i).ToString & "~" & revsepform & GetPNRev(lblNewPart.Text) : keep = True
                    Next i
                    If Not keep Then lstChgAfcts.Items.Insert(0, CurrentKey & "~" & revsepform & GetPNRev(lblNewPart.Text))
                Case 2
                    lstChgAfcts.Items.Add("DOCCORRECTION")
                Case 3
                    lstChgAfcts.Items.Add("OBSOLETE")
                Case 4
                    lstChgAfcts.Items.Add("TRIVIAL")
                Case 5
                    lstChgAfcts.Items.Add("INACTIVE")
                Case 6
                    lstChgAfcts.Items.Add("ACTIVE")
                Case 7
                    lstChgAfcts.Items.Add("PNSUBSTITUTION")
                    AllWhereUsed(CurrentKey, lstChgAfcts, False, True)
            End Select
            ' The new record is shown as any record is, then lstAllECO holds the file's records
            ' again for the save.
            MakeECOsaveList()
            LoadECOForm(PresentECO)
            loadecofile(CurrentKey)
            mnuSave.Text = "Save and &Exit" : mnuSave.Enabled = True : mnuCommit.Enabled = True : cmdSaveECO.Visible = True
            chgmade = True
        Else
            PresentECO = ECOCount
            LoadECOForm(ECOCount)
            ECOOpen = Trim(lblClose.Text) = "" And Trim(lblCloseDate.Text) = ""
        End If
        RootECO = lblOldPart.Text
        LoadApprovalFile(lblNewPart.Text)
        SetUndoMenu()
        CheckBOMDifferences()
        cmdTransferDocs.Visible = False : cmdDocDone.Visible = False
        ' The implementation date and reference are edited in place on a double-click.
        txtImpDate.Visible = False : txtImpRef.Visible = False
        If Not NewECO Then
            If ECOOpen And (ECOType < 3 Or ECOType = 4) Then SearchDocuments()
            If ECOOpen And ECOeditMode Then mnuSave.Enabled = True : mnuCommit.Enabled = True
            If Not ECOeditMode Then DisableAllControls()
        End If
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' The done mark stands in for the transfer button while nothing is left to carry to the new
    ''' revision; a click looks again, as after each transfer.
    ''' </summary>
    Private Sub cmdDocDone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDocDone.Click
        On Error Resume Next
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        SearchDocuments()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
