' Part of a configuration form. It loads per-button document settings from a shared config file
' into the doc array. Keyboard handlers limit separator fields to a few characters and enable
' Apply buttons once something is edited. It builds the user list from a password file and counts
' editors. A one-shot timer initializes the form's controls and defaults. State is shared through
' module-level values such as NetworkDrive, doc, statlist, SrcCodeList, cfgprfxlen, editorcount
' and userindex.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Reads DOCS.CFG into lstFile, then fills 21 button slots (x = 0 to 20). Each slot's keys
	''' carry the 1-based slot number as a prefix. Primary settings go to doc(x,0,n) and secondary
	''' settings to doc(x,1,n). On Error Resume Next lets the loop keep going through any failing
	''' call.
	''' </summary>
	Sub loaddocfile()
		On Error Resume Next
        Dim s As String
        Dim x As Short

        LoadfiletoList(NetworkDrive & "CONFIG\DOCS.CFG", lstFile)
        For x = 0 To 20
            ' Str puts a leading space before non-negative numbers, so Trim is needed; for x = 4
            ' this gives "5", and the keys read are "5button type=", "5default label=" and so on.
            s = Trim(Str(x + 1))
            doc(x, 0, 0) = LoadStrParam(s & "button type=", lstFile)
            doc(x, 0, 1) = LoadStrParam(s & "default label=", lstFile)
            doc(x, 0, 13) = LoadStrParam(s & "always edit=", lstFile)
            doc(x, 0, 16) = LoadStrParam(s & "always view=", lstFile)
            doc(x, 0, 17) = LoadStrParam(s & "view by readonly=", lstFile)
            doc(x, 0, 18) = LoadStrParam(s & "doc pkg exclude=", lstFile)
            doc(x, 0, 2) = LoadStrParam(s & "primary label=", lstFile)
            doc(x, 0, 3) = LoadStrParam(s & "primary path=", lstFile)
            doc(x, 0, 4) = LoadStrParam(s & "primary filetype=", lstFile)
            doc(x, 0, 5) = LoadStrParam(s & "primary extension1=", lstFile)
            doc(x, 0, 6) = LoadStrParam(s & "primary extension2=", lstFile)
            doc(x, 0, 7) = LoadStrParam(s & "primary extension3=", lstFile)
            doc(x, 0, 8) = LoadStrParam(s & "primary executable=", lstFile)
            doc(x, 0, 9) = LoadStrParam(s & "primary nonedit viewer=", lstFile)
            ' Index 10 is not read from the file but derived as "DEF" plus the first extension,
            ' e.g. extension1 "ABC" gives "DEFABC"; an empty extension gives just "DEF".
            doc(x, 0, 10) = "DEF" & doc(x, 0, 5)
            doc(x, 0, 11) = LoadStrParam(s & "primary copy executable=", lstFile)
            doc(x, 0, 14) = LoadStrParam(s & "pri non-editor exclude=", lstFile)
            doc(x, 0, 15) = LoadStrParam(s & "pri view only app=", lstFile)
            doc(x, 0, 19) = LoadStrParam(s & "pri doc by ref=", lstFile)

            doc(x, 1, 2) = LoadStrParam(s & "secondary label=", lstFile)
            doc(x, 1, 3) = LoadStrParam(s & "secondary path=", lstFile)
            doc(x, 1, 4) = LoadStrParam(s & "secondary filetype=", lstFile)
            doc(x, 1, 5) = LoadStrParam(s & "secondary extension1=", lstFile)
            doc(x, 1, 6) = LoadStrParam(s & "secondary extension2=", lstFile)
            doc(x, 1, 7) = LoadStrParam(s & "secondary extension3=", lstFile)
            doc(x, 1, 8) = LoadStrParam(s & "secondary executable=", lstFile)
            doc(x, 1, 9) = LoadStrParam(s & "secondary nonedit viewer=", lstFile)
            doc(x, 1, 10) = "DEF" & doc(x, 1, 5)
            doc(x, 1, 11) = LoadStrParam(s & "secondary copy executable=", lstFile)
            doc(x, 1, 14) = LoadStrParam(s & "sec non-editor exclude=", lstFile)
            doc(x, 1, 15) = LoadStrParam(s & "sec view only app=", lstFile)
            doc(x, 1, 19) = LoadStrParam(s & "sec doc by ref=", lstFile)

            ' The secondary entry inherits the button type and default label only when a secondary
            ' executable is configured; otherwise its type and label are left empty.
            If doc(x, 1, 8) = "" Then
                doc(x, 1, 0) = ""
                doc(x, 1, 1) = ""
            Else
                doc(x, 1, 0) = doc(x, 0, 0)
                doc(x, 1, 1) = doc(x, 0, 1)
            End If
        Next x

	End Sub
	
	
    ''' <summary>
    ''' Val returns 0 for non-numeric text, so an empty box sets cfgprfxlen to 0 and clears all
    ''' three option prefixes. Otherwise each prefix is cut to the new length, e.g. length 3 turns
    ''' "ABCDE" into "ABC".
    ''' </summary>
    Private Sub txtPrfxLen_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPrfxLen.KeyUp
        On Error Resume Next
        cfgprfxlen = CInt(Val(txtPrfxLen.Text))
        If Len(txtOptA.Text) > cfgprfxlen Then
            txtOptA.Text = VB.Left(txtOptA.Text, cfgprfxlen)
        End If
        If Len(txtOptB.Text) > cfgprfxlen Then
            txtOptB.Text = VB.Left(txtOptB.Text, cfgprfxlen)
        End If
        If Len(txtOptC.Text) > cfgprfxlen Then
            txtOptC.Text = VB.Left(txtOptC.Text, cfgprfxlen)
        End If

        cmdPNApply.Enabled = True
    End Sub
	
	
    ''' <summary>
    ''' Marks Delete as handled so the single separator character is not removed with that key.
    ''' </summary>
    Private Sub txtPrfxSep_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPrfxSep.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

        If KeyCode = System.Windows.Forms.Keys.Delete Then
            KeyCode = 0
            eventArgs.Handled = True
        End If
    End Sub
	
	
    ''' <summary>
    ''' Accepts only '-', '.' and 'N' (lowercase 'n' is turned into 'N'). Each accepted key first
    ''' empties the box, so it holds one character after the keystroke, and moves and rewrites the
    ''' Label48 preview to match.
    ''' </summary>
    Private Sub txtPrfxSep_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrfxSep.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        ' Keys.Back equals the backspace character code 8; instead of deleting, the first
        ' character is selected and the key is suppressed.
        If KeyAscii = System.Windows.Forms.Keys.Back Then
			txtPrfxSep.SelectionStart = 0
			txtPrfxSep.SelectionLength = 1
			KeyAscii = 0
		Else
			If KeyAscii = 110 Then KeyAscii = 78
			If KeyAscii = 45 Then
				txtPrfxSep.Text = ""
				Label48.Left = 109
				Label48.Text = "  - X X X"
			Else
				If KeyAscii = 46 Then
					txtPrfxSep.Text = ""
					Label48.Left = 109
					Label48.Text = "  . X X X"
				Else
					' 'N' shows the preview with no separator, "X X X X", shifted two pixels right
					' of the other two cases.
					If KeyAscii = 78 Then
						txtPrfxSep.Text = ""
						Label48.Left = 111
						Label48.Text = "X X X X"
					Else
						' Any other character is rejected by zeroing it.
						KeyAscii = 0
					End If
				End If
			End If
		End If
		' Writes back the possibly upper-cased character; a zero code means the key is swallowed.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub
	
	
    Private Sub txtPrfxSep_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPrfxSep.KeyUp
        On Error Resume Next
        cmdPNApply.Enabled = True
    End Sub
	
	
    Private Sub txtRevSep_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtRevSep.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

        If KeyCode = System.Windows.Forms.Keys.Delete Then
            KeyCode = 0
            eventArgs.Handled = True
        End If
    End Sub
	
	
    ''' <summary>
    ''' Same scheme as the prefix separator, for the revision separator: '-' or '.' replace the
    ''' current character and update the Label44 preview, and backspace only selects the first
    ''' character.
    ''' </summary>
    Private Sub txtRevSep_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRevSep.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Back Then
			txtRevSep.SelectionStart = 0
			txtRevSep.SelectionLength = 1
			KeyAscii = 0
		Else
			If KeyAscii = 114 Then KeyAscii = 82
			If KeyAscii = 45 Then
				txtRevSep.Text = ""
				Label44.Text = "X X  -"
			Else
				If KeyAscii = 46 Then
					txtRevSep.Text = ""
					Label44.Text = "X X  ."
				Else
					' Every character other than '-' and '.' ends here and is suppressed.
					KeyAscii = 0
				End If
			End If
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub
	
	
    Private Sub txtRevSep_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtRevSep.KeyUp
        On Error Resume Next
        cmdPNApply.Enabled = True
    End Sub
	
	
    ''' <summary>
    ''' Any key released in the server or user field enables the email Apply button.
    ''' </summary>
    Private Sub txtServer_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtServer.KeyUp
        On Error Resume Next
        cmdEmailApply.Enabled = True
    End Sub
	
	
    ''' <summary>
    ''' Clicking into the entry box switches the buttons to add mode: delete off, add on.
    ''' </summary>
    Private Sub txtSrcCode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSrcCode.Click
        On Error Resume Next
        cmdDelSrccd.Enabled = False
        cmdAddSrccd.Enabled = True
    End Sub
	
	
    Private Sub txtStat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStat.Click
        On Error Resume Next
        cmdDelStat.Enabled = False
        cmdAddStat.Enabled = True
    End Sub
	
	
    Private Sub txtUser_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtUser.KeyUp
        On Error Resume Next
        cmdEmailApply.Enabled = True

    End Sub
	
	
    ''' <summary>
    ''' Every keystroke enables the user Apply button; Enter (13) or Tab moves focus onto it.
    ''' </summary>
    Private Sub txtUserEmail_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtUserEmail.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next

        cmdUserApply.Enabled = True
        If KeyAscii = 13 Or KeyAscii = System.Windows.Forms.Keys.Tab Then cmdUserApply.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
	
    ''' <summary>
    ''' Enables Apply only when both username and password are non-empty; nothing here disables it
    ''' again.
    ''' </summary>
    Private Sub txtUsername_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUsername.TextChanged
        On Error Resume Next

        If txtUsername.Text <> "" And txtPassword.Text <> "" Then cmdUserApply.Enabled = True
    End Sub
	
	
	''' <summary>
	''' Shows the license cap and refreshes the list. When no users exist, Check1(1) is pre-checked.
	''' Check1(0) is hidden unless IncludeSupply is set.
	''' </summary>
	Private Sub loadusers()
		
        lblLicenses.Text = "of " & Trim(Str(max_editors)) & " licenses."

        updateuserlist()
        If lstUser.Items.Count < 1 Then Check1(1).CheckState = System.Windows.Forms.CheckState.Checked
        If IncludeSupply = False Then Check1(0).Visible = False
	End Sub
	
	
	''' <summary>
	''' Each password-file line is tab-separated: the first field becomes the list entry, and bit
	''' value 2 of the third field's number counts an editor. For
	''' "JOE&lt;TB&gt;x&lt;TB&gt;6&lt;TB&gt;..." the list gets "JOE", and since 6 And 2 = 2,
	''' editorcount rises by one.
	''' </summary>
	Private Sub updateuserlist()
		On Error Resume Next
        Dim line As String
        Dim mask As String
        Dim x As Integer

        cmdUserCopy.Enabled = True
        cmdUserAdd.Enabled = True
        editorcount = 0
        lstUser.Items.Clear()
        ' When hdir returns an empty string for the password file, the method stops with an empty
        ' list and editorcount at 0, leaving lblEditCount unchanged.
        If hdir(NetworkDrive & "CONFIG\PCHECK2.PSW") = "" Then Exit Sub
        LoadPassfile(NetworkDrive & "CONFIG\PCHECK2.PSW", frmNull.lstPass)

        For x = 0 To frmNull.lstPass.Items.Count - 1
            mask = frmNull.lstPass.Items.Item(x).ToString
            lstUser.Items.Add(Microsoft.VisualBasic.Left(mask, InStr(mask, TB) - 1))
            ' Each of these two lines strips one leading field and its tab, so mask then starts at
            ' the third field.
            mask = VB.Right(mask, Len(mask) - InStr(mask, TB))
            mask = VB.Right(mask, Len(mask) - InStr(mask, TB))
            line = VB.Left(mask, InStr(mask, TB) - 1)
            If (CInt(Val(line)) And 2) = 2 Then editorcount = editorcount + 1
        Next x
        lblEditCount.Text = Trim(Str(editorcount))
        ' tcount keeps a copy of the editor count taken right after loading.
        tcount = editorcount
        System.Windows.Forms.Application.DoEvents()

        ' While the second password box is visible, the user being edited is found again by name.
        ' Otherwise userindex keeps its earlier value.
        If txtPassword2.Visible Then
            For x = 0 To lstUser.Items.Count - 1
                If txtUsername.Text = lstUser.Items.Item(x).ToString Then
                    userindex = x
                    Exit For
                End If
            Next x
        End If

        ' On Error Resume Next carries on past any failure in this assignment.
        lstUser.SelectedIndex = userindex
	End Sub
	
	
    ''' <summary>
    ''' Enter or Tab clears the password box and moves focus to it. Every other character is
    ''' upper-cased, e.g. 'a' becomes 'A', so names are typed in capitals.
    ''' </summary>
    Private Sub txtUsername_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtUsername.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If KeyAscii = 13 Or KeyAscii = System.Windows.Forms.Keys.Tab Then
            txtPassword.Text = ""
            txtPassword.Focus()
        Else
            KeyAscii = AscW(UCase(ChrW(KeyAscii)))
        End If
        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub
	
	
	''' <summary>
	''' Disables its own timer first, so the form setup below runs once per enable of Timer1.
	''' </summary>
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		Dim i As Integer
		Dim custbox() As System.Windows.Forms.TextBox
		' The 12 txtCustom boxes are collected before On Error Resume Next takes effect, so a
		' failure in getControlArray is not suppressed.
		custbox = ControlArrayUtils.getControlArray(Me.TabPage5, "txtCustom", "")
		On Error Resume Next
		
		Timer1.Enabled = False
		
		mnuCustHelp.Visible = False
		Dim filename As String
		If IO.Directory.Exists(LocalDataPath & "help") Then
			' The custom help menu appears as soon as one custom*.htm file exists in the local
			' help folder; Exit For stops after the first match.
			For Each filename In My.Computer.FileSystem.GetFiles(LocalDataPath & "help\", FileIO.SearchOption.SearchTopLevelOnly, "custom*.htm")
				mnuCustHelp.Visible = True
				Exit For
			Next
		End If
		
        If debugmode Then
            cmdConvert.Visible = True
            Label32.Visible = True
        Else
            cmdConvert.Visible = False
            Label32.Visible = False
        End If

        ' Statuses
        If Not IO.File.Exists(NetworkDrive & "CONFIG\STAT2.CFG") Then
            ' When STAT2.CFG is missing, the seven default statuses are written to it. They are
            ' also copied into statlist, where the loop leaves i at the item count, so statlist(7)
            ' gets "" as an end marker.
            lstStat.Items.Clear()
            lstStat.Items.Add("OK")
            lstStat.Items.Add("ON HOLD")
            lstStat.Items.Add(CmpnyECOname & " pending")
            lstStat.Items.Add("LOCKED")
            lstStat.Items.Add("ACTIVE")
            lstStat.Items.Add("INACTIVE")
            lstStat.Items.Add("OBSOLETE")
            WriteFileList(NetworkDrive & "CONFIG\STAT2.CFG", lstStat, False)
            System.Windows.Forms.Application.DoEvents()

            For i = 0 To lstStat.Items.Count - 1
                statlist(i) = lstStat.Items.Item(i).ToString
            Next i
            statlist(i) = ""
        End If

        ' Source Codes
        If Not IO.File.Exists(NetworkDrive & "CONFIG\SRCCD.CFG") Then
            ' Same seeding for source codes: six defaults are written to SRCCD.CFG and copied into
            ' SrcCodeList, with SrcCodeList(6) set to "".
            lstSrcCode.Items.Clear()
            lstSrcCode.Items.Add("BUY")
            lstSrcCode.Items.Add("MAKE")
            lstSrcCode.Items.Add("PHANTOM")
            lstSrcCode.Items.Add("FREE/BULK")
            lstSrcCode.Items.Add("NON-STOCK")
            lstSrcCode.Items.Add("SUBCONTRACT")
            WriteFileList(NetworkDrive & "CONFIG\SRCCD.CFG", lstSrcCode, False)
            System.Windows.Forms.Application.DoEvents()
            For i = 0 To lstSrcCode.Items.Count - 1
                SrcCodeList(i) = lstSrcCode.Items.Item(i).ToString
            Next i
            SrcCodeList(i) = ""
        End If

        ' Clears the entry fields and disables the Apply and delete buttons, so they turn on only
        ' after later edits.
        lblMac.Text = ""
        lblAuth.Text = ""
        txtLocation.Text = ""
        txtLoc.Text = ""
        txtUserEmail.Text = ""
        Command4.Image = ImageList1.Images(2)
        cmdUpdate.Image = ImageList1.Images(2)
        chkVerify.CheckState = System.Windows.Forms.CheckState.Unchecked
        cmdBut.ForeColor = ColorTranslator.FromOle(RGB(0, 0, 128))
		cmdCompApply.Enabled = False
		cmdCompDelete.Enabled = False
		cmdPathApply.Enabled = False
		cmdPNApply.Enabled = False
		cmdOrgApply.Enabled = False
		cmdStatApply.Enabled = False
		cmdUserApply.Enabled = False
		cmdDelCur.Enabled = False
		cmdDelOld.Enabled = False
		cmdDelCat.Enabled = False
		cmdUpdate.Enabled = False
		Command11.Enabled = False
		Command12.Enabled = False
		txtDefStat.Text = ""
		txtDefStat.BackColor = System.Drawing.Color.White
		txtStat.Text = ""
		cmdStatColor.Visible = False
		txtSrcCode.Text = ""
		txtComp.Text = ""
		txtCat.Text = ""
		txtCat.Enabled = False
		cmdAddStat.Enabled = True
		cmdAddSrccd.Enabled = True
		cmdAddComp.Enabled = True
		txtSrcCode.Enabled = False
		txtComp.Enabled = False
		cmdOldVersion.Enabled = False
		cmdMove.Enabled = False
		' These captions are built from CmpnyECOname and CmpnyECOrefname, so the configured term
		' appears throughout the form.
		_Label_37.Text = CmpnyECOname & " Signoff Groups:  (Departments or Users)"
		_Label_38.Text = "Sample " & CmpnyECOname & " signoff button"
        chkSecAuth.Text = "Second author required for 'Design Change' " & CmpnyECOname
        chkAutoNbr.Text = "Auto-generate " & CmpnyECOrefname & " #s"
        chkShowLatest.Text = "Always open showing latest " & CmpnyECOname
        Check1(4).Text = "Write " & CmpnyECOname & "s"
        Check1(5).Text = "Rcv '" & CmpnyECOname & " Complete' notifs"
        TabPage10.Text = CmpnyECOname & "s"
        TabPage15.Text = CmpnyECOname & " Attribs"
		setforfullpns()
		cmbDocType.Items.Add("A - HIGH CONTROL")
		cmbDocType.Items.Add("B - LOOSE CONTROL")
		cmbDocType.Items.Add("C - NO CONTROL")
		cmbDocType.SelectedIndex = 0
		
		' NetworkDrive is read from the registry only after the status and source-code checks
		' above, which therefore use the value it held before this point.
		clearall()
		NetworkDrive = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive")
		txtNetDrv.Text = NetworkDrive
		txtDomain.Text = AdminAccount
		txtDomPass.Text = AdminPass
        ' The domain checkbox is ticked only when both account and password are present;
        ' SetDomAccess then applies that state.
        If txtDomain.Text <> "" And txtDomPass.Text <> "" Then
            chkDomain.Checked = True
        Else
            chkDomain.Checked = False
        End If
		SetDomAccess()
		
		' Blanks the custom text boxes at indexes 0 to 11.
		For i = 0 To 11
			custbox(i).Text = ""
		Next i
		
        ' With EXTDATA on, an existing pdmlock.dat makes the menu offer "Connect", otherwise
        ' "Disconnect". Without EXTDATA, mnuIE is disabled.
        If EXTDATA Then
            If IO.File.Exists(NetworkDrive & "Alliance6\pdmlock.dat") Then
                mnuConnect.Text = "Connect"
            Else
                mnuConnect.Text = "Disconnect"
            End If
        Else
            mnuIE.Enabled = False
        End If

        cmdMoveOrg.Enabled = False
		cmdRemoveDB.Enabled = False
		UpdateDBGrid()
		
		' When checkmincfgs reports missing settings, the message is shown and the tab at configID
		' is selected.
		If Not checkmincfgs() Then
			MsgBox(configmsg)
			TabStrip1.SelectedIndex = configID
			System.Windows.Forms.Application.DoEvents()
		End If
		' Users without ADMINISTER are moved to tab 7. Administrators get a simulated left click
		' on TabStrip1, so its click handler runs for the selected tab.
		If Not IsUserAllowed(ADMINISTER) Then ' only sys admins can edit company settings.
			TabStrip1.SelectedIndex = 7
		Else
			TabStrip1_MouseClick(TabStrip1, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
		End If
	End Sub
End Class
