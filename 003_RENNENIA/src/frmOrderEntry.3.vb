' Runs the order-entry form's item list, saved-order list, ship-date list and menus. Each order
' line lives in lstDetails as 12 consecutive entries. Selecting an item in lstViewAllItems copies
' its 12 fields into lstItem and uses a key built from them to find its ship dates in lstShip and
' its notes in lstNotes. The flags ChangeShipDates, ReadyToEnterItem and OrderSaved are shared
' with the form's other code and link the steps. Save, Close, Exit and Delete move order files
' between the Orders and Orders\HISTORY folders under NetworkDrive.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmOrderEntry
	Inherits System.Windows.Forms.Form
	
	Private Sub lstItem_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstItem.GotFocus
		On Error Resume Next
		
		' The " " placeholders come from mnuNew_Click, so New Item appears only once Model/Power,
		' Frequency, Cust. Ref#, Unit Price and Quantity all hold something other than that
		' placeholder.
		If lstItem.Items(0).ToString <> " " And lstItem.Items(1).ToString <> " " And lstItem.Items(6).ToString <> " " And lstItem.Items(10).ToString <> " " And lstItem.Items(11).ToString <> " " Then
			cmdNewItem.Visible = True
			' ChangeShipDates is set by a Quantity entry or a date double-click. It is consumed once on the
			' next entry: total recalculated, flag cleared, date list shown again.
			If ChangeShipDates Then
				
				' The total is recalculated after a Quantity or date change, before the date list
				' is shown again.
				CalculateTotal()
				ChangeShipDates = False
				' Index 11 is Quantity; it is deselected so focus can move to the first ship date.
				lstItem.SetSelected(11, False)
				Label26.Visible = True
				cmdShip.Visible = True
				lstViewDates.Visible = True
				lstViewDates.Focus()
				lstViewDates.SetSelected(0, True)
				
			End If
		Else
			cmdNewItem.Visible = False
		End If
		
		' Only part numbers longer than 7 characters are tested, so a 6-character "AB1234" still
		' gives "Order Taken by:". For a longer value that matches none of the patterns, the label
		' keeps whatever text it had.
		If Len(lstItem.Items(9)) > 7 Then 
			' Patterns are checked against leading slices of the trimmed value. For example,
			' "AB1234R5X" has "AB1234R5" as its first 8 characters, which matches the first
			' pattern. The third pattern is built by appending revsepform and revform.
			If Strings.Left(Trim(lstItem.Items(9).ToString), 8) Like "[A-Z][A-Z]####[R][A-Z0-9]" Or Strings.Left(Trim(lstItem.Items(9).ToString), 6) Like "[A-Z][A-Z]####" Or Strings.Left(Trim(lstItem.Items(9).ToString), 9) Like "[A-Z][A-Z]-####" & revsepform & revform Or Strings.Left(Trim(lstItem.Items(9).ToString), 7) Like "[A-Z][A-Z]-####" Then
				lblTaken.Text = "Rvwd + Apvd by:"
			End If
		Else
			lblTaken.Text = "Order Taken by:"
		End If
		cmdRemoveItem.Visible = False
	End Sub
	
	Private Sub lstItem_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles lstItem.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		On Error Resume Next
		' Enter opens frmTextInput, titled after the selected field, so the user can edit that
		' field; indices follow the 12-field item layout.
		If KeyAscii = 13 Then
			frmTextInput.Show()
			If lstItem.SelectedIndex = 0 Then
				frmTextInput.Text = "Model/Power"
			ElseIf lstItem.SelectedIndex = 1 Then 
				frmTextInput.Text = "Frequency"
			ElseIf lstItem.SelectedIndex = 2 Then 
				frmTextInput.Text = "Line Voltage"
			ElseIf lstItem.SelectedIndex = 3 Then 
				frmTextInput.Text = "Vsetpoint"
			ElseIf lstItem.SelectedIndex = 4 Then 
				frmTextInput.Text = "Vfwd/Vrfl"
			ElseIf lstItem.SelectedIndex = 5 Then 
				frmTextInput.Text = "Cooling"
			ElseIf lstItem.SelectedIndex = 6 Then 
				frmTextInput.Text = "Cust. Ref#"
			ElseIf lstItem.SelectedIndex = 7 Then 
				frmTextInput.Text = "Accessories"
			ElseIf lstItem.SelectedIndex = 8 Then 
				frmTextInput.Text = "Size"
			ElseIf lstItem.SelectedIndex = 9 Then 
				frmTextInput.Text = CmpnyNm & " Part Number"
			ElseIf lstItem.SelectedIndex = 10 Then 
				frmTextInput.Text = "Unit Price"
			ElseIf lstItem.SelectedIndex = 11 Then 
				frmTextInput.Text = "Quantity"
			End If
		End If
		' KeyAscii is never set to 0 here, so the key is never marked handled.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub lstOrderFiles_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstOrderFiles.DoubleClick
		Dim j As Short
		On Error Resume Next
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' Scans for the first TB character. If there is none, the loop ends with j one past the
		' length and nothing is loaded.
		For j = 1 To Len(lstOrderFiles.Items(lstOrderFiles.SelectedIndex))
			If Mid(lstOrderFiles.Items(lstOrderFiles.SelectedIndex).ToString, j, 1) = TB Then Exit For
			
		Next j
		If j <= Len(lstOrderFiles.Items(lstOrderFiles.SelectedIndex)) Then
			' The file name starts two characters after TB and runs to the end. For a 12-character
			' entry with TB at position 5, this takes Mid(s, 7, 6), which is characters 7 to 12.
			OrderToLoad = Mid(lstOrderFiles.Items(lstOrderFiles.SelectedIndex).ToString, j + 2, Len(lstOrderFiles.Items(lstOrderFiles.SelectedIndex).ToString) - (j + 1))
			
			ShowHistory = True
			' The form is cleared before LoadOrder fills it, so nothing from the previous order
			' remains.
			mnuNew_Click(mnuNew, New System.EventArgs())
			LoadOrder()
			
		End If
		
	End Sub
	
	Private Sub lstOrderFiles_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstOrderFiles.Leave
		On Error Resume Next
		lstOrderFiles.Visible = False
	End Sub
	
	Private Sub lstViewAllItems_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstViewAllItems.SelectedIndexChanged
		Dim j As Short
		Dim k As Short
		Dim Temp As String
		On Error Resume Next
		lstItem.Items.Clear()
		lstViewDates.Visible = True
		cmdShip.Visible = True
		Label26.Visible = True
		For j = 0 To 11
			If IsUserAllowed(ORDER_ENTRY) Then
				' Item i's fields sit at lstDetails indices i*12 to i*12+11. For example, item 2
				' uses entries 24 to 35.
				lstItem.Items.Add(lstDetails.Items.Item(lstViewAllItems.SelectedIndex * 12 + j))
				If j = 10 Then
					TempPrice = lstItem.Items(10).ToString
				End If
			Else
				If j = 10 Then
					' Users without ORDER_ENTRY see a blank Unit Price. TempPrice still gets the
					' stored price so the lookup key below matches.
					lstItem.Items.Add(" ")
					TempPrice = lstDetails.Items(lstViewAllItems.SelectedIndex * 12 + j).ToString
				Else
					lstItem.Items.Add(lstDetails.Items(lstViewAllItems.SelectedIndex * 12 + j).ToString)
				End If
			End If
		Next j
		' The ship and notes key joins fields 0 to 9 and the price with "/". Quantity (field 11)
		' is not part of the key.
		Temp = lstItem.Items(0).ToString & "/" & lstItem.Items(1).ToString & "/" & lstItem.Items(2).ToString & "/" & lstItem.Items(3).ToString & "/" & lstItem.Items(4).ToString & "/" & lstItem.Items(5).ToString & "/" & lstItem.Items(6).ToString & "/" & lstItem.Items(7).ToString & "/" & lstItem.Items(8).ToString & "/" & lstItem.Items(9).ToString & "/" & TempPrice
		
		
		For k = 0 To lstShip.Items.Count - 1
			If lstShip.Items(k).ToString = Temp Then Exit For
			
		Next k
		' When no key line matches, lstViewDates is not cleared and keeps the previous item's
		' dates.
		If k < lstShip.Items.Count Then
			lstViewDates.Items.Clear()
			k = k + 1
			
			' Dates are the lines right after the key that begin with TB; the first line without
			' TB ends the item's block. Mid drops that first character.
			Do Until k >= lstShip.Items.Count
				If Strings.Left(lstShip.Items(k).ToString, 1) = TB Then
					lstViewDates.Items.Add(Mid(lstShip.Items(k).ToString, 2, Len(lstShip.Items(k)) - 1))
				Else
					Exit Do
				End If
				k = k + 1
			Loop 
			
		End If
		
		
		For k = 0 To lstNotes.Items.Count - 1
			If lstNotes.Items(k).ToString = Temp Then Exit For
			
		Next k
		If k < lstNotes.Items.Count Then
			txtNotes.Text = ""
			k = k + 1
			' Only the single line after the key is read as the note, and only if it begins with
			' TB.
			If k < lstNotes.Items.Count Then
				If Strings.Left(lstNotes.Items(k).ToString, 1) = TB Then
					txtNotes.Text = AntiBufferText(Mid(lstNotes.Items(k).ToString, 2, Len(lstNotes.Items(k)) - 1))
				End If
			End If
		End If
		
		If IsUserAllowed(ORDER_ENTRY) = True Then cmdRemoveItem.Visible = True
		cmdNewItem.Visible = False
		' Item records which lstDetails block is being shown, for other code on the form that uses
		' it.
		Item = lstViewAllItems.SelectedIndex
		
		' Unlike lstItem_Enter, these patterns test the whole untrimmed part number, so trailing
		' characters make it fail.
		If lstItem.Items(9).ToString Like "[A-Z][A-Z]####[R][A-Z0-9]" Or lstItem.Items(9).ToString Like "[A-Z][A-Z]####" Or lstItem.Items(9).ToString Like "[A-Z][A-Z]-####[R][A-Z0-9]" Or lstItem.Items(9).ToString Like "[A-Z][A-Z]-####" Then
			lblTaken.Text = "Rvwd + Apvd by:"
		Else
			lblTaken.Text = "Order Taken by:"
		End If
		
	End Sub
	
	Private Sub lstViewDates_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstViewDates.DoubleClick
		On Error Resume Next
		' The flag is consumed by lstItem_Enter, which recalculates the total when focus returns
		' to the item list.
		ChangeShipDates = True
		frmDateEnter.ShowDialog()
		lstViewDates.Focus()
	End Sub
	
	Private Sub lstViewDates_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstViewDates.Enter
		Dim j As Short
		On Error Resume Next
		' ReadyToEnterItem is consumed once: all dates are deselected and focus moves on to the
		' notes box.
		If ReadyToEnterItem Then
			ReadyToEnterItem = False
			For j = 0 To lstViewDates.Items.Count - 1
				lstViewDates.SetSelected(j, False)
			Next j
			txtNotes.Focus()
		End If
	End Sub
	
	Private Sub lstViewDates_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles lstViewDates.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		On Error Resume Next
		If KeyAscii = 13 Then
			frmDateEnter.ShowDialog()
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Public Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
		
		On Error Resume Next
		
		' OrderSaved is cleared first, so only a save that succeeds in this call lets the order be
		' archived.
		OrderSaved = False
		mnuSave_Click(mnuSave, New System.EventArgs())
		If OrderSaved = False Then
			Exit Sub
		End If
		' The order file is copied into Orders\HISTORY before the original is deleted, so the
		' order is never missing from both folders.
		CpyFileOverwrite(NetworkDrive & "Orders\" & OrderToLoad, NetworkDrive & "Orders\HISTORY\" & OrderToLoad, True)
		DeleteFile(NetworkDrive & "Orders\" & OrderToLoad, False)
		mnuNew_Click(mnuNew, New System.EventArgs())
		
	End Sub
	
	Public Sub mnuDelCust_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelCust.Click
		
		On Error Resume Next
		
		' The scrollbar value is used as the index of the customer to remove. The list file is
		' then rewritten from the listbox. The list is scrolled to its top first: Mono would
		' paint from a removed last item.
		lstCustomers.TopIndex = 0
		lstCustomers.Items.RemoveAt(VScroll1.Value)
		System.Windows.Forms.Application.DoEvents()
		
		
		' The customer list file is rewritten from the listbox contents after the removal.
		WriteFileList(NetworkDrive & "Orders\CUSTOMER.LST", lstCustomers, False)
		txtBill.Text = "                                                                       Double-Click here to see                             Customer List"
		
		' Calls the scrollbar's Leave handler directly to finish the same cleanup a normal focus
		' loss would run.
		VScroll1_Leave(VScroll1, New System.EventArgs())
		
	End Sub
	
	Public Sub mnuDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelete.Click
		
		On Error Resume Next
		
		Select Case MsgBox("Do you really want to delete?", MsgBoxStyle.YesNo)
			Case MsgBoxResult.No
				Exit Sub
				
		End Select
		
		If txtOrdNum.Text = "" Then
			MsgBox("No Work#")
			Exit Sub
		Else
			' An order counts as saved only if its .ORD file exists under Orders.
			If Not System.IO.File.Exists(NetworkDrive & "Orders\" & txtOrdNum.Text & ".ORD") Then
				MsgBox("Order has not been saved yet.")
				Exit Sub
			Else
				' Before the .ORD file is deleted, it is copied twice: to MSNGR.ORE and to a file
				' named by the work number with no extension.
				CpyFileOverwrite(NetworkDrive & "Orders\" & txtOrdNum.Text & ".ORD", NetworkDrive & "Orders\MSNGR.ORE", True)
				CpyFileOverwrite(NetworkDrive & "Orders\" & txtOrdNum.Text & ".ORD", NetworkDrive & "Orders\" & txtOrdNum.Text, True)
				DeleteFile(NetworkDrive & "Orders\" & txtOrdNum.Text & ".ORD", False)
				Me.Close()
			End If
		End If
		
	End Sub
	
	Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
		
		On Error Resume Next
		' The prompt appears only for unsaved work by a user who can edit. Answering No closes the
		' form without saving, and a failed save keeps the form open.
		If OrderSaved = False And IsUserAllowed(ORDER_ENTRY) = True Then
			Select Case MsgBox("Save Order ?", CShort(MsgBoxStyle.Exclamation) + MsgBoxStyle.YesNo)
				Case MsgBoxResult.Yes
					mnuSave_Click(mnuSave, New System.EventArgs())
					If OrderSaved = False Then
						Exit Sub
					End If
			End Select
		End If
		Me.Close()
		
	End Sub
	
	Public Sub mnuHistory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHistory.Click
		
		On Error Resume Next
		' The form is cleared on entry to and exit from history mode, so an order never carries
		' across modes.
		mnuNew_Click(mnuNew, New System.EventArgs())
		If mnuHistory.Checked = False Then
			Me.Text = TitleText & " - " & "Order Histories"
			mnuHistory.Checked = True
			' In history mode, Save, New and Close are turned off and the item buttons are moved
			' to another position. The Else branch turns Save and New back on only for ORDER_ENTRY
			' users.
			mnuSave.Enabled = False
			mnuNew.Enabled = False
			mnuClose.Enabled = False
			cmdNewItem.Top = VB6.TwipsToPixelsY(9000)
			cmdRemoveItem.Top = VB6.TwipsToPixelsY(9000)
			txtOrdNum.Text = ""
		Else
			Me.Text = TitleText & " - " & "Order Entry"
			mnuHistory.Checked = False
			If IsUserAllowed(ORDER_ENTRY) Then
				mnuSave.Enabled = True
				mnuNew.Enabled = True
			End If
			mnuClose.Enabled = False
			cmdNewItem.Top = VB6.TwipsToPixelsY(3060)
			cmdRemoveItem.Top = VB6.TwipsToPixelsY(3060)
		End If
	End Sub
	
	Public Sub mnuNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNew.Click
		
		Dim j As Short
		On Error Resume Next
		If IsUserAllowed(ORDER_ENTRY) Then
			mnuSave.Enabled = True
		End If
		mnuClose.Enabled = False
		lblTotal.Text = ""
		lblDate.Text = Today
		lblModDate.Text = Today
		Label26.Visible = False
		Label26.Text = ""
		Label28.Visible = False
		txtTakenBy.Text = UserName
		txtOrdNum.Text = ""
		txtNotes.Text = ""
		txtBill.Text = "                                                                       Double-Click here to see                             Customer List"
		txtShip.Text = ""
		txtPO.Text = ""
		txtQuote.Text = ""
		txtBuyer.Text = ""
		txtTel.Text = ""
		txtFOB.Text = ""
		
		lstItem.Items.Clear()
		lstViewAllItems.Items.Clear()
		lstDetails.Items.Clear()
		lstViewDates.Items.Clear()
		lstViewDates.Left = VB6.TwipsToPixelsX(3600)
		lstViewDates.Width = VB6.TwipsToPixelsX(1815)
		lstShip.Items.Clear()
		lstNotes.Items.Clear()
		lstFileBuffer.Items.Clear()
		
		lstViewAllItems.Visible = False
		lstViewDates.Visible = False
		cmdShip.Left = VB6.TwipsToPixelsX(3600)
		cmdShip.Text = "Ship Dates"
		cmdShip.Visible = False
		lstOrderFiles.Visible = False
		' Refills lstItem with 12 " " placeholders, which lstItem_Enter treats as empty fields.
		For j = 0 To 11
			lstItem.Items.Add(" ")
			lstItem.SetSelected(j, False)
		Next j
		lstItem.SelectedIndex = 0
		
		NewWorkNumber()
		' NewWorkNumber runs first; in history mode, Save and Close are then turned off again.
		If mnuHistory.Checked Then
			mnuSave.Enabled = False
			mnuClose.Enabled = False
		End If
		
	End Sub
	
	Public Sub mnuPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrint.Click
		Dim i As Short
		Dim j As Short
		On Error Resume Next
		frmNull.lstTemp.Items.Clear()
		' Builds the printout as plain text lines in frmNull.lstTemp, which SetupPrinter receives
		' at the end.
		frmNull.lstTemp.Items.Add("")
		frmNull.lstTemp.Items.Add("")
		frmNull.lstTemp.Items.Add(CmpnyNm & " Booking Order #" & txtOrdNum.Text & ", Taken " & lblDate.Text)
		frmNull.lstTemp.Items.Add("-------------------------------------------------------------")
		frmNull.lstTemp.Items.Add(lblTaken.Text & " " & txtTakenBy.Text)
		frmNull.lstTemp.Items.Add("Last Modified:  " & lblModDate.Text)
		frmNull.lstTemp.Items.Add("")
		frmNull.lstTemp.Items.Add("Bill To:")
		frmNull.lstTemp.Items.Add(txtBill.Text)
		frmNull.lstTemp.Items.Add("")
		frmNull.lstTemp.Items.Add("Ship To:")
		frmNull.lstTemp.Items.Add(txtShip.Text)
		frmNull.lstTemp.Items.Add("")
		frmNull.lstTemp.Items.Add("PO#    : " & txtPO.Text)
		frmNull.lstTemp.Items.Add("Buyer  : " & txtBuyer.Text)
		frmNull.lstTemp.Items.Add("Tel #  : " & txtTel.Text)
		frmNull.lstTemp.Items.Add("Quote #: " & txtQuote.Text)
		frmNull.lstTemp.Items.Add("F.O.B. : " & txtFOB.Text)
		frmNull.lstTemp.Items.Add("Order Total: $" & lblTotal.Text)
		
		If optTax.Checked = True Then frmNull.lstTemp.Items.Add("Taxable")
		If optNonTax.Checked = True Then frmNull.lstTemp.Items.Add("Non-Taxable")
		
		For i = 0 To lstViewAllItems.Items.Count - 1
			
			frmNull.lstTemp.Items.Add("---------------------------")
			' Setting SelectedIndex raises the change event only when the index actually changes.
			' The direct call makes sure item i's fields, dates and notes are loaded even when it
			' was already selected.
			lstViewAllItems.SelectedIndex = i
			lstViewAllItems_SelectedIndexChanged(lstViewAllItems, New System.EventArgs())
			lstItem.Refresh()
			lstViewDates.Refresh()
			txtNotes.Refresh()
			frmNull.lstTemp.Items.Add("Item #" & Trim(Str(i + 1)) & "   : " & lstItem.Items(0).ToString)
			frmNull.lstTemp.Items.Add("Frequency : " & lstItem.Items(1).ToString)
			frmNull.lstTemp.Items.Add("Line V    : " & lstItem.Items(2).ToString)
			frmNull.lstTemp.Items.Add("VSetpoint : " & lstItem.Items(3).ToString)
			frmNull.lstTemp.Items.Add("Vfwd/Vrfl : " & lstItem.Items(4).ToString)
			frmNull.lstTemp.Items.Add("Cooling   : " & lstItem.Items(5).ToString)
			frmNull.lstTemp.Items.Add("Cust Ref# : " & lstItem.Items(6).ToString)
			frmNull.lstTemp.Items.Add("Accessory : " & lstItem.Items(7).ToString)
			frmNull.lstTemp.Items.Add("Size      : " & lstItem.Items(8).ToString)
			frmNull.lstTemp.Items.Add("Part Num. : " & lstItem.Items(9).ToString)
			' This reads the displayed field, so a user without ORDER_ENTRY gets a blank Unit
			' Price on the printout.
			frmNull.lstTemp.Items.Add("Unit Price: " & lstItem.Items(10).ToString)
			frmNull.lstTemp.Items.Add("Quantity  : " & lstItem.Items(11).ToString)
			frmNull.lstTemp.Items.Add("Ship Dates       Shipped        S/N")
			For j = 0 To lstViewDates.Items.Count - 1
				frmNull.lstTemp.Items.Add(lstViewDates.Items(j))
			Next j
			
			frmNull.lstTemp.Items.Add("Shipping Instruction/Notes:")
			frmNull.lstTemp.Items.Add(txtNotes.Text)
		Next i
		' After the loop, the last printed item stays selected on the form.
		SetupPrinter(Me, frmNull.lstTemp)
	End Sub
End Class
