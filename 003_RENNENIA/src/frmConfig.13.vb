Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Selecting a current version first turns off the old-version button and turns on the move
	''' button, even when nothing valid is selected. The update-list button is enabled only when a
	''' history file exists whose name is the first five characters of the item. For example, the
	''' item "AB123 rev" checks NetworkDrive &amp; "CONFIG\NVCURRENT\AB123.HST".
	''' </summary>
	Private Sub lstCurVer_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCurVer.SelectedIndexChanged
		
			cmdOldVersion.Enabled = False
			cmdMove.Enabled = True
			If lstCurVer.SelectedIndex = -1 Then Exit Sub
			If lstCurVer.Items(lstCurVer.SelectedIndex).ToString = "" Then Exit Sub
			cmdDelCur.Enabled = True
			If System.IO.File.Exists(NetworkDrive & "CONFIG\NVCURRENT\" & Microsoft.VisualBasic.Left(lstCurVer.Items(lstCurVer.SelectedIndex).ToString, 5) & ".HST") Then
				cmdUpdtList.Enabled = True
			Else
				cmdUpdtList.Enabled = False
			End If
		
	End Sub
	
	''' <summary>
	''' Any change of selection enables the view button, including a change that leaves no row
	''' selected.
	''' </summary>
	Private Sub lstLog_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstLog.SelectedIndexChanged
		cmdViewArchive.Enabled = True
	End Sub
	
	'------------------------------End Security Tab code
	Private Sub lstLog_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstLog.DoubleClick
		On Error Resume Next
        ' A double-click reuses the view button's handler, passing the button as the sender.
        ' Errors raised there are ignored here.
        cmdViewArchive_CheckStateChanged(cmdViewArchive, New System.EventArgs())
	End Sub
	
	Private Sub lstOldVer_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstOldVer.SelectedIndexChanged
		' Unlike the current-version list, this handler changes no buttons when the selection is
		' cleared or the item is blank. Once a row is picked, it swaps the enabled states of the
		' version and move buttons.
		If lstOldVer.SelectedIndex = -1 Then Exit Sub
		If lstOldVer.Items(lstOldVer.SelectedIndex).ToString = "" Then Exit Sub
		cmdOldVersion.Enabled = True
		cmdMove.Enabled = False
		cmdDelOld.Enabled = True
	End Sub


    Private Sub lstSrcCode_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSrcCode.SelectedIndexChanged
        On Error Resume Next
        If lstSrcCode.SelectedIndex = -1 Then Exit Sub
        Command9.Enabled = False
        Command14.Enabled = False
        ' The first three rows (indices 0 to 2) can never be deleted. Command9 needs index 4 or
        ' more, and Command14 needs any deletable row except the last. With six items, index 3
        ' enables delete and Command14 only; index 5 enables delete and Command9 only.
        If lstSrcCode.SelectedIndex > 2 Then
            cmdDelSrccd.Enabled = True
            If lstSrcCode.SelectedIndex > 3 Then Command9.Enabled = True
            If lstSrcCode.SelectedIndex < lstSrcCode.Items.Count - 1 And lstSrcCode.SelectedIndex > 2 Then Command14.Enabled = True
        Else
            cmdDelSrccd.Enabled = False
        End If

        ' The add buttons get their "+" tags before stopflashbuttons is called, and are enabled
        ' only after it.
        cmdAddStat.Tag = "+"
        cmdAddSrccd.Tag = "+"
        cmdAddComp.Tag = "+"
        stopflashbuttons()
        cmdAddStat.Enabled = True
        cmdAddSrccd.Enabled = True
        cmdAddComp.Enabled = True

        ' Hides, disables and empties the source-code entry box, so a half-typed entry is dropped
        ' when the selection moves.
        _Label_9.Visible = False
        txtSrcCode.Visible = False
        txtSrcCode.Enabled = False

        txtSrcCode.Text = ""

    End Sub


    Private Sub lstStat_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lstStat.DrawItem
        On Error Resume Next
        ' Draw requests can arrive with index -1, for example when the list is empty. There is no
        ' item to read then.
        If e.Index < 0 Then Exit Sub

        ' Draw the text.
        Dim sb, sb2 As SolidBrush
        Dim Color1 As System.Drawing.Color
        Dim p As Pen
        Dim rec As New Rectangle

        rec = e.Bounds

        ' The fill and border colour both come from GetStatColor of the item text, so each status
        ' row shows in its own colour.
        sb = New SolidBrush(GetStatColor(sender.items(e.Index)))

        p = New Pen(GetStatColor(sender.items(e.Index)), 1)
        e.Graphics.FillRectangle(sb, rec)
        ' A selected row gets a black outline in place of the row-coloured one, so selection stays
        ' visible without changing the fill.
        If e.State And DrawItemState.Selected Then
            e.Graphics.DrawRectangle(Pens.Black, rec)
        Else
            e.Graphics.DrawRectangle(p, rec)
        End If

        Color1 = Color.Navy
        sb2 = New SolidBrush(Color1)
        ' The text is always navy, drawn from the top-left corner of the row bounds. sender is
        ' late-bound, so Items is resolved at run time.
        e.Graphics.DrawString(sender.Items(e.Index), e.Font, sb2, e.Bounds.X, e.Bounds.Y)
        ' The brushes and pen are made for each row and released here. On Error Resume Next lets
        ' these lines run even if a drawing call fails.
        sb.Dispose()
        sb2.Dispose()
        p.Dispose()
    End Sub

    Private Sub lstStat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstStat.SelectedIndexChanged
        On Error Resume Next
        If lstStat.SelectedIndex = -1 Then Exit Sub
        Command13.Enabled = False
        Command10.Enabled = False
        ' The status list uses the same row rules as the source-code list. Rows 0 to 2 are
        ' protected, Command13 needs index 4 or more, and Command10 needs a row other than the
        ' last.
        If lstStat.SelectedIndex > 2 Then
            cmdDelStat.Enabled = True
            If lstStat.SelectedIndex > 3 Then Command13.Enabled = True
            If lstStat.SelectedIndex < lstStat.Items.Count - 1 And lstStat.SelectedIndex > 2 Then Command10.Enabled = True
        Else
            cmdDelStat.Enabled = False
        End If
        cmdAddStat.Tag = "+"
        stopflashbuttons()
        cmdAddStat.Enabled = True
        cmdAddSrccd.Enabled = True
        cmdAddComp.Enabled = True
        lblPNstat.Text = "Status"
        cmdStatColor.Visible = True
        txtStat.Text = lstStat.Items(lstStat.SelectedIndex).ToString
        ' lstColor runs in step with lstStat, and its row at the same index holds the colour as an
        ' OLE number in text. A blank entry gives white. "255" passes Val and
        ' ColorTranslator.FromOle to become red.
        If Trim(lstColor.Items(lstStat.SelectedIndex).ToString) = "" Then
            txtStat.BackColor = Color.White
        Else

            txtStat.BackColor = ColorTranslator.FromOle(Val(lstColor.Items(lstStat.SelectedIndex).ToString))
        End If
    End Sub

    Private Sub lstUser_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstUser.SelectedIndexChanged
        On Error Resume Next
        'Username
        'Password
        '       1= Add
        '       2= Copy
        '       4= Sourcecode
        '       8= Change date
        '      16= Administrative rights
        '      32= Add changes or new Sourcecode and update sourcecode
        '      64= Delete Sourcecode
        '     128= Add current version/delete old version
        '     256= Update on !UPDATE NVERSION.HST!
        '     512= Add Status
        '    1024= Delete status
        '    2048= Make/edit users
        '    4096= Reset Passwords
        '    8192= Review Archives and Views
        '   16384= Assign date
        '   32768= Run Comp Manger
        '   65536= Assign item to ECR

        cmdUserAdd.Enabled = True
        cmdUserCopy.Enabled = True
        cmdUserDel.Enabled = True

        ' Every field is blanked before the lookup. If the user is not found, the form is left
        ' empty, but the checkboxes keep their old ticks.
        tcount = editorcount
        txtUsername.Text = ""
        txtPassword.Text = ""
        txtPassword2.Text = ""
        txtFullName.Text = ""
        txtLoc.Text = ""
        txtUserEmail.Text = ""
        lblUsername.Visible = True
        txtUsername.Visible = False
        txtPassword2.Visible = False
        lblPassword2.Visible = False
        Dim i As Short
        ' userindex is a form-level field, not a local, and the apply and delete code also reads
        ' it. Each record starts with the user name followed by TB, so "JOE" matches "JOE"+TB but
        ' not "JOES"+TB.
        For userindex = 0 To frmNull.lstPass.Items.Count - 1
            If (lstUser.Items(lstUser.SelectedIndex).ToString & TB = Microsoft.VisualBasic.Left(frmNull.lstPass.Items(userindex).ToString, 1 + Len(lstUser.Items(lstUser.SelectedIndex)))) Then
                Exit For
            End If
        Next userindex
        ' The loop finishes with userindex equal to the count only when no record matched.
        If userindex = frmNull.lstPass.Items.Count Then Exit Sub
        For i = 0 To 16
            Check1(i).CheckState = 0
        Next i

        chkECRs.CheckState = 0
        Dim tstr As String
        ' Record fields by position: 1 name, 2 password, 3 access-level number, 4 full name, 5
        ' location, 6 e-mail.
        tstr = frmNull.lstPass.Items(userindex).ToString
        lblUsername.Text = GetLineArg(tstr, (1))
        txtPassword.Text = GetLineArg(tstr, (2))
        axlev = Val(GetLineArg(tstr, (3)))
        txtFullName.Text = GetLineArg(tstr, (4))
        txtLoc.Text = GetLineArg(tstr, (5))
        txtUserEmail.Text = GetLineArg(tstr, (6))

        'Add


        'Copy
        If axlev And &H10000 Then Check1(0).CheckState = System.Windows.Forms.CheckState.Checked

        'Sourcecode
        If axlev And &H8 Then Check1(1).CheckState = System.Windows.Forms.CheckState.Checked

        'Change Date
        If axlev And &H4 Then Check1(2).CheckState = System.Windows.Forms.CheckState.Checked

        'Administrative
        If axlev And &H2 Then Check1(3).CheckState = System.Windows.Forms.CheckState.Checked

        'update bin file
        If axlev And &H2000 Then Check1(4).CheckState = System.Windows.Forms.CheckState.Checked
        'update proj

        'Delete Srccd
        If axlev And &H40 Then Check1(5).CheckState = System.Windows.Forms.CheckState.Checked

        'Delete Prevers
        If axlev And &H100 Then Check1(6).CheckState = System.Windows.Forms.CheckState.Checked
        'Null
        If axlev And &H200 Then Check1(7).CheckState = System.Windows.Forms.CheckState.Checked

        'Add Stat
        If axlev And &H400 Then Check1(8).CheckState = System.Windows.Forms.CheckState.Checked

        'Delete Stat
        If axlev And &H800 Then Check1(9).CheckState = System.Windows.Forms.CheckState.Checked

        'Make/delete users
        If axlev And &H80 Then Check1(10).CheckState = System.Windows.Forms.CheckState.Checked

        'Reset password
        If axlev And &H4000 Then Check1(11).CheckState = System.Windows.Forms.CheckState.Checked

        'Review archives and views
        If axlev And &H1 Then Check1(12).CheckState = System.Windows.Forms.CheckState.Checked

        'Assign date to projected
        If axlev And &H20 Then Check1(13).CheckState = System.Windows.Forms.CheckState.Checked

        'Run Comp Manager
        If axlev And &H10 Then Check1(14).CheckState = System.Windows.Forms.CheckState.Checked

        'Update PROJECTED.XXX
        If axlev And &H1000 Then Check1(15).CheckState = System.Windows.Forms.CheckState.Checked

        'view log file
        If axlev And &H8000 Then Check1(16).CheckState = System.Windows.Forms.CheckState.Checked

        ' Bit &H20000 drives the separate ECR checkbox.
        If axlev And &H20000 Then chkECRs.CheckState = System.Windows.Forms.CheckState.Checked

        ' Apply starts disabled because the fields now match the stored record.
        cmdUserApply.Enabled = False
    End Sub
    Public Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
        On Error Resume Next
        frmAbout.Show()
    End Sub

    Public Sub mnuConnect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuConnect.Click
        ImpExp.ControlLink()
    End Sub

    Private Sub cmdUserAdd_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUserAdd.CheckStateChanged
        On Error Resume Next
        ' The button behaves as a toggle. A click sets it to checked, this branch resets it, and
        ' the reset fires the event again with state 0. That second pass runs the body, so it runs
        ' once per click.
        If cmdUserAdd.CheckState = 1 Then
            cmdUserAdd.CheckState = 0
            Exit Sub
        End If
        ' A new user starts with no rights ticked. The name label is swapped for an editable box,
        ' and focus moves there for the new name.
        Dim i As Short
        For i = 0 To 16
            Check1(i).CheckState = 0
        Next i
        chkECRs.CheckState = 0
        cmdUserAdd.Enabled = False
        cmdUserDel.Enabled = False
        cmdUserCopy.Enabled = False
        txtUsername.Visible = True
        lblUsername.Visible = False
        txtPassword.Text = ""
        txtPassword2.Text = ""
        txtPassword2.Visible = False
        lblPassword2.Visible = False
        txtFullName.Text = ""
        txtLoc.Text = ""
        txtUserEmail.Text = ""
        txtUsername.Text = ""
        cmdUserApply.Enabled = False
        txtUsername.Focus()
    End Sub

    Private Sub cmdusercopy_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUserCopy.CheckStateChanged
        On Error Resume Next
        If cmdUserCopy.CheckState = 1 Then
            cmdUserCopy.CheckState = 0
            Exit Sub
        End If

        ' The same toggle reset applies here. The copy refuses when Check1(14) is ticked and the
        ' current user lacks ADMINISTER.
        If Check1(14).CheckState = 1 And IsUserAllowed(ADMINISTER) = False Then
            MsgBox("Can't copy user with Administrative rights.")
            Exit Sub
        End If
        ' The checkboxes are left as they are, so the new user takes the rights shown for the
        ' selected one. Only the name, passwords and details are cleared.
        cmdUserDel.Enabled = False
        cmdUserCopy.Enabled = False
        txtUsername.Visible = True
        lblUsername.Visible = False

        txtPassword.Text = ""
        txtPassword2.Text = ""
        txtPassword2.Visible = False
        lblPassword2.Visible = False

        txtFullName.Text = ""
        txtLoc.Text = ""
        txtUserEmail.Text = ""
        txtUsername.Text = ""
        cmdUserApply.Enabled = False
        txtUsername.Focus()
    End Sub

    Private Sub cmdUserDel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUserDel.CheckStateChanged
        On Error Resume Next
        Dim i, j As Integer
        Dim tstr, delUser As String
        Dim answer As MsgBoxResult
        Dim conflag As Integer
        If cmdUserDel.CheckState = 1 Then
            cmdUserDel.CheckState = 0
            Exit Sub
        End If
        ' When Check1(14) is ticked, only users with ADMINISTER may delete, and never their own
        ' entry.
        If Check1(14).CheckState = 1 Then
            If IsUserAllowed(ADMINISTER) = False Then
                MsgBox("Can't delete administrative user.")
                Exit Sub
            End If
            If lblUsername.Text = UserName Then
                MsgBox("Can't delete current administrative user.  Have another administrator remove you.")
                Exit Sub
            End If
        End If
        delUser = lblUsername.Text
        For i = 0 To frmNull.lstPass.Items.Count - 1
            ' Finds the record by the same name-plus-TB prefix as the selection code. It then
            ' removes the record and rewrites this database's password file at once.
            If (lblUsername.Text & TB = Microsoft.VisualBasic.Left(frmNull.lstPass.Items(i).ToString, 1 + Len(lblUsername.Text))) Then
                frmNull.lstPass.Items.RemoveAt(i)
                WritePassFileList(NetworkDrive & "CONFIG\PCHECK2.PSW", frmNull.lstPass, False)
                If System.IO.File.Exists(NetworkDrive & "CONFIG\dblist.dat") Then
                    LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", frmNull.lstDBs)
                    ' Each entry in dblist.dat names a database whose path is in field 2; "SAMPLE"
                    ' maps to the local sample folder. The current database is skipped. So is any
                    ' whose password file has the same modified time as this one's.
                    For j = 0 To frmNull.lstDBs.Items.Count - 1
                        tstr = frmNull.lstDBs.Items(j).ToString
                        tstr = Trim(UCase(GetLineArg(tstr, (2))))
                        If tstr = "SAMPLE" Then tstr = LocalDataPath & "SAMPLEDB\"
                        If tstr <> Trim(UCase(NetworkDrive)) Then
                            If GetFileDateModified(tstr & "CONFIG\PCHECK2.PSW") <> GetFileDateModified(NetworkDrive & "CONFIG\PCHECK2.PSW") Then
                                ' frmNull.lstPass is reused as a scratch list for the other
                                ' database, so the current file is reloaded into it after the
                                ' loop. The user is asked before each removal, and each answer
                                ' applies to one database only.
                                LoadPassfile((tstr & "CONFIG\PCHECK2.PSW"), frmNull.lstPass)
                                conflag = StringInList(frmNull.lstPass, delUser & TB, True, 0)
                                If conflag > -1 Then
                                    answer = MsgBox("The username exists in another database, named '" & GetLineArg(frmNull.lstDBs.Items(j).ToString(), 1) & "'.  Delete username from User-access file in this database as well?", MsgBoxStyle.YesNo)
                                    If answer = MsgBoxResult.Yes Then
                                        frmNull.lstPass.Items.RemoveAt(conflag)
                                        WritePassFileList(tstr & "CONFIG\PCHECK2.PSW", frmNull.lstPass, False)
                                    End If
                                End If

                            End If
                        End If
                    Next j
                End If
                LoadPassfile(NetworkDrive & "CONFIG\PCHECK2.PSW", frmNull.lstPass)
                userindex = -1 'makes cmdUserApplySub assume user changes are to be made
                updateuserlist()
                cmdUserCopy.Enabled = False
                cmdUserDel.Enabled = False
                ' After a removal the indexes have shifted and lstPass has been reloaded, so the
                ' search stops at the first match.
                Exit For
            End If
        Next i
    End Sub

End Class
