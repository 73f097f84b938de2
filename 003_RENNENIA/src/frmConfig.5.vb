' Handlers for buttons on a configuration form that delete or move version files, delete or
' replace default documents, and save the ECO and email settings. Many buttons are check boxes:
' each handler undoes the check and acts on the unchecked pass, so the work runs once per click.
' Deleting or moving a version first acts on the network drive's CONFIG folder. It then walks
' every database listed in dblist.dat and repeats the action there, and loadversions refreshes the
' lists at the end. The Apply handlers write settings files under CONFIG on the network drive,
' copy the same values into Pdm1's shared fields, and disable their Apply button.
Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdDelADef_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelADef.CheckStateChanged
        ' Checking the box raises this event again once the state is reset to Unchecked, so the
        ' first pass only clears the check and returns, and the deletion runs on the second pass.
        On Error Resume Next
        If cmdDelADef.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdDelADef.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If
        Dim resp As MsgBoxResult
        ' The confirmation shows the document type name from Pdm1.doc column 2 for the selected
        ' button, with 0 in the second index position.
        resp = MsgBox("Confirm deletion of new default document for '" & Pdm1.doc(butindex, 0, 2) & "'.", MsgBoxStyle.YesNo)
        ' The file removed is the button's default-document folder from getpath plus the file name
        ' held in doc column 10; on No nothing is deleted, but the refresh below still runs.
        If resp = MsgBoxResult.Yes Then Pdm1.DeleteFile((Pdm1.getpath(butindex, 0, "DEF") & Pdm1.doc(butindex, 0, 10)), True)
        ' The list-selection handler is rerun so the controls show the current state of the
        ' selected button after the deletion.
        lstButtons_SelectedIndexChanged(lstButtons, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Works like the handler above, but uses 1 instead of 0 in the second index of doc and
    ''' getpath.
    ''' </summary>
    Private Sub cmdDelBDef_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelBDef.CheckStateChanged
        On Error Resume Next
        If cmdDelBDef.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdDelBDef.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If
        Dim resp As MsgBoxResult
        resp = MsgBox("Confirm deletion of new default document for '" & Pdm1.doc(butindex, 1, 2) & "'.", MsgBoxStyle.YesNo)
        If resp = MsgBoxResult.Yes Then Pdm1.DeleteFile((Pdm1.getpath(butindex, 1, "DEF") & Pdm1.doc(butindex, 1, 10)), True)
        lstButtons_SelectedIndexChanged(lstButtons, New System.EventArgs())
    End Sub
    Private Sub cmdDelComp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelComp.Click
        On Error Resume Next
        ' A "<" tag on the Add button means an entry is in progress. Delete then acts as a cancel:
        ' it restores the "+" tag and tooltips and hides the entry box instead of removing
        ' anything.
        If cmdAddComp.Tag.ToString = "<" Then
            txtComp.Enabled = False
            cmdAddComp.Tag = "+"
            ToolTip1.SetToolTip(cmdAddComp, "Add")
            ToolTip1.SetToolTip(cmdDelComp, "Delete")
            stopflashbuttons()
            Command15.Enabled = False
            Command18.Enabled = False
            _Label_10.Visible = False
            txtComp.Visible = False
        Else
            ' If no item is selected, RemoveAt(-1) raises an error, which On Error Resume Next
            ' passes over.
            lstComp.Items.RemoveAt(lstComp.SelectedIndex)
            ' The removal only changes the on-screen list; enabling Apply lets the user save it.
            cmdStatApply.Enabled = True
            lstComp.Focus()
            Command15.Enabled = False
            Command18.Enabled = False
        End If
        ' Both branches end here with no entry in progress and no selection, and the other Add
        ' buttons are enabled again.
        cmdDelComp.Enabled = False
        txtComp.Text = ""
        cmdAddStat.Enabled = True
        cmdAddSrccd.Enabled = True
        lstComp.SelectedIndex = -1
        lstComp.Focus()
    End Sub
    ''' <summary>
    ''' Same check-box-as-button pattern; the deletion runs only on the unchecked pass.
    ''' </summary>
    Private Sub cmdDelCur_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelCur.CheckStateChanged
        On Error Resume Next
        If cmdDelCur.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdDelCur.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If
        Dim resp As MsgBoxResult
        resp = MsgBox("Confirm deletion of '" & lstCurVer.Items(lstCurVer.SelectedIndex).ToString & "'?", MsgBoxStyle.YesNo)
        ' Only an explicit No stops the deletion; any other result goes ahead.
        If resp = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim dbnum As Integer
        Dim tmppath As String
        Dim maindb As String
        ' The network drive's own NVCURRENT copy is deleted first; copies in the other databases
        ' are handled in the loop below.
        Pdm1.DeleteFile(Pdm1.NetworkDrive & "CONFIG\NVCURRENT\" & lstCurVer.Items(lstCurVer.SelectedIndex).ToString, True)
        ' frmNull.lstDBs is used as a scratch list, cleared so that a missing dblist.dat leaves
        ' the loop nothing to visit.
        frmNull.lstDBs.Items.Clear()
        If System.IO.File.Exists(Pdm1.NetworkDrive & "CONFIG\dblist.dat") = True Then
            Pdm1.LoadfiletoList((Pdm1.NetworkDrive & "CONFIG\dblist.dat"), frmNull.lstDBs)
            For dbnum = 0 To frmNull.lstDBs.Items.Count - 1
                maindb = frmNull.lstDBs.Items(dbnum).ToString
                ' The second field of each dblist line is taken, trimmed and upper-cased, as that
                ' database's root folder.
                tmppath = Trim(UCase(Pdm1.GetLineArg(maindb, 2)))
                ' A root of "SAMPLE" stands for the sample database under the local data path, not
                ' a real folder.
                If tmppath = "SAMPLE" Then tmppath = Pdm1.LocalDataPath & "SAMPLEDB\"
                ' A database whose root matches the network drive is skipped, because its copy was
                ' already deleted above.
                If System.IO.File.Exists(tmppath & "CONFIG\NVCURRENT\" & lstCurVer.Items(lstCurVer.SelectedIndex).ToString) And tmppath <> Trim(UCase(Pdm1.NetworkDrive)) Then
                    If System.IO.File.Exists(tmppath & "CONFIG\NVCURRENT\" & lstCurVer.Items(lstCurVer.SelectedIndex).ToString) Then
                        Pdm1.DeleteFile(tmppath & "CONFIG\NVCURRENT\" & lstCurVer.Items(lstCurVer.SelectedIndex).ToString, True)
                    End If
                End If
            Next dbnum
        End If
        ' The version lists are rebuilt from disk so the deleted name disappears.
        loadversions()
    End Sub
    ''' <summary>
    ''' Same as the current-version delete, but works on the NVHISTORY folder and the lstOldVer
    ''' selection.
    ''' </summary>
    Private Sub cmdDelOld_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelOld.CheckStateChanged
        On Error Resume Next
        If cmdDelOld.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdDelOld.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If
        Dim resp As MsgBoxResult
        resp = MsgBox("Confirm deletion of '" & lstOldVer.Items(lstOldVer.SelectedIndex).ToString & "'?", MsgBoxStyle.YesNo)
        If resp = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim dbnum As Integer
        Dim tmppath As String
        Dim maindb As String
        ' Deletes the history file from the network drive before visiting the databases in
        ' dblist.dat.
        Pdm1.DeleteFile(Pdm1.NetworkDrive & "CONFIG\NVHISTORY\" & lstOldVer.Items(lstOldVer.SelectedIndex).ToString, True)
        frmNull.lstDBs.Items.Clear()
        If System.IO.File.Exists(Pdm1.NetworkDrive & "CONFIG\dblist.dat") = True Then
            Pdm1.LoadfiletoList((Pdm1.NetworkDrive & "CONFIG\dblist.dat"), frmNull.lstDBs)
            For dbnum = 0 To frmNull.lstDBs.Items.Count - 1
                maindb = frmNull.lstDBs.Items(dbnum).ToString
                ' Each database root is trimmed and upper-cased before it is compared with the
                ' network drive path.
                tmppath = Trim(UCase(Pdm1.GetLineArg(maindb, 2)))
                If tmppath = "SAMPLE" Then tmppath = Pdm1.LocalDataPath & "SAMPLEDB\"
                ' Only databases that hold the file and are not the network drive itself are
                ' visited.
                If System.IO.File.Exists(tmppath & "CONFIG\NVHISTORY\" & lstOldVer.Items(lstOldVer.SelectedIndex).ToString) And tmppath <> Trim(UCase(Pdm1.NetworkDrive)) Then
                    If System.IO.File.Exists(tmppath & "CONFIG\NVHISTORY\" & lstOldVer.Items(lstOldVer.SelectedIndex).ToString) Then
                        Pdm1.DeleteFile(tmppath & "CONFIG\NVHISTORY\" & lstOldVer.Items(lstOldVer.SelectedIndex).ToString, True)
                    End If
                End If
            Next dbnum
        End If
        ' The lists are reloaded so the removed history entry disappears.
        loadversions()
    End Sub
    Private Sub cmdDelSrccd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelSrccd.Click
        On Error Resume Next
        ' Mirrors cmdDelComp_Click for the source-code list: a "<" tag cancels the pending entry,
        ' and any other tag removes the selected item.
        If cmdAddSrccd.Tag.ToString = "<" Then
            txtSrcCode.Enabled = False
            cmdAddSrccd.Tag = "+"
            ToolTip1.SetToolTip(cmdAddSrccd, "Add")
            ToolTip1.SetToolTip(cmdDelSrccd, "Delete")
            stopflashbuttons()
            Command9.Enabled = False
            Command14.Enabled = False
            _Label_9.Visible = False
            txtSrcCode.Visible = False
        Else
            ' Removes the selected source-code entry from the on-screen list only; Apply must
            ' still be pressed to save it.
            lstSrcCode.Items.RemoveAt(lstSrcCode.SelectedIndex)
            cmdStatApply.Enabled = True
            lstSrcCode.Focus()
            Command9.Enabled = False
            Command14.Enabled = False
        End If
        ' Resets the source-code editor and re-enables the other Add buttons, whichever branch
        ' ran.
        cmdDelSrccd.Enabled = False
        txtSrcCode.Text = ""
        cmdAddStat.Enabled = True
        cmdAddComp.Enabled = True
        lstSrcCode.SelectedIndex = -1
        lstSrcCode.Focus()
    End Sub
    Private Sub cmdECOApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdECOApply.Click
        On Error Resume Next

        Dim tmpstr As String
        Dim ecorefnum As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Blank names fall back to "ECO" and "Reference", so the labels built below are never
        ' empty.
        If txtECOname.Text = "" Then txtECOname.Text = "ECO"
        If txtECOrefname.Text = "" Then txtECOrefname.Text = "Reference"

        ' The lines of ECOS.CFG are built in lstfile2 in a fixed key=value order and then written
        ' out in one call.
        lstfile2.Items.Clear()
        lstfile2.Items.Add("'ECO globals")
        lstfile2.Items.Add("ECO Approval 1=" & Trim(txtECO1.Text))
        lstfile2.Items.Add("ECO Approval 2=" & Trim(txtECO2.Text))
        lstfile2.Items.Add("ECO Approval 3=" & Trim(txtECO3.Text))
        lstfile2.Items.Add("ECO Approval 4=" & Trim(txtECO4.Text))
        lstfile2.Items.Add("ECO Approval 5=" & Trim(txtECO5.Text))
        ' Each requirement code adds 1, 2 and 3 times the CheckState values of three boxes
        ' (Checked = 1). For example, chkECO1 and chkECO11 checked gives 1 + 3 = 4. Str puts a
        ' leading space before positive numbers, which Trim removes.
        lstfile2.Items.Add("Approval 1 req=" & Trim(Str(chkECO1.CheckState + 2 * chkECO6.CheckState + 3 * chkECO11.CheckState)))
        lstfile2.Items.Add("Approval 2 req=" & Trim(Str(chkECO2.CheckState + 2 * chkECO7.CheckState + 3 * chkECO12.CheckState)))
        lstfile2.Items.Add("Approval 3 req=" & Trim(Str(chkECO3.CheckState + 2 * chkECO8.CheckState + 3 * chkECO13.CheckState)))
        lstfile2.Items.Add("Approval 4 req=" & Trim(Str(chkECO4.CheckState + 2 * chkECO9.CheckState + 3 * chkECO14.CheckState)))
        lstfile2.Items.Add("Approval 5 req=" & Trim(Str(chkECO5.CheckState + 2 * chkECO10.CheckState + 3 * chkECO15.CheckState)))
        lstfile2.Items.Add("Second Auth req=" & Trim(Str(chkSecAuth.CheckState)))
        lstfile2.Items.Add("Auto Gen Refs=" & Trim(Str(chkAutoNbr.CheckState)))
        lstfile2.Items.Add("Show Latest=" & Trim(Str(chkShowLatest.CheckState)))
        lstfile2.Items.Add("ECO Name=" & Trim(txtECOname.Text))
        lstfile2.Items.Add("ECO Ref Name=" & Trim(txtECOrefname.Text))
        lstfile2.Items.Add("Require Imp Date=" & Trim(Str(chkImpDateReq.CheckState)))
        Pdm1.WriteFileList((Pdm1.NetworkDrive & "CONFIG\ECOS.CFG"), lstfile2, False)
        ' The same values are copied into Pdm1's fields, so the rest of the program uses them
        ' without rereading the file.
        Pdm1.ECOaprv1 = Trim(txtECO1.Text)
        Pdm1.ECOaprv2 = Trim(txtECO2.Text)
        Pdm1.ECOaprv3 = Trim(txtECO3.Text)
        Pdm1.ECOaprv4 = Trim(txtECO4.Text)
        Pdm1.ECOaprv5 = Trim(txtECO5.Text)
        Pdm1.ECOaprv1req = (chkECO1.CheckState + 2 * chkECO6.CheckState + 3 * chkECO11.CheckState)
        Pdm1.ECOaprv2req = (chkECO2.CheckState + 2 * chkECO7.CheckState + 3 * chkECO12.CheckState)
        Pdm1.ECOaprv3req = (chkECO3.CheckState + 2 * chkECO8.CheckState + 3 * chkECO13.CheckState)
        Pdm1.ECOaprv4req = (chkECO4.CheckState + 2 * chkECO9.CheckState + 3 * chkECO14.CheckState)
        Pdm1.ECOaprv5req = (chkECO5.CheckState + 2 * chkECO10.CheckState + 3 * chkECO15.CheckState)
        Pdm1.ECOSecAuthReq = CInt(chkSecAuth.CheckState)
        Pdm1.ECOAutoGenRefs = CInt(chkAutoNbr.CheckState)
        Pdm1.ECOShowLatest = CInt(chkShowLatest.CheckState)
        Pdm1.ECOReqImpDate = CInt(chkImpDateReq.CheckState)
        Pdm1.CmpnyECOname = txtECOname.Text
        Pdm1.CmpnyECOrefname = txtECOrefname.Text

        ' STAT2.CFG is read into lstfile2 so that its pending-status lines can be renamed to match
        ' the new ECO name.
        Pdm1.LoadfiletoList((Pdm1.NetworkDrive & "CONFIG\STAT2.CFG"), lstfile2)
        For ecorefnum = 0 To lstfile2.Items.Count - 1 Step 1
            tmpstr = lstfile2.Items(ecorefnum).ToString
            ' Only lines that contain "pending" are changed. Each one is rebuilt as the new name,
            ' " pending", a TB separator and the line's old second field. Pdm1.statlist at the
            ' same index gets the new status name.
            If InStr(tmpstr, "pending") > 0 Then
                tmpstr = Pdm1.GetLineArg(tmpstr, 2)
                lstfile2.Items(ecorefnum) = Pdm1.CmpnyECOname & " pending" & Pdm1.TB & tmpstr
                Pdm1.statlist(ecorefnum) = Pdm1.CmpnyECOname & " pending"
            End If
        Next ecorefnum
        ' The edited status list is written back over STAT2.CFG.
        Pdm1.WriteFileList((Pdm1.NetworkDrive & "CONFIG\STAT2.CFG"), lstfile2, False)
        cmdECOApply.Enabled = False
        ' Labels, tabs and check boxes that show the ECO name are rebuilt at once, so the form
        ' reflects a rename without reopening.
        Check1(6).Text = Pdm1.CmpnyECOname & " approver: " & txtECO1.Text
        Check1(7).Text = Pdm1.CmpnyECOname & " approver: " & txtECO2.Text
        Check1(8).Text = Pdm1.CmpnyECOname & " approver: " & txtECO3.Text
        Check1(9).Text = Pdm1.CmpnyECOname & " approver: " & txtECO4.Text
        lblPNcfgB.Text = Pdm1.CmpnyECOname & " required to make new rev PN"

        _Label_37.Text = Pdm1.CmpnyECOname & " Signoff Groups:  (Departments or Users)"
        _Label_38.Text = "Sample " & Pdm1.CmpnyECOname & " signoff button"
        chkSecAuth.Text = "Second author required for 'Design Change' " & Pdm1.CmpnyECOname
        chkAutoNbr.Text = "Auto-generate " & Pdm1.CmpnyECOrefname & " #s"
        chkShowLatest.Text = "Always open showing latest " & Pdm1.CmpnyECOname
        TabPage10.Text = Pdm1.CmpnyECOname & "s"
        TabPage15.Text = Pdm1.CmpnyECOname & " Attribs"
        Check1(4).Text = "Write " & Pdm1.CmpnyECOname & "s"
        Check1(5).Text = "Rcv '" & Pdm1.CmpnyECOname & " Complete' notifs"

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub cmdECOSample_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdECOSample.CheckStateChanged
        On Error Resume Next
        ' The sample button only shows what a signoff button looks like, so any check is undone
        ' straight away.
        cmdECOSample.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub
    Private Sub cmdEmailApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEmailApply.Click
        On Error Resume Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' With notifications enabled, the save is refused only when Use Local Host is off and
        ' server, account and password are all blank.
        If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
            If chkLocal.CheckState = System.Windows.Forms.CheckState.Unchecked And Trim(txtServer.Text) = "" And Trim(txtUser.Text) = "" And Trim(txtPass.Text) = "" Then
                MsgBox("If email notifications are enabled, either 'Use Local Host' must be checked or 'Mail Host', 'Account Name', and 'Password' must all be filled in.")
                Check2.Select()
                Exit Sub
            End If
        End If
        ' The return address is required on every save, whether or not notifications are enabled.
        If Trim(txtFrom.Text) = "" Then
            MsgBox("If email notifications are enabled, 'Notification Default Return Address' must be filled in.")
            txtFrom.Select()
            Exit Sub
        End If
        lstfile2.Items.Clear()
        lstfile2.Items.Add("Server=" & txtServer.Text)
        lstfile2.Items.Add("Port=" & txtPort.Text)
        lstfile2.Items.Add("User=" & txtUser.Text)
        lstfile2.Items.Add("Pass=" & txtPass.Text)
        lstfile2.Items.Add("From=" & txtFrom.Text)
        ' The Enable and SSL flags are written as Y or N and also set on Pdm1 right away.
        If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
            lstfile2.Items.Add("Enable=Y")
            Pdm1.EmailEnabled = True
        Else
            lstfile2.Items.Add("Enable=N")
            Pdm1.EmailEnabled = False
        End If
        If chkSSL.CheckState = System.Windows.Forms.CheckState.Checked Then
            lstfile2.Items.Add("SSL=Y")
            Pdm1.EmailSSL = True
        Else
            lstfile2.Items.Add("SSL=N")
            Pdm1.EmailSSL = False
        End If
        ' WritePassFileList only rewrites an existing file, so the first save creates it.
        If Not IO.File.Exists(Pdm1.NetworkDrive & "CONFIG\EMAIL2.CFG") Then Pdm1.WritePassFileLine(Pdm1.NetworkDrive & "CONFIG\EMAIL2.CFG", "", False)
        ' The list is written through the password-file writer rather than WriteFileList, since it
        ' includes the Pass line.
        Pdm1.WritePassFileList((Pdm1.NetworkDrive & "CONFIG\EMAIL2.CFG"), lstfile2, False)
        Pdm1.EmailServer = Trim(txtServer.Text)
        ' Val reads only the leading digits, so "587x" gives 587 and a blank box gives 0.
        Pdm1.EmailPort = CInt(Val(txtPort.Text))
        Pdm1.EmailUser = Trim(txtUser.Text)
        Pdm1.EmailPass = Trim(txtPass.Text)
        cmdEmailApply.Enabled = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Same check-box-as-button pattern; the test mail goes out on the unchecked pass.
    ''' </summary>
    Private Sub cmdEmailTest_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEmailTest.CheckStateChanged
        On Error Resume Next
        If cmdEmailTest.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdEmailTest.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If
        If Trim(txtFrom.Text) = "" Then
            MsgBox("Must first set a 'Notification Default Return Address.")
            txtFrom.Focus()
            Exit Sub
        End If
        Dim tmpaddr As String
        ' The test mail goes to the current user's own address when one is on record, and
        ' otherwise to the return address.
        tmpaddr = Pdm1.GetUserEmail(Pdm1.UserName) 'if present use it
        If tmpaddr = "" Then tmpaddr = txtFrom.Text
        ' Subject and body are the same text, and the From field is the return address typed on
        ' the form.
        Send_Email(Me.ProductName & " test email.", Me.ProductName & " test email.", tmpaddr, txtFrom.Text)
    End Sub
    Private Sub cmdMove_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMove.CheckStateChanged
        On Error Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Same pattern as the other check-box buttons; the move runs only on the unchecked pass.
        If cmdMove.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdMove.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If
        ' The delete buttons are disabled while the move runs, because the selected version is
        ' about to leave the current list.
        cmdDelCur.Enabled = False
        cmdDelOld.Enabled = False
        Dim tmpver As String
        ' The version name is saved before loadversions rebuilds the list at the end.
        tmpver = lstCurVer.Items(lstCurVer.SelectedIndex).ToString
        ' Err is cleared so that the check after the copy sees only the copy's own result.
        Err.Clear()
        System.IO.File.Copy((Pdm1.NetworkDrive & "CONFIG\NVCURRENT\" & tmpver), (Pdm1.NetworkDrive & "CONFIG\NVHISTORY\" & tmpver), True)
        ' The current file is deleted only if the copy to NVHISTORY succeeded, so a failed copy
        ' leaves the version in NVCURRENT.
        If Err.Number = 0 Then Pdm1.DeleteFile(Pdm1.NetworkDrive & "CONFIG\NVCURRENT\" & tmpver, False)
        Dim dbnum As Integer
        Dim tmppath As String
        Dim maindb As String
        frmNull.lstDBs.Items.Clear()
        If System.IO.File.Exists(Pdm1.NetworkDrive & "CONFIG\dblist.dat") = True Then
            Pdm1.LoadfiletoList((Pdm1.NetworkDrive & "CONFIG\dblist.dat"), frmNull.lstDBs)
            For dbnum = 0 To frmNull.lstDBs.Items.Count - 1
                maindb = frmNull.lstDBs.Items(dbnum).ToString
                tmppath = Trim(UCase(Pdm1.GetLineArg(maindb, 2)))
                ' The "SAMPLE" root maps to the local sample database, just as in the delete
                ' handlers.
                If tmppath = "SAMPLE" Then tmppath = Pdm1.LocalDataPath & "SAMPLEDB\"
                If System.IO.File.Exists(tmppath & "CONFIG\NVCURRENT\" & lstCurVer.Items(lstCurVer.SelectedIndex).ToString) And tmppath <> Trim(UCase(Pdm1.NetworkDrive)) Then
                    If System.IO.File.Exists(tmppath & "CONFIG\NVCURRENT\" & tmpver) Or (Not (System.IO.File.Exists(tmppath & "CONFIG\NVHISTORY\" & tmpver))) Then
                        Err.Clear()
                        ' Each database gets the same copy-then-delete move, again guarded by Err
                        ' so nothing is lost when a copy fails.
                        System.IO.File.Copy((tmppath & "CONFIG\NVCURRENT\" & tmpver), (tmppath & "CONFIG\NVHISTORY\" & tmpver), True)
                        If Err.Number = 0 Then Pdm1.DeleteFile(tmppath & "CONFIG\NVCURRENT\" & tmpver, False)
                    End If
                End If
            Next dbnum
        End If
        ' The lists are reloaded so the version appears under history instead of current.
        loadversions()
        cmdOldVersion.Enabled = False
        cmdMove.Enabled = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub cmdNewADef_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewADef.CheckStateChanged
        On Error Resume Next
        ' Same check-box-as-button pattern; the real work runs on the unchecked pass.
        If cmdNewADef.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdNewADef.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If

        Dim answer As System.Windows.Forms.DialogResult
        Dim newdefpath As String
        Dim regsect, regkey As String
        ' With the caption "NEW", the user browses for a file to become the default document; any
        ' other caption opens the existing default in its application.
        If cmdNewADef.Text = "NEW" Then
            ' The browse starts at the last import folder, or at the local data path if none has
            ' been recorded.
            If Trim(Pdm1.LastImportPath) = "" Then Pdm1.LastImportPath = Pdm1.LocalDataPath
            diaImportOpen.Title = "Browse for New Default Document"
            ' The filter is built from the document type name and extension. For example, name
            ' "Drawing" and extension ".dwg" give "Drawing files (*.dwg)|*.dwg".
            diaImportOpen.Filter = Pdm1.doc(butindex, 0, 2) & " files (*" & Pdm1.doc(butindex, 0, 5) & ")|*" & Pdm1.doc(butindex, 0, 5)
            diaImportOpen.FileName = "*" & Pdm1.doc(butindex, 0, 5)
            diaImportOpen.InitialDirectory = Pdm1.LastImportPath
            answer = diaImportOpen.ShowDialog
            If answer = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                newdefpath = diaImportOpen.FileName
            End If
            If (newdefpath <> "") Then
                ' The chosen file's folder is saved in the current user's registry, so the next
                ' browse opens there.
                Pdm1.LastImportPath = Pdm1.getpathfromfile(newdefpath)
                regsect = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
                regkey = "LastImportPath"
                RegSetValue(regsect, regkey, Pdm1.LastImportPath)
                ' The chosen file is copied over any existing default, using the name in doc
                ' column 10.
                System.IO.File.Copy(newdefpath, (Pdm1.getpath(butindex, 0, "DEF") & Pdm1.doc(butindex, 0, 10)), True)
            End If
        Else
            Pdm1.launchapp(butindex, "DEF", 0, False, False)
        End If
        ' The button's controls are refreshed to show the new default, or the unchanged state
        ' after the file is opened.
        lstButtons_SelectedIndexChanged(lstButtons, New System.EventArgs())
    End Sub
End Class
