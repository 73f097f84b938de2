' Saves the configuration form's settings to CONFIG files under NetworkDrive and copies them into
' shared globals that other code reads. The part-number handler checks its fields and turns the
' revision-length choice into a code from 1 to 6. When part data files already exist, it asks
' before changing the format. It then writes PN.CFG from lstfile2, updates the prefix and revision
' globals and calls InitPNglobals. The status handler writes the status, source-code and component
' lists, reloads them through frmNull.lstFile into arrays that end with an empty string, and turns
' off ECO view options. Because every handler uses On Error Resume Next, a failing statement is
' skipped and the next one runs.
Imports System.IO

Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' PN.CFG is written before any global is changed, so the file and the globals are updated in
	''' that order.
	''' </summary>
	Private Sub cmdPNApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPNApply.Click



		On Error Resume Next
		Dim msgresponse As Microsoft.VisualBasic.MsgBoxResult

		' Only blank text is rejected; Val later reads the leading number, so "3x" gives 3 and
		' "abc" gives 0.
		If Trim(txtPrfxLen.Text) = "" Then
            MsgBox("Prefix length can't be blank.")
            txtPrfxLen.Select()
            Exit Sub
        End If

		If Trim(txtPrfxSep.Text) = "" Then
            MsgBox("Prefix separator can't be blank.")
            txtPrfxSep.Select()
            Exit Sub
        End If

		If Trim(txtRevSep.Text) = "" Then
            MsgBox("Revision separator can't be blank.")
            txtRevSep.Select()
            Exit Sub
        End If

        ' FIXED 1–3 map to 1–3 and VAR 1-2, VAR 2-3 and VAR 1-3 map to 4–6; any other combo text
        ' leaves 0, which is saved as "Rev Length=0".
        temprevlen = 0
		If cmbRevLen.Text = "FIXED 1" Then
            temprevlen = 1
        ElseIf cmbRevLen.Text = "FIXED 2" Then 
            temprevlen = 2
        ElseIf cmbRevLen.Text = "FIXED 3" Then 
            temprevlen = 3
        ElseIf cmbRevLen.Text = "VAR 1-2" Then 
            temprevlen = 4
        ElseIf cmbRevLen.Text = "VAR 2-3" Then 
            temprevlen = 5
        ElseIf cmbRevLen.Text = "VAR 1-3" Then 
            temprevlen = 6
        End If


		' The warning appears only when PN.CFG exists and fdir finds at least one parts\*.DAT
		' file.
		If File.Exists(NetworkDrive & "CONFIG\PN.CFG") Then 
            If fdir(NetworkDrive & "parts\*.DAT") <> "" Then 
                ' Form values are compared with the current globals. Each checkbox clause is true
                ' when its box is checked but the stored revision form is not "#".
                If (prfxcharlen <> Val(txtPrfxLen.Text)) Or (revsepform <> txtRevSep.Text) Or (revcharlen <> temprevlen) Or ((chkPN(0).CheckState = System.Windows.Forms.CheckState.Checked) And (nonrelrevform <> "#")) Or ((chkPN(1).CheckState = System.Windows.Forms.CheckState.Checked) And (relrevform <> "#")) Then 
                    msgresponse = MsgBox("WARNING:  Changing part number configuration is not recommended as any existing part numbers may become inaccessible.  Continue?", MsgBoxStyle.YesNo)
                    If msgresponse = MsgBoxResult.No Then 
						' On No, the compared fields are put back from the globals and the sub
						' exits before anything is written.
						txtPrfxLen.Text = Trim(Str(prfxcharlen))
						txtRevSep.Text = revsepform

                        'reset revlen
                        temprevlen = 0
                        If revcharlen = 1 Then
                            temprevlen = 1
                            cmbRevLen.Text = ("FIXED 1")
                        ElseIf revcharlen = 2 Then
                            temprevlen = 2
                            cmbRevLen.Text = ("FIXED 2")
                        ElseIf revcharlen = 3 Then 
                            temprevlen = 3
                            cmbRevLen.Text = ("FIXED 3")
                        ElseIf revcharlen = 4 Then 
                            temprevlen = 4
                            cmbRevLen.Text = ("VAR 1-2")
                        ElseIf revcharlen = 5 Then 
                            temprevlen = 5
                            cmbRevLen.Text = ("VAR 2-3")
                        ElseIf revcharlen = 6 Then 
                            temprevlen = 6
                            cmbRevLen.Text = ("VAR 1-3")
                        End If


                        ' A stored non-release form of "#" checks box 0, otherwise box 1 is
                        ' checked; here the two boxes are set as a pair.
                        If nonrelrevform = "#" Then 
                            chkPN(0).CheckState = System.Windows.Forms.CheckState.Checked
                            chkPN(1).CheckState = System.Windows.Forms.CheckState.Unchecked

                        Else
                            chkPN(0).CheckState = System.Windows.Forms.CheckState.Unchecked

                            chkPN(1).CheckState = System.Windows.Forms.CheckState.Checked
                        End If

                        Exit Sub
                    End If
                End If
            End If
        End If

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' Each item becomes one "Key=Value" line of PN.CFG, in this fixed order.
		lstfile2.Items.Clear()
        lstfile2.Items.Add("'Part number configurations")
        lstfile2.Items.Add("Prefix Seperator=" & txtPrfxSep.Text)
        lstfile2.Items.Add("Prefix Length=" & txtPrfxLen.Text)
        lstfile2.Items.Add("Rev Seperator=" & txtRevSep.Text)
        lstfile2.Items.Add("Rev Length=" & Trim(Str(temprevlen)))
        ' Box 1 checked saves Rev Release as N, otherwise as L.
        If chkPN(1).CheckState = System.Windows.Forms.CheckState.Checked Then
            lstfile2.Items.Add("Rev Release=N")
        Else
            lstfile2.Items.Add("Rev Release=L")
        End If
		If chkPN(2).CheckState = System.Windows.Forms.CheckState.Checked Then 
            lstfile2.Items.Add("Include Rev=Y")
        Else
            lstfile2.Items.Add("Include Rev=N")
        End If
		
		If chkPN(3).CheckState = System.Windows.Forms.CheckState.Checked Then 
            lstfile2.Items.Add("Allow Downrev=Y")
        Else
            lstfile2.Items.Add("Allow Downrev=N")
        End If
		
		If chkPN(4).CheckState = System.Windows.Forms.CheckState.Checked Then 
            lstfile2.Items.Add("Allow Manrev=Y")
        Else
            lstfile2.Items.Add("Allow Manrev=N")
        End If
		
		If chkPN(5).CheckState = System.Windows.Forms.CheckState.Checked Then 
            lstfile2.Items.Add("Allow All PMgr=Y")
        Else
            lstfile2.Items.Add("Allow All PMgr=N")
        End If
		
		lstfile2.Items.Add("OptPrefixA=" & txtOptA.Text)
        lstfile2.Items.Add("OptPrefixB=" & txtOptB.Text)
        lstfile2.Items.Add("OptPrefixC=" & txtOptC.Text)

		' These three options set their globals at once, next to their file lines.
		If chkIcons.CheckState = System.Windows.Forms.CheckState.Checked Then 
            lstfile2.Items.Add("ShowIcons=Y")
            ShowPartsIcons = True
        Else
            lstfile2.Items.Add("ShowIcons=N")
            ShowPartsIcons = False
        End If
		
		If chkRevZero.CheckState = System.Windows.Forms.CheckState.Checked Then 
            lstfile2.Items.Add("RevZero=Y")
            AllowRevZero = True
        Else
            lstfile2.Items.Add("RevZero=N")
            AllowRevZero = False
        End If
		
		If chkPartsExpAll.CheckState = System.Windows.Forms.CheckState.Checked Then 
            lstfile2.Items.Add("AllowAlltoExport=Y")
            AllowAllPNExports = True
        Else
            lstfile2.Items.Add("AllowAlltoExport=N")
            AllowAllPNExports = False
        End If

		WriteFileList(NetworkDrive & "CONFIG\PN.CFG", lstfile2, False)

        'copy the local valuse to the globals
        OptPrefixA = txtOptA.Text
        OptPrefixB = txtOptB.Text
        OptPrefixC = txtOptC.Text
        ' prfxlen counts the prefix characters plus one separator character. For example, length 3
        ' with separator "-" gives prfxlen 4 and minpnlen 6. The file still stores "N" as typed,
        ' while the global becomes "".
        prfxcharlen = Val(txtPrfxLen.Text)
        prfxlen = prfxcharlen + 1
        revsepform = txtRevSep.Text
        prfxsepform = txtPrfxSep.Text
		' A separator of "N" means no separator, so length 3 gives prfxlen 3 and minpnlen 5.
		If prfxsepform = "N" Then 
            prfxsepform = ""
			prfxlen = prfxcharlen
        End If
        revcharlen = temprevlen


        minpnlen = prfxlen + 2

		' Box 0 checked passes 1 to InitPNglobals, otherwise 0, together with the new revcharlen.
		Dim tempnonrel As Short
		If chkPN(0).CheckState = System.Windows.Forms.CheckState.Checked Then 
            tempnonrel = 1
        Else
            tempnonrel = 0
        End If
		
		InitPNglobals(revcharlen, tempnonrel)

		If chkPN(3).CheckState = System.Windows.Forms.CheckState.Checked Then 
            AllowDownrev = True
        Else
            AllowDownrev = False
        End If
		
		If chkPN(4).CheckState = System.Windows.Forms.CheckState.Checked Then 
            AllowManrev = True
        Else
            AllowManrev = False
        End If
		
		If chkPN(5).CheckState = System.Windows.Forms.CheckState.Checked Then 
            AllowAllPMgr = True
        Else
            AllowAllPMgr = False
        End If
		
		' Include Rev overrides the value from box 4. When box 2 is unchecked, AllowManrev is
		' forced False and revsepform becomes "-", even though the file already holds box 4 and
		' txtRevSep as entered.
		If chkPN(2).CheckState = System.Windows.Forms.CheckState.Checked Then 
            IncludeRev = True
            AllowManrev = True
        Else
            IncludeRev = False
            AllowManrev = False
            revsepform = "-"
        End If
		
		cmdPNApply.Enabled = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
	
	''' <summary>
	''' The checkbox acts as a button. Checking it unchecks it at once and exits, and that unchecked
	''' change raises the event again, so the body runs on the second event.
	''' </summary>
	Private Sub cmdRegInfo_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegInfo.CheckStateChanged
		On Error Resume Next
		
		If cmdRegInfo.CheckState = Windows.Forms.CheckState.Checked Then 
			cmdRegInfo.CheckState = Windows.Forms.CheckState.Unchecked
			Exit Sub
		End If


		' REG.CFG is loaded only so LoadStrParam can read the Phone and Email values from
		' frmNull.lstFile.
		LoadfiletoList(NetworkDrive & "CONFIG\REG.CFG", frmNull.lstFile)
		txtReg.Text = "Version=" & VersionText & CRLF
        txtReg.Text = txtReg.Text & "Serial=SERIAL_PLACEHOLDER" & CRLF
        txtReg.Text = txtReg.Text & "Org=" & CmpnyNm & CRLF
        txtReg.Text = txtReg.Text & "Name=" & CompAdmin & CRLF
        txtReg.Text = txtReg.Text & "Phone=" & LoadStrParam("Phone=", frmNull.lstFile) & CRLF
        txtReg.Text = txtReg.Text & "Email=" & LoadStrParam("Email=", frmNull.lstFile) & CRLF
        txtReg.Text = txtReg.Text & "Comp=" & computername & CRLF
		txtReg.Text = txtReg.Text & "MACid=" & macident & CRLF
		txtReg.Text = txtReg.Text & "Editors=" & Trim(Str(max_editors)) & CRLF
		' The last line has no trailing CRLF, and a space follows "FeatureSet=".
		txtReg.Text = txtReg.Text & "FeatureSet= " & Trim(Str(FeatureSet))

        ' The clipboard is cleared first, so only the registration text remains on it.
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(txtReg.Text)

        MsgBox("Registration info has been copied to clipboard.")
	End Sub

    Private Sub cmdStatApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStatApply.Click

        On Error Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' A default status is required before any file is written.
        If txtDefStat.Text = "" Then
            MsgBox("Must set a default P/N Status.")
            txtDefStat.Select()
            Exit Sub
        End If

        Dim tempint As Integer

        Dim filename As String


        lstFile.Items.Clear()


        'create the stat file
        For tempint = 0 To lstStat.Items.Count - 1
            ' lstStat and lstColor are read as parallel lists by index, and each line is status,
            ' TB, then color. lstColor must have at least as many items as lstStat.
            lstFile.Items.Add(lstStat.Items(tempint).ToString & TB & lstColor.Items(tempint).ToString)
        Next tempint


        filename = NetworkDrive & "CONFIG\STAT2.CFG"
        WriteFileList(filename, lstFile, False)


        'Saves the lists when changed
        filename = NetworkDrive & "CONFIG\SRCCD.CFG"
        WriteFileList(filename, lstSrcCode, False)

        filename = NetworkDrive & "CONFIG\COMPL.CFG"
        WriteFileList(filename, lstComp, False)


        UpdateStatusList()

        'reload the sorted stat file and export values to global arrays
        filename = NetworkDrive & "CONFIG\STAT2.CFG"
        LoadfiletoList(filename, frmNull.lstFile)

        For tempint = 0 To frmNull.lstFile.Items.Count - 1
            ' Field 1 is the status and field 2 is its color, matching the line layout built
            ' above.
            statlist(tempint) = GetLineArg(frmNull.lstFile.Items(tempint).ToString, 1)
            statcolor(tempint) = GetLineArg(frmNull.lstFile.Items(tempint).ToString, 2)
        Next tempint

        ' After the loop, tempint equals the item count, so this sets the empty end marker just
        ' past the last entry. For example, four statuses fill 0–3 and statlist(4) becomes "". The
        ' array needs room for count plus one.
        statlist(tempint) = ""

        'make sure active, inactive etc lists are reset based on
        'permission status

        Dim optindex As Integer

        filename = NetworkDrive & "CONFIG\ECOS1.CFG"
        LoadfiletoList(filename, frmNull.lstFile)

        ' An unchecked box only changes the first "=Y" line to "=N" and clears its global. A
        ' checked box never turns an option on, and the global changes only when the line is
        ' found.
        If chkAct.Checked = False Then
            For optindex = 0 To frmNull.lstFile.Items.Count - 1
                If frmNull.lstFile.Items(optindex).ToString = "ActiveECOoption=Y" Then
                    frmNull.lstFile.Items(optindex) = "ActiveECOoption=N"
                    ShowActiveECO = False
                    Exit For
                End If
            Next optindex

        End If

        If chkInact.Checked = False Then
            For optindex = 0 To frmNull.lstFile.Items.Count - 1
                If frmNull.lstFile.Items(optindex).ToString = "InactiveECOoption=Y" Then
                    frmNull.lstFile.Items(optindex) = "InactiveECOoption=N"
                    ShowInactiveECO = False
                    Exit For
                End If
            Next optindex

        End If

        If chkObs.Checked = False Then
            For optindex = 0 To frmNull.lstFile.Items.Count - 1
                If frmNull.lstFile.Items(optindex).ToString = "ObsoleteECOoption=Y" Then
                    frmNull.lstFile.Items(optindex) = "ObsoleteECOoption=N"
                    ShowObsoleteECO = False
                    Exit For
                End If
            Next optindex

        End If

        ' ECOS1.CFG is rewritten even when no line was changed.
        filename = NetworkDrive & "CONFIG\ECOS1.CFG"
        WriteFileList(filename, frmNull.lstFile, False)

        'reload src code and components to globals
        filename = NetworkDrive & "CONFIG\SRCCD.CFG"
        LoadfiletoList(filename, frmNull.lstFile)

        For tempint = 0 To frmNull.lstFile.Items.Count - 1
            SrcCodeList(tempint) = frmNull.lstFile.Items(tempint).ToString
        Next tempint

        ' The same empty end marker follows the last source code.
        SrcCodeList(tempint) = ""

        filename = NetworkDrive & "CONFIG\COMPL.CFG"
        LoadfiletoList(filename, frmNull.lstFile)

        For tempint = 0 To frmNull.lstFile.Items.Count - 1
            CompCodeList(tempint) = frmNull.lstFile.Items(tempint).ToString
        Next tempint

        ' The same empty end marker follows the last component code.
        CompCodeList(tempint) = ""

        ' The status, source-code and component edit fields are cleared and Apply is disabled once
        ' the lists are saved.
        cmdStatApply.Enabled = False
        txtStat.Text = ""
        txtStat.BackColor = System.Drawing.Color.White
        lstStat.SelectedIndex = -1
        txtSrcCode.Text = ""
        txtComp.Text = ""

        ResetAttribsTab()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdate.Click

        On Error Resume Next


        'make sure category doesn't already exist
        If File.Exists(NetworkDrive & "CONFIG\Categories\" & txtCat.Text & ".TXT") Then
            MsgBox("Category '" & txtCat.Text & "' already exists.  Use a different category name.")
            txtCat.Text = lstCategory.Items(lstCategory.SelectedIndex).ToString
            Exit Sub
        End If

        ' The selected item becomes "old~new", since Chr(126) is "~". This stages the rename and
        ' enables the category Apply and Cancel buttons, while no file is renamed here.
        Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemString(lstCategory, lstCategory.SelectedIndex, lstCategory.Items(lstCategory.SelectedIndex).ToString & Chr(126) & txtCat.Text)

        cmdUpdate.Enabled = False
        cmdCatApply.Enabled = True
        cmdCatCancel.Enabled = True
        cmdCatApply.Focus()

    End Sub


	Private Sub cmdUpdtList_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdtList.CheckStateChanged
		Dim filename As String


		On Error Resume Next


		' This uses the same self-unchecking checkbox pattern as cmdRegInfo.
		If cmdUpdtList.CheckState = Windows.Forms.CheckState.Checked Then 
			cmdUpdtList.CheckState = Windows.Forms.CheckState.Unchecked
			Exit Sub
		End If
		
		' The first five characters of the selected version item name the history file, so "ABCDE
		' notes" opens CONFIG\NVCURRENT\ABCDE.HST. The same five characters go into the viewer
		' title.
		filename = NetworkDrive & "CONFIG\NVCURRENT\" & Microsoft.VisualBasic.Left(lstCurVer.Items(lstCurVer.SelectedIndex).ToString, 5) & ".HST"
                FiletoTextViewer(filename, ProductName & " - " & CmpnyNm & " - Revision History " & Microsoft.VisualBasic.Left(lstCurVer.Items(lstCurVer.SelectedIndex).ToString, 5))

	End Sub
	
End Class
