' Handles saving and numbering of order records for the order-entry form, plus the Enter-key and
' double-click shortcuts on its header fields. The save handler validates the header and builds
' tagged lines in lstFileBuffer, with details, ship dates and notes appended after section
' markers, then writes them to Orders\<work#>.ORD. After a successful write it updates
' CUSTOMER.LST, runs CheckShipDates and copies the order file over MSNGR.ORE. Search and
' txtOrdNum_DoubleClick fill lstOrderFiles from either the Orders folder or its HISTORY subfolder,
' depending on mnuHistory. The customer scroll bar moves the selection in lstCustomers and fills
' the address fields through lstCustomers_DoubleClick.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Partial Friend Class frmOrderEntry
	Inherits System.Windows.Forms.Form

    Public Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click
        ' Runtime errors in this handler are skipped, so the write result has to be checked
        ' through Err further down.
        On Error Resume Next

        ' Checks run in screen order and stop at the first empty field, moving focus there. The
        ' wait cursor is only set once every check has passed.
        If txtTakenBy.Text = "" Then
            txtTakenBy.Focus()
            MsgBox("Enter 'Salesperson' Field")
            Exit Sub
        End If
        If txtOrdNum.Text = "" Then
            txtOrdNum.Focus()
            MsgBox("Enter 'Work#' Field")
            Exit Sub
        End If
        If txtBill.Text = "" Then
            txtBill.Focus()
            MsgBox("Enter 'Bill To' Field")
            Exit Sub
        End If
        If txtPO.Text = "" Then
            txtPO.Focus()
            MsgBox("Enter 'PO#' Field")
            Exit Sub
        End If
        If lstViewAllItems.Items.Count = 0 Then
            lstViewAllItems.Enabled = True
            MsgBox("No Items Entered")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim X As Integer
        'start
        Dim TempWork As String
        ' The work number is captured once, so the file name, OrderToLoad and the MSNGR.ORE copy
        ' all use the same value.
        TempWork = txtOrdNum.Text

        lstFileBuffer.Items.Clear()

        ' Each header line starts with an 8-character tag such as "-PO#   -". Search matches
        ' records by these tags and reads the value from character 9 onward.
        lstFileBuffer.Items.Add("-DATE  -" & lblDate.Text)
        lstFileBuffer.Items.Add("-MODDAT-" & Today)
        lblModDate.Text = Today
        lstFileBuffer.Items.Add("-SLSPSN-" & txtTakenBy.Text)
        lstFileBuffer.Items.Add("-WORK# -" & txtOrdNum.Text)
        ' Bill-to and ship-to go through BufferText, as UpdateCustomerList does when it builds
        ' customer entries from the same fields.
        lstFileBuffer.Items.Add("-BILLTO-" & BufferText("" & txtBill.Text))
        lstFileBuffer.Items.Add("-SHIPTO-" & BufferText("" & txtShip.Text))
        lstFileBuffer.Items.Add("-PO#   -" & txtPO.Text)
        lstFileBuffer.Items.Add("-BUYER -" & txtBuyer.Text)
        lstFileBuffer.Items.Add("-BYRTEL-" & txtTel.Text)
        lstFileBuffer.Items.Add("-QUOTE#-" & txtQuote.Text)
        lstFileBuffer.Items.Add("-F.O.B.-" & txtFOB.Text)

        ' The two tax flags are written independently. The option handlers below keep at most one
        ' of them checked, so a file can hold YES/NO, NO/YES or NO/NO.
        If optTax.Checked = True Then
            lstFileBuffer.Items.Add("-TAXABL-YES")
        Else
            lstFileBuffer.Items.Add("-TAXABL-NO")
        End If
        If optNonTax.Checked = True Then
            lstFileBuffer.Items.Add("-NONTAX-YES")
        Else
            lstFileBuffer.Items.Add("-NONTAX-NO")
        End If
        'now add in the details
        'start the details block
        lstFileBuffer.Items.Add("-DETAIL-")
        ' A section is a marker line followed by the rows of the source list, copied unchanged.
        ' There is no end marker; the next marker line ends the section.
        For X = 0 To lstDetails.Items.Count - 1
            lstFileBuffer.Items.Add(lstDetails.Items(X))
        Next X
        'add the shipping dates
        lstFileBuffer.Items.Add("-SHPDTS-")
        For X = 0 To lstShip.Items.Count - 1
            lstFileBuffer.Items.Add(lstShip.Items(X))
        Next X

        'now add in the notes
        lstFileBuffer.Items.Add("-NOTES -")
        For X = 0 To lstNotes.Items.Count - 1
            lstFileBuffer.Items.Add(lstNotes.Items(X))
        Next X

        ' Clearing Err here means any error suppressed earlier is not taken for a failed write.
        Err.Clear()
        WriteFileList(NetworkDrive & "Orders\" & TempWork & ".ORD", lstFileBuffer, False)
        If Err.Number <> 0 Then
            Cursor.Current = Cursors.Default
            MsgBox("Order could not be saved: " & Err.Description)
            Exit Sub
        End If
        ' OrderToLoad is set only once the write has succeeded.
        OrderToLoad = TempWork & ".ORD"

        UpdateCustomerList()
        CheckShipDates()

        'now copy the completed file to the message directory

        CpyFileOverwrite(NetworkDrive & "Orders\" & TempWork & ".ORD", NetworkDrive & "Orders\MSNGR.ORE", True)

        ' By this point the order has also been copied over Orders\MSNGR.ORE. OrderSaved is set
        ' only after every earlier step has run.
        Cursor.Current = Cursors.Default
        OrderSaved = True
    End Sub

    'New can't start until order saved becasue we track
    'order numbers with Order files.
    Private Sub NewWorkNumber()
        ' The next work number is the highest numeric file name in Orders or Orders\HISTORY, plus
        ' one. For example, 1040.ORD in Orders and 1052.ORD in HISTORY give 1053.
        On Error Resume Next
        Dim LastNum As Integer
        Dim WorkOrder As String
        Dim WorkString As String
        Dim FileName As String

        'start
        WorkOrder = UCase(fdir(NetworkDrive & "Orders\*.ORD"))

        ' An empty fdir result returns before any number is computed, and txtOrdNum keeps its old
        ' text.
        If WorkOrder = "" Then
            MsgBox("Can't find any order files.")
            Exit Sub
        End If

        LastNum = 0
        For Each FileName In My.Computer.FileSystem.GetFiles(NetworkDrive & "Orders\", FileIO.SearchOption.SearchTopLevelOnly, "*.ORD")

            'while more stuff
            WorkString = UCase(getfilefrompath(FileName))
            ' Val reads only the leading number, so "1052.ORD" gives 1052, and a name without
            ' leading digits gives 0 and cannot raise the maximum.
            If LastNum < Val(WorkString) Then LastNum = Val(WorkString)
        Next

        WorkOrder = UCase(fdir(NetworkDrive & "Orders\HISTORY\*.ORD"))

        If WorkOrder = "" Then
            MsgBox("Can't find any History order files.")
            Exit Sub
        End If

        Dim TempNum As Integer
        TempNum = 0

        For Each FileName In My.Computer.FileSystem.GetFiles(NetworkDrive & "Orders\HISTORY\", FileIO.SearchOption.SearchTopLevelOnly, "*.ORD")

            'while more stuff
            WorkString = UCase(getfilefrompath(FileName))

            If TempNum < Val(WorkString) Then TempNum = Val(WorkString)
        Next
        ' Keeping the larger of the two maxima means a number already moved to history is never
        ' handed out again.
        If TempNum > LastNum Then LastNum = TempNum

        'always increment last number by 1 to get next #
        LastNum = LastNum + 1
        ' Str puts a leading space before a positive number (" 1053"), and Trim removes it.
        txtOrdNum.Text = Trim(Str(LastNum))
    End Sub
    Private Sub optNonTax_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNonTax.CheckedChanged
        On Error Resume Next
        If optNonTax.Checked Then
            On Error Resume Next
            optTax.Checked = False
        End If
    End Sub
    Private Sub optNonTax_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles optNonTax.MouseUp
        On Error Resume Next
        If optNonTax.Checked = True Then
            MsgBox("Do we have Tax ID on file?")
        End If
    End Sub

    'Search will search order file history for an 8 number Wo / PO
    'sorts thru the list; returns if not found
    Private Sub Search(ByRef X As Short, ByRef Y As Short, ByRef key As String)
        ' X and Y are in twips and position lstOrderFiles. Each file in the chosen folder is
        ' loaded whole into lstFileBuffer and scanned for a line starting with the 8-character
        ' key.
        On Error Resume Next
        Dim MyWindow As String
        Dim X1 As Integer
        Dim TempFileNum As Integer

        lstOrderFiles.Items.Clear()
        lstOrderFiles.Visible = True
        lstOrderFiles.Top = VB6.TwipsToPixelsY(Y)
        lstOrderFiles.Left = VB6.TwipsToPixelsX(X)

        If mnuHistory.Checked = True Then
            MyWindow = UCase(fdir(NetworkDrive & "Orders\HISTORY\*.ORD"))
        Else
            MyWindow = UCase(fdir(NetworkDrive & "Orders\*.ORD"))
        End If
        Do

            If MyWindow <> "" Then

                lstFileBuffer.Items.Clear()
                TempFileNum = FreeFile()

                If mnuHistory.Checked = True Then
                    LoadfiletoList(NetworkDrive & "Orders\HISTORY\" & MyWindow, lstFileBuffer)
                Else
                    LoadfiletoList(NetworkDrive & "Orders\" & MyWindow, lstFileBuffer)
                End If

                ' Only lines longer than 8 characters are compared, so a tag with an empty value
                ' never counts as a match. The first matching line ends the scan.
                For X1 = 0 To lstFileBuffer.Items.Count - 1
                    'moves to files
                    If Len(lstFileBuffer.Items(X1)) > 8 Then
                        If Strings.Left(lstFileBuffer.Items(X1).ToString, 8) = key Then Exit For
                    End If
                Next
                'adds file to to lbox with PO#

                If X1 <> lstFileBuffer.Items.Count Then

                    ' When a match is found, X1 is below the item count. For key "-PO#   -" and
                    ' line "-PO#   -A123" in 1052.ORD, the entry is "A123", then TB twice, then
                    ' "1052.ORD".
                    lstOrderFiles.Items.Add(Mid(lstFileBuffer.Items(X1).ToString, 9, Len(lstFileBuffer.Items(X1)) - 8) & TB & TB & MyWindow)

                End If
                'moves to next files
                MyWindow = UCase(ndir())

            Else
                ' The loop ends at the first empty file name.
                Exit Do
            End If


        Loop
        lstOrderFiles.Focus()
    End Sub
    Private Sub optTax_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTax.CheckedChanged
        On Error Resume Next
        If optTax.Checked Then
            ' Clearing the other option keeps the two tax choices mutually exclusive while still
            ' allowing neither to be set.
            optNonTax.Checked = False
        End If
    End Sub
    Private Sub txtBill_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBill.DoubleClick
        On Error Resume Next

        'Bill to / ship to customer list pulls a double click item
        'and fills the txt boxes with whole content
        lstCustomers.Visible = True
        ' The customer list is reloaded from disk on every double-click, so entries saved from
        ' other sessions appear.
        LoadfiletoList(NetworkDrive & "Orders\CUSTOMER.LST", lstCustomers)

        If lstCustomers.Items.Count > 0 Then
            VScroll1.Visible = True
            ' A scroll bar's highest reachable value is Maximum minus LargeChange plus 1. That
            ' makes it Count - 1, the last list index. For example, 20 customers with LargeChange
            ' 10 give Maximum 28 and top value 19.
            VScroll1.Maximum = lstCustomers.Items.Count - 1 + VScroll1.LargeChange - 1
            lstCustomers.Focus()
            lstCustomers.SetSelected(0, True)
            ' The first customer is selected and the double-click handler is called directly, so
            ' the address fields are filled at once.
            lstCustomers_DoubleClick(lstCustomers, New System.EventArgs())
            VScroll1.Focus()
            mnuDelCust.Enabled = True
        End If
    End Sub
    Private Sub txtBuyer_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBuyer.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        ' Enter moves focus along the header chain: TakenBy to Bill, PO to Buyer to Tel to Quote
        ' to FOB, then lstItem.
        If KeyAscii = 13 Then txtTel.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtFOB_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFOB.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If KeyAscii = 13 Then lstItem.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtNotes_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtNotes.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim WorkStr As String
        Dim X As Integer
        On Error Resume Next

        'allows notes to have empty line
        If KeyCode = 13 And Len(txtNotes.Text) < 3 Then
            ' Enter in a box holding fewer than three characters just clears it and stores no
            ' note.
            txtNotes.Text = ""

            Exit Sub
        End If
        ' The key is the ten lstItem values joined by "/" plus TempPrice. It must match a line in
        ' lstNotes exactly for the note to attach to that item.
        WorkStr = lstItem.Items(0).ToString & "/" & lstItem.Items(1).ToString & "/" & lstItem.Items(2).ToString & "/" & lstItem.Items(3).ToString & "/" & lstItem.Items(4).ToString & "/" & lstItem.Items(5).ToString & "/" & lstItem.Items(6).ToString & "/" & lstItem.Items(7).ToString & "/" & lstItem.Items(8).ToString & "/" & lstItem.Items(9).ToString & "/" & TempPrice
        For X = 0 To lstNotes.Items.Count - 1
            If lstNotes.Items(X).ToString = WorkStr Then
                Exit For
            End If
        Next X
        ' If no line matches, X equals the count and nothing is stored.
        If X < lstNotes.Items.Count Then
            X = X + 1
            If X < lstNotes.Items.Count Then
                ' A line right after the item that starts with TB is taken as that item's note and
                ' replaced. Otherwise a new note line is inserted there, or appended if the item
                ' line is last.
                If Strings.Left(lstNotes.Items(X).ToString, 1) = TB Then
                    VB6.SetItemString(lstNotes, X, TB & BufferText("" & txtNotes.Text))
                Else
                    lstNotes.Items.Insert(X, TB & BufferText("" & txtNotes.Text))
                End If
            Else
                lstNotes.Items.Add(TB & BufferText("" & txtNotes.Text))
            End If
        End If
    End Sub
    Private Sub txtOrdNum_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOrdNum.DoubleClick
        On Error Resume Next

        'double click txt ordnum pulls all the order files to make
        'an order quicker
        Dim TempWin As String


        lstOrderFiles.Items.Clear()
        lstOrderFiles.Visible = True
        ' The list is placed at fixed twip coordinates converted to pixels.
        lstOrderFiles.Top = VB6.TwipsToPixelsY(600)
        lstOrderFiles.Left = VB6.TwipsToPixelsX(5400)

        If mnuHistory.Checked = True Then
            TempWin = UCase(fdir(NetworkDrive & "Orders\HISTORY\*.ORD"))
        Else
            TempWin = UCase(fdir(NetworkDrive & "Orders\*.ORD"))
        End If
        Do

            If TempWin <> "" Then

                ' Each entry is the file name minus its 4-character extension, then TB twice, then
                ' the full name. For example, "1052.ORD" lists as "1052".
                lstOrderFiles.Items.Add(Strings.Left(TempWin, Len(TempWin) - 4) & TB & TB & TempWin)

                'moves to next files
                TempWin = UCase(ndir())

            Else
                Exit Do
            End If


        Loop
        lstOrderFiles.Focus()
    End Sub
    Private Sub txtOrdNum_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtOrdNum.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

        ' Enter in the work-number box loads an order only in history mode.
        If mnuHistory.Checked = True Then
            If KeyCode = 13 Then
                ' OrderToLoad is set first. The form is then reset through mnuNew_Click, and only
                ' after that is LoadOrder called.
                If System.IO.File.Exists(NetworkDrive & "Orders\HISTORY\" & Trim(txtOrdNum.Text) & ".ORD") Then
                    OrderToLoad = Trim(txtOrdNum.Text) & ".ORD"
                    mnuNew_Click(mnuNew, New System.EventArgs())
                    LoadOrder()
                Else
                    MsgBox("Order number " & txtOrdNum.Text & " not found in history files.")
                End If
            End If
        End If
    End Sub
    Private Sub txtPO_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPO.Enter
        On Error Resume Next
        VScroll1.Visible = False
    End Sub
    Private Sub txtPO_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPO.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If KeyAscii = 13 Then txtBuyer.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtQuote_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQuote.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If KeyAscii = 13 Then txtFOB.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtShip_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtShip.DoubleClick
        On Error Resume Next
        ' Ship-to shares the bill-to customer picker.
        txtBill_DoubleClick(txtBill, New System.EventArgs())
    End Sub
    Private Sub txtTakenBy_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTakenBy.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If KeyAscii = 13 Then txtBill.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtTel_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTel.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If KeyAscii = 13 Then txtQuote.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub UpdateCustomerList()
        On Error Resume Next

        'if customer doesnt exist it updates the CUSTOMER.LST with
        'combined billto/shipto info
        Dim X As Integer
        Dim WorkStr As String

        'start
        LoadfiletoList(NetworkDrive & "Orders\CUSTOMER.LST", lstCustomers)
        ' A customer entry is the BufferText form of bill-to, then TB, then the BufferText form of
        ' ship-to. Only an exact match of this combined string counts as an existing customer.
        WorkStr = txtBill.Text

        For X = 0 To lstCustomers.Items.Count - 1
            If BufferText(WorkStr) & TB & BufferText("" & txtShip.Text) = lstCustomers.Items(X).ToString Then
                'cust found
                VScroll1.Maximum = lstCustomers.Items.Count - 1 + VScroll1.LargeChange - 1
                Exit Sub
            End If
        Next X
        ' A new entry is appended, and the whole list is written back to CUSTOMER.LST.
        lstCustomers.Items.Add(BufferText(WorkStr) & TB & BufferText("" & txtShip.Text))
        WriteFileList(NetworkDrive & "Orders\CUSTOMER.LST", lstCustomers, False)

        VScroll1.Maximum = lstCustomers.Items.Count - 1 + VScroll1.LargeChange - 1
    End Sub
    Private Sub VScroll1_Change(ByVal newScrollValue As Integer)
        On Error Resume Next
        ' The scroll value is used directly as the list index, which the Maximum setting limits to
        ' Count - 1.
        lstCustomers.SetSelected(newScrollValue, True)
        lstCustomers_DoubleClick(lstCustomers, New System.EventArgs())
    End Sub
    Private Sub VScroll1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VScroll1.Leave
        On Error Resume Next
        ' Leaving the scroll bar hides it and disables customer deletion, which
        ' txtBill_DoubleClick had enabled.
        VScroll1.Visible = False
        mnuDelCust.Enabled = False
    End Sub
    Private Sub VScroll1_Scroll_Renamed(ByVal newScrollValue As Integer)
        On Error Resume Next
        VScroll1_Change(newScrollValue)
    End Sub
    Private Sub VScroll1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VScroll1.Scroll
        ' Both dragging the thumb and the end of a scroll select the customer at the new value.
        ' Other scroll event types are ignored.
        Select Case eventArgs.Type
            Case System.Windows.Forms.ScrollEventType.ThumbTrack
                VScroll1_Scroll_Renamed(eventArgs.NewValue)
            Case System.Windows.Forms.ScrollEventType.EndScroll
                VScroll1_Change(eventArgs.NewValue)
        End Select
    End Sub

End Class
