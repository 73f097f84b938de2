' Manages the supplier-detail panel and part-number entry box of the parts form. Editing a
' supplier field turns on the Apply and Cancel buttons, and QuerySave treats an enabled Apply
' button as the sign of unsaved changes. Before the part-number box acts on a key, QuerySave asks
' whether to save those changes. The clear, enable and disable routines set the panel's look and
' read-only state. The timers and toolbar run other handlers directly by calling them with made-up
' event arguments.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmParts
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Asks whether to save pending supplier edits, if there are any, and then always disables
	''' Apply and Cancel. Answering No therefore throws the edits away. Callers such as
	''' txtPN_KeyPress run it before changing the selected part so that edits are not lost without a
	''' prompt.
	''' </summary>
	Sub QuerySave()

        Dim result As MsgBoxResult
        Dim FullPN As String
        On Error Resume Next

        If cmdSupApply.Enabled Then
            ' The part number is the text of Label22 to the left of " Suppl".
            FullPN = GetLeftOf(Label22.Text, " Suppl")
            result = MsgBox("Save recent changes to supplier '" & GetLineArg(CurSupDataLine, 1) & "' for '" & FullPN & "'?", MsgBoxStyle.YesNo)
            If result = MsgBoxResult.Yes Then
                ' When revisions are not part of the part number, the save goes to the
                ' latest-revision part number.
                If Not IncludeRev Then
                    FullPN = GetLatestRevPN(FullPN)
                End If
                ' Rebuilds the 16-field tab-separated supplier record. Fields 1 and 2 are kept
                ' from the current line and the rest come from the edit boxes in this fixed order.
                ' SaveSuppliers runs after this, so the new line is already in CurSupDataLine when
                ' it is called.
                CurSupDataLine = GetLineArg(CurSupDataLine, 1) & TB & GetLineArg(CurSupDataLine, 2) & TB & txtSupPN.Text & TB & txtMfg.Text & TB & txtSupDesc.Text & TB & BufferText((txtSupNotes.Text)) & TB & txtMinQty.Text & TB & txtLot.Text & TB & txtLastQty.Text & TB & txtPrice.Text & TB & txtLead.Text & TB & txtDate.Text & TB & txtMfgPN.Text & TB & txtWebLink.Text & TB & txtMatCost.Text & TB & txtLabCost.Text
                SaveSuppliers(FullPN)
            End If
        End If
        cmdSupApply.Enabled = False
        cmdSupCancel.Enabled = False

    End Sub
	
	''' <summary>
	''' Resets the whole supplier panel. It empties the part's supplier list, hides the manufacturer
	''' fields, the arrow buttons and the supplier picker, and blanks and whitens every field.
	''' Clearing CurSupDataLine and disabling Apply means QuerySave will not prompt afterwards.
	''' </summary>
	Sub clearallsupfields()
		'supplier defaults
		
		On Error Resume Next
		
		cmdBOMcosts.Enabled = False
		
		lstPNsup.Items.Clear()
		txtMfg.Visible = False
        txtMfgPN.Visible = False
        Label10.Visible = False
        Label13.Visible = False
		cmdSupplyUp.Visible = False
		cmdSupplyLt.Visible = False
		cmdSupplyRt.Visible = False
		cmdSupplyDn.Visible = False
		cmdChange.Text = "Edit P/N Suppliers"
		lstSuppliers.Visible = False
		lstPNsup.Width = 297
		lblSupplier.Text = ""
        lblSupType.Text = ""
        txtSupPN.Text = ""
        txtMfg.Text = ""
        txtMfgPN.Text = ""
        txtSupDesc.Text = ""
        txtSupNotes.Text = ""
        txtWebLink.Text = ""
        txtMinQty.Text = ""
        txtLot.Text = ""
        txtLastQty.Text = ""
        txtPrice.Text = ""
        txtMatCost.Text = ""
        txtLabCost.Text = ""
        ' The BOM cost shows "-" rather than blank when no supplier is selected.
        txtBOMcost.Text = "-"
        txtLead.Text = ""
        txtDate.Text = ""
		txtSupPN.BackColor = System.Drawing.Color.White
		txtMfg.BackColor = System.Drawing.Color.White
        txtMfgPN.BackColor = System.Drawing.Color.White
        txtSupDesc.BackColor = System.Drawing.Color.White
        txtSupNotes.BackColor = System.Drawing.Color.White
        txtWebLink.BackColor = System.Drawing.Color.White
        txtMinQty.BackColor = System.Drawing.Color.White
        txtLot.BackColor = System.Drawing.Color.White
        txtLastQty.BackColor = System.Drawing.Color.White
        txtPrice.BackColor = System.Drawing.Color.White
        txtMatCost.BackColor = System.Drawing.Color.White
        txtLabCost.BackColor = System.Drawing.Color.White
        txtLead.BackColor = System.Drawing.Color.White
        txtDate.BackColor = System.Drawing.Color.White
        txtMatCost.BackColor = System.Drawing.Color.White
        txtLabCost.BackColor = System.Drawing.Color.White
        txtBOMcost.BackColor = System.Drawing.Color.White
        cmdSupApply.Enabled = False
		cmdSupDoc.Enabled = False
        cmdChgDoc.Enabled = False
        cmdChgDoc.Text = "Add Document"
        cmdSupCancel.Enabled = False
        cmdWebLink.Enabled = False
        CurSupDataLine = ""

	End Sub
	
	''' <summary>
	''' Like clearallsupfields, but it only blanks the detail fields and buttons. The supplier list,
	''' its width and the visibility of the editing controls are left as they are.
	''' </summary>
	Sub clearsupdetailfields()
		'supplier defaults
		
		On Error Resume Next
        txtSupPN.Text = ""
        txtMfg.Text = ""
        txtMfgPN.Text = ""
        txtSupDesc.Text = ""
        txtSupNotes.Text = ""
        txtWebLink.Text = ""
        txtMinQty.Text = ""
        txtLot.Text = ""
        txtLastQty.Text = ""
        txtPrice.Text = ""
        txtMatCost.Text = ""
        txtLabCost.Text = ""
        txtBOMcost.Text = "-"
        txtLead.Text = ""
        txtDate.Text = ""
		txtSupPN.BackColor = System.Drawing.Color.White
		txtMfg.BackColor = System.Drawing.Color.White
        txtMfgPN.BackColor = System.Drawing.Color.White
        txtSupDesc.BackColor = System.Drawing.Color.White
        txtSupNotes.BackColor = System.Drawing.Color.White
        txtWebLink.BackColor = System.Drawing.Color.White
        txtMinQty.BackColor = System.Drawing.Color.White
        txtLot.BackColor = System.Drawing.Color.White
        txtLastQty.BackColor = System.Drawing.Color.White
        txtPrice.BackColor = System.Drawing.Color.White
        txtMatCost.BackColor = System.Drawing.Color.White
        txtLabCost.BackColor = System.Drawing.Color.White
        txtLead.BackColor = System.Drawing.Color.White
        txtDate.BackColor = System.Drawing.Color.White
        txtMatCost.BackColor = System.Drawing.Color.White
        txtLabCost.BackColor = System.Drawing.Color.White
        txtBOMcost.BackColor = System.Drawing.Color.White
		cmdSupApply.Enabled = False
        cmdSupCancel.Enabled = False
        cmdSupDoc.Enabled = False
        cmdChgDoc.Enabled = False
        cmdChgDoc.Text = "Add Document"
        cmdWebLink.Enabled = False
        CurSupDataLine = ""

	End Sub
	
	''' <summary>
	''' Makes every supplier field read-only and disables the edit and navigation buttons.
	''' Background colours are not changed, so a call to clearallsupfields or clearsupdetailfields
	''' is needed to whiten the fields.
	''' </summary>
	Sub disableallsupfields()
		On Error Resume Next
		
		cmdSupplyUp.Enabled = False
		cmdSupplyLt.Enabled = False
		cmdSupplyRt.Enabled = False
		cmdSupplyDn.Enabled = False
		cmdChange.Text = "Edit P/N Suppliers"
		cmdChange.Enabled = False
		cmdAllSup.Enabled = False
		lstSuppliers.Visible = False
		lstPNsup.Width = 297
		txtSupPN.ReadOnly = True
		txtMfg.ReadOnly = True
		txtMfgPN.ReadOnly = True
		txtSupDesc.ReadOnly = True
		txtSupNotes.ReadOnly = True
        txtWebLink.ReadOnly = True
		txtMinQty.ReadOnly = True
		txtLot.ReadOnly = True
		txtLastQty.ReadOnly = True
		txtPrice.ReadOnly = True
		txtMatCost.ReadOnly = True
		txtLabCost.ReadOnly = True
		txtBOMcost.ReadOnly = True
		txtLead.ReadOnly = True
		txtDate.ReadOnly = True
		cmdSupApply.Enabled = False
		cmdSupCancel.Enabled = False
	End Sub
	
	''' <summary>
	''' Makes the supplier fields editable and shades them LemonChiffon to show they can be edited.
	''' The arrow buttons stay disabled. Apply and Cancel start disabled, so only a later text
	''' change marks the record as edited.
	''' </summary>
	Sub enableallsupfields()
		On Error Resume Next
		
		lstPNsup.Enabled = True
		cmdSupplyUp.Enabled = False
		cmdSupplyLt.Enabled = False
		cmdSupplyRt.Enabled = False
		cmdSupplyDn.Enabled = False
		cmdChange.Text = "Edit P/N Suppliers"
		' Only users with one of these four rights get the buttons that change a part's supplier
		' list.
		If IsUserAllowed(EDIT_SUPPLY) Or IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
			cmdChange.Enabled = True
			cmdAllSup.Enabled = True
		End If
		lstSuppliers.Visible = False
		lstPNsup.Width = 297
		lblSupplier.Enabled = True
		lblSupType.Enabled = True
		txtSupPN.ReadOnly = False
		txtMfg.ReadOnly = False
		txtMfgPN.ReadOnly = False
		txtSupDesc.ReadOnly = False
		txtSupNotes.ReadOnly = False
        txtWebLink.ReadOnly = False
		txtMinQty.ReadOnly = False
		txtLot.ReadOnly = False
		txtLastQty.ReadOnly = False
		txtPrice.ReadOnly = False
		txtMatCost.ReadOnly = False
		txtLabCost.ReadOnly = False
		' BOM cost stays read-only and white in both modes.
		txtBOMcost.ReadOnly = True
		txtLead.ReadOnly = False
        txtDate.ReadOnly = False
		txtSupPN.BackColor = System.Drawing.Color.LemonChiffon
		txtMfg.BackColor = System.Drawing.Color.LemonChiffon
        txtMfgPN.BackColor = System.Drawing.Color.LemonChiffon
        txtSupDesc.BackColor = System.Drawing.Color.LemonChiffon
        txtSupNotes.BackColor = System.Drawing.Color.LemonChiffon
        txtWebLink.BackColor = System.Drawing.Color.LemonChiffon
        txtMinQty.BackColor = System.Drawing.Color.LemonChiffon
        txtLot.BackColor = System.Drawing.Color.LemonChiffon
        txtLastQty.BackColor = System.Drawing.Color.LemonChiffon
        txtPrice.BackColor = System.Drawing.Color.LemonChiffon
        txtMatCost.BackColor = System.Drawing.Color.LemonChiffon
        txtLabCost.BackColor = System.Drawing.Color.LemonChiffon
        txtLead.BackColor = System.Drawing.Color.LemonChiffon
        txtDate.BackColor = System.Drawing.Color.LemonChiffon
        txtMatCost.BackColor = System.Drawing.Color.LemonChiffon
        txtLabCost.BackColor = System.Drawing.Color.LemonChiffon
        txtBOMcost.BackColor = System.Drawing.Color.White
		
		cmdSupCancel.Enabled = False
		cmdSupApply.Enabled = False
        cmdChgDoc.Enabled = True
	End Sub
	
	''' <summary>
	''' One-shot timer: it disables itself, resets the search state and restores the tab given by
	''' PARTFrame. A value of 1 selects TabPage1, any other positive value selects TabPage2, and
	''' zero or less leaves the tab alone. It then runs the tab click handler and gives the
	''' part-number box the focus.
	''' </summary>
	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
		On Error Resume Next
		Timer1.Enabled = False
		searchinprogress = False
		curprfx = ""
		partcurframe = PARTFrame
		If partcurframe > 0 Then
			If partcurframe = 1 Then
				TabMore.SelectedTab = TabPage1
			Else
				TabMore.SelectedTab = TabPage2
			End If
			' Calling the click handler directly runs the same tab-loading logic as a real left
			' click.
			TabMore_MouseClick(TabMore, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
		End If
		txtPN.Focus()
	End Sub
	
	Private Sub Timer2_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer2.Tick
		
		On Error Resume Next
		
		' Disabled before the work, so a save prompt opened inside it doesn't let the timer run
		' this again, and each start of Timer2 runs it only once.
		Timer2.Enabled = False
		
		searchinprogress = False
		
		curprfx = ""
		' Plays a full Ctrl+V key sequence through the part-number handlers, with Chr(22) as the
		' paste character, so the current text is handled as if it had just been pasted. KeyPress
		' also runs QuerySave first.
		txtPN_KeyDown(txtPN, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V))
		txtPN_KeyPress(txtPN, New System.Windows.Forms.KeyPressEventArgs(Chr(22)))
		txtPN_KeyUp(txtPN, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V))
		
		cmdComp_CheckStateChanged(cmdComp, New System.EventArgs())
	End Sub
	
	''' <summary>
	''' Flips Label3 between bold and regular on each tick, which makes it flash while the timer
	''' runs. Master Copy cancel stops the timer and leaves the label bold.
	''' </summary>
	Private Sub Timer3_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer3.Tick
		
		On Error Resume Next
		
		If Label3.Font.Bold Then
			Label3.Font = VB6.FontChangeBold(Label3.Font, False)
		Else
			Label3.Font = VB6.FontChangeBold(Label3.Font, True)
		End If
		
	End Sub
	
	Private Sub Toolbar1_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
		
        On Error Resume Next

        ' Dispatches by the toolbar item's Name and reuses the matching button or menu handler.
        Select Case eventArgs.ClickedItem.Name
            Case "NewPart"
                cmdAdd_CheckStateChanged(cmdAdd, New System.EventArgs())
            Case "DelPart"
                cmdDelete_CheckStateChanged(cmdDelete, New System.EventArgs())
            Case "UpdtPart"
                cmdEditDesc_CheckStateChanged(cmdEditDesc, New System.EventArgs())
            Case "MstrCopy"
                ' The tooltip text of item 4 holds the Master Copy on/off state. Cancelling resets
                ' the button, cursor, labels and flashing and restores the tooltip, so the next
                ' click starts Master Copy again.
                If Toolbar1.Items(4).ToolTipText = "Master Copy" Then
                    Toolbar1.Items(4).ToolTipText = "Cancel Master Copy"
                    SetForMasterCopy()
                Else
                    CType(Toolbar1.Items(4), ToolStripButton).Checked = False
                    Toolbar1.Items(4).Enabled = False
                    Cursor.Current = Cursors.Default
                    Label3.Text = "Existing P/Ns"
                    lblEdit.Text = "double-click to edit"
                    Timer3.Enabled = False
                    Label3.Font = VB6.FontChangeBold(Label3.Font, True)
                    Toolbar1.Items(4).ToolTipText = "Master Copy"
                End If
            Case "AddDoc"
                mnuDatasheet_Click(mnuDatasheet, New System.EventArgs())
            Case "ViewDoc"
                cmdDatasheet_CheckStateChanged(cmdDatasheet, New System.EventArgs())
            Case "Assign"
                cmdAss_CheckStateChanged(cmdAss, New System.EventArgs())
            Case "Comply"
                cmdComp_CheckStateChanged(cmdComp, New System.EventArgs())
            Case "Search"
                ' Search opens the where-used search when that menu is enabled, and the general
                ' search otherwise.
                If mnuwhere.Enabled Then
                    mnuWhere_Click(mnuwhere, New System.EventArgs())
                Else
                    mnuSrch_Click(mnuSrch, New System.EventArgs())
                End If
            Case "NextPN"
                SuggestNextPN()
        End Select

    End Sub

    ''' <summary>
    ''' Proposes the part number that follows the last row in the grid (column 3). It works through
    ''' the body from the right like an odometer: digits 0 to 8 and any character other than Z are
    ''' raised by one and stop the loop, 9 wraps to 0 and Z wraps to A. Examples: "A19" becomes
    ''' "A20" and "AZ" becomes "BA". A body made only of 9s and Zs, such as "99", wraps every
    ''' position and shows the failure message.
    ''' </summary>
    Private Sub SuggestNextPN()
        Dim LastPN As String, PNBody As String, CurChr As String, WIP As String, nxtchar As Boolean, curval As Integer
        On Error Resume Next
        LastPN = GridParts.Rows.Item(GridParts.Rows.Count - 1).Cells(3).Value.ToString
        PNBody = GetPNBody(LastPN)
        curval = 0
        WIP = ""
        nxtchar = False
        Do
            ' curval counts from the right, so the position runs from Len(PNBody) down to 1.
            CurChr = (Mid(PNBody, Len(PNBody) - curval, 1))
            If CurChr Like "[0-9]" Then
                If Val(CurChr) < 9 Then
                    WIP = Trim(Str(Val(CurChr) + 1)) & WIP
                    nxtchar = True
                    Exit Do
                Else
                    WIP = "0" & WIP
                End If
            ElseIf CurChr <> "Z" Then 
                WIP = Trim(Chr(Asc(CurChr) + 1)) & WIP
                nxtchar = True
                Exit Do
            Else
                WIP = "A" & WIP
            End If
            curval = curval + 1
            If curval >= Len(PNBody) Then
                Exit Do
            End If
        Loop 
        If nxtchar Then
            txtPN.Focus()
            ' WIP holds the changed right-hand part of the body and is joined to the unchanged
            ' left part. With revisions on, the starting revision is added after the revision
            ' separator. Otherwise the revision combo is reset to hold only the starting revision.
            If IncludeRev Then txtPN.Text = GetPNPrfx(LastPN) & prfxsepform & Strings.Left(PNBody, Len(PNBody) - Len(WIP)) & WIP & revsepform & beginningrev Else txtPN.Text = GetPNPrfx(LastPN) & prfxsepform & Strings.Left(PNBody, Len(PNBody) - Len(WIP)) & WIP
            If Not IncludeRev Then
                cmbRevs.Items.Clear()
                cmbRevs.Items.Add(beginningrev)
            End If
            txtPN.SelectionStart = txtPN.Text.Length
            ' keydn must be True before the KeyUp call so that it treats the new text as a real
            ' key entry.
            keydn = True
            txtPN_KeyUp(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V))
        Else
            MsgBox("Could not determine the next new part number.")
        End If
		
		tb10.Enabled = False
	End Sub
	
	
	Private Sub txtDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)
        On Error Resume Next

        ' For company names that contain this text, description keys are forced to upper case.
        ' Ctrl+V (22) and Backspace (8) are passed through unchanged.
        If (KeyAscii <> 22) And (KeyAscii <> 8) And InStr(UCase(CmpnyNm), "EVBEFEN") > 0 Then
            KeyAscii = Asc(UCase(Chr(KeyAscii)))
            e.KeyChar = Chr(KeyAscii)
        End If
    End Sub


    Private Sub txtDesc_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtDesc.MouseMove

        On Error Resume Next
        ' Sets the help topic to use while the pointer is over the description.
        HelpID = "EditExistingPN"

    End Sub


    ''' <summary>
    ''' These TextChanged handlers mark the supplier record as edited by enabling Apply and Cancel.
    ''' That enabled state is what QuerySave checks. Programmatic changes to these fields also count
    ''' as edits.
    ''' </summary>
    Private Sub txtLastQty_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLastQty.TextChanged

        On Error Resume Next

        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True

    End Sub

    Private Sub txtLead_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLead.TextChanged

        On Error Resume Next

        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True

    End Sub

    Private Sub txtDate_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDate.TextChanged

        On Error Resume Next

        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True

    End Sub

    Private Sub txtLot_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLot.TextChanged

        On Error Resume Next

        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True

    End Sub


    Private Sub txtMfgPN_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMfgPN.TextChanged

        On Error Resume Next

        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True

    End Sub

    Private Sub txtMinQty_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMinQty.TextChanged

        On Error Resume Next

        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True

    End Sub

    ''' <summary>
    ''' A double-click selects the whole part number.
    ''' </summary>
    Private Sub txtPN_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPN.DoubleClick

        On Error Resume Next

        txtPN.SelectionStart = 0
        txtPN.SelectionLength = Len(txtPN.Text)
    End Sub


    Sub txtPN_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPN.KeyDown

        On Error Resume Next

        ' keydn tells the KeyUp handler that the text change came from a key press.
        keydn = True

    End Sub

    Private Sub txtPN_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPN.KeyPress


        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        Dim strKey As String
        On Error Resume Next
        ' Any key first offers to save pending supplier edits, because the key may move the form
        ' to another part.
        QuerySave()
        keydn = True
		
		' Enter copies column 1 of the selected grid row into the box and loads that part.
		' KeyAscii is set to 0 so the Enter key itself is discarded.
		If KeyAscii = 13 Then
            KeyAscii = 0
            keydn = False
            txtPN.Text = GridParts.SelectedRows(0).Cells(1).Value.ToString
            txtPN.SelectionStart = txtPN.Text.Length
            PNSelect(0)
		ElseIf KeyAscii = 8 Then 
			'Don't change KeyAscii
			
		ElseIf KeyAscii = 22 Or KeyAscii = 3 Or KeyAscii = 24 Then 
			'Don't change KeyAscii
        ElseIf Len(txtPN.Text) >= 31 Then
            MsgBox("Part Number length is at maximum.")
            KeyAscii = 0
        Else
            ' Keys are made upper case and then checked by position. Before prfxcharlen
            ' characters, letters, digits and the backtick are allowed. At exactly prfxlen
            ' characters, only letters and digits are allowed. Elsewhere '-' and '.' are also
            ' allowed.
            KeyAscii = Asc(UCase(Chr(KeyAscii)))
            strKey = Chr(KeyAscii)
            If Len(txtPN.Text) < prfxcharlen Then
                If Not strKey Like "[A-Z0-9`]" Then KeyAscii = 0
            ElseIf Len(txtPN.Text) = prfxlen Then 
                If Not strKey Like "[A-Z0-9]" Then KeyAscii = 0
            Else
                If Not strKey Like "[A-Z0-9-.]" Then KeyAscii = 0
            End If
            ' Two separators in a row ('-' or '.') are refused.
            If Strings.Right(txtPN.Text, 1) = "-" Or Strings.Right(txtPN.Text, 1) = "." Then
                If strKey = "-" Or strKey = "." Then KeyAscii = 0
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        ' A KeyAscii of 0 means the key was rejected, so Handled stops it from reaching the text
        ' box.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
