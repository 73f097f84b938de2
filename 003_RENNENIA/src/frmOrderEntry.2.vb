' Order entry form logic that keeps each order line item as a block of twelve consecutive entries
' in lstDetails. The same item also appears as a "/"-joined key in lstViewAllItems, and as a
' header line followed by tab-prefixed lines in lstShip (ship dates) and lstNotes (notes).
' LoadOrder fills these lists from a tagged order file, cmdNewItem_Click appends the item being
' edited in lstItem, and cmdRemoveItem_Click deletes one item from all four lists. After each
' change CalculateTotal recomputes the displayed total, and CheckShipDates decides whether the
' Close menu is enabled.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmOrderEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sums price times quantity over every twelve-entry block, reading unit price from offset 10
    ''' and quantity from offset 11. For example, blocks with 100 x 3 and 50 x 2 give 400. Users
    ''' without ORDER_ENTRY rights leave the label unchanged.
    ''' </summary>
    Private Sub CalculateTotal()
        On Error Resume Next
        Dim a As Integer
        Dim iTotal As Integer
        Dim iStart, iEnd As Integer

        If IsUserAllowed(ORDER_ENTRY) = False Then
            Exit Sub
        End If
        iTotal = 0
        iStart = 0
        ' The block count comes from the list count divided by 12, so 24 entries give iEnd = 1 and
        ' two blocks, while an empty list gives -1 and no pass.
        iEnd = (lstDetails.Items.Count / 12) - 1
        For a = iStart To iEnd
            iTotal = iTotal + (Val(lstDetails.Items(a * 12 + 11)) * Val(lstDetails.Items(a * 12 + 10)))
        Next a
        ' Str puts a leading space before a non-negative number, so 400 displays as " 400".
        lblTotal.Text = Str(iTotal)
    End Sub
    ''' <summary>
    ''' Selects each item in turn and runs the list's selection handler, then checks the
    ''' lstViewDates entries. Close becomes enabled only if every entry for every item has at least
    ''' 15 characters, the user has ORDER_ENTRY rights, and history mode is off.
    ''' </summary>
    Private Sub CheckShipDates()
        On Error Resume Next
        Dim i, j As Integer

        For i = 0 To lstViewAllItems.Items.Count - 1
            lstViewAllItems.SelectedIndex = i
            lstViewAllItems_SelectedIndexChanged(lstViewAllItems, New System.EventArgs())
            ' Lets the form process pending messages so the selection change is handled before
            ' lstViewDates is read.
            System.Windows.Forms.Application.DoEvents()
            mnuClose.Enabled = False
            For j = 0 To lstViewDates.Items.Count - 1
                If Len(lstViewDates.Items(j)) < 15 Then
                    ' A short entry ends the check early and leaves Close disabled from the line
                    ' above.
                    Exit Sub
                End If
            Next j
        Next i
        If IsUserAllowed(ORDER_ENTRY) = True And mnuHistory.Checked = False Then
            mnuClose.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Rejects an item whose twelve fields all match an existing block; otherwise appends it to
    ''' lstDetails, lstViewAllItems, lstShip and lstNotes, then resets the editor for the next item.
    ''' </summary>
    Private Sub cmdNewItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewItem.Click
        On Error Resume Next

        Dim i As Integer
        Dim strConcat As String
        Dim j, Start, Ending As Integer

        ' With fewer than 12 entries there is no complete block to compare against, so the
        ' duplicate check is skipped.
        If lstDetails.Items.Count > 11 Then
            Start = 0
            Ending = (lstDetails.Items.Count / 12) - 1
            For j = Start To Ending
                For i = 0 To 11
                    If lstItem.Items(i).ToString <> lstDetails.Items(j * 12 + i).ToString Then
                        Exit For
                    End If
                Next i
                ' The inner For leaves i at 12 only when no field differed; any mismatch exits
                ' with i below 12.
                If i = 12 Then
                    MsgBox("Duplicate Item Exists")
                    cmdNewItem.Visible = False
                    Exit Sub
                End If
            Next j
        End If
        ' The key joins fields 0 through 10 with "/" and leaves out the quantity.
        ' cmdRemoveItem_Click rebuilds the same key to find this item's header lines in lstShip
        ' and lstNotes.
        strConcat = lstItem.Items(0).ToString + "/" + lstItem.Items(1).ToString + "/" + lstItem.Items(2).ToString + "/" + lstItem.Items(3).ToString + "/" + lstItem.Items(4).ToString + "/" + lstItem.Items(5).ToString + "/" + lstItem.Items(6).ToString + "/" + lstItem.Items(7).ToString + "/" + lstItem.Items(8).ToString + "/" + lstItem.Items(9).ToString + "/" + lstItem.Items(10).ToString
        lstViewAllItems.Items.Add(strConcat)

        For i = 0 To 11
            lstDetails.Items.Add(lstItem.Items(i).ToString)
        Next i
        ' Each ship date goes under the key line with a TB prefix, which is how removal tells an
        ' item's own lines from the next item's header.
        lstShip.Items.Add(strConcat)
        For i = 0 To lstViewDates.Items.Count - 1
            lstShip.Items.Add(TB + lstViewDates.Items(i).ToString)
        Next i

        lstNotes.Items.Add(strConcat)
        lstNotes.Items.Add(TB + txtNotes.Text)

        CalculateTotal()
        cmdNewItem.Visible = False

        lstItem.Items.Clear()

        ' Refills the editor with twelve single-space placeholders so indexes 0 to 11 exist for
        ' the next edit and for the duplicate comparison.
        For i = 0 To 11
            lstItem.Items.Add(" ")
        Next i

        'Show and Clear Items List
        lstViewAllItems.Visible = True
        Label28.Visible = True
        lstViewDates.Visible = False
        cmdShip.Visible = False
        Label26.Visible = False
        lstViewDates.Items.Clear()
        txtNotes.Text = ""

        lstItem.Focus()
        lstItem.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Deletes the item whose index is held in Item from every list. The lstShip and lstNotes
    ''' entries are located by the key rebuilt from the fields still shown in lstItem.
    ''' </summary>
    Private Sub cmdRemoveItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveItem.Click
        On Error Resume Next
        Dim Target As String
        Dim i, Start, Ending As Integer

        For i = 0 To 11
            ' Removing at the same index twelve times works because later entries shift down each
            ' time. With Item = 1, indexes 12 through 23 are removed.
            lstDetails.Items.RemoveAt((Item * 12))
        Next i
        lstViewAllItems.Items.RemoveAt(Item)

        Target = lstItem.Items(0).ToString + "/" + lstItem.Items(1).ToString + "/" + lstItem.Items(2).ToString + "/" + lstItem.Items(3).ToString + "/" + lstItem.Items(4).ToString + "/" + lstItem.Items(5).ToString + "/" + lstItem.Items(6).ToString + "/" + lstItem.Items(7).ToString + "/" + lstItem.Items(8).ToString + "/" + lstItem.Items(9).ToString + "/" + lstItem.Items(10).ToString

        Start = 0
        Ending = lstShip.Items.Count - 1
        For i = Start To Ending
            If lstShip.Items(i).ToString = Target Then
                Exit For
            End If
        Next i

        ' If no line matched, the For loop leaves i equal to the count and nothing is removed.
        ' Otherwise the header goes first, then each following TB-prefixed line until the next
        ' header or the end of the list.
        If i < lstShip.Items.Count Then
            lstShip.Items.RemoveAt(i)
            While i < lstShip.Items.Count
                If VB.Left(lstShip.Items.Item(i).ToString, 1) = TB Then
                    lstShip.Items.RemoveAt(i)
                Else
                    Exit While
                End If
            End While
        End If

        Start = 0
        Ending = lstNotes.Items.Count - 1
        For i = Start To Ending
            If lstNotes.Items(i).ToString = Target Then
                Exit For
            End If
        Next i

        ' Uses the same header-then-tab-lines removal as lstShip, applied to the notes list.
        If i < lstNotes.Items.Count Then
            lstNotes.Items.RemoveAt(i)
            While i < lstNotes.Items.Count
                If VB.Left(lstNotes.Items.Item(i).ToString, 1) = TB Then
                    lstNotes.Items.RemoveAt(i)
                Else
                    Exit While
                End If
            End While
        End If

        CalculateTotal()
        lstItem.Items.Clear()
        For i = 0 To 11
            lstItem.Items.Add(" ")
        Next i

        lstViewDates.Items.Clear()
        lstViewDates.Visible = False
        cmdShip.Visible = False
        txtNotes.Text = ""
        Label26.Visible = False
        cmdNewItem.Visible = False
        cmdRemoveItem.Visible = False
        ' Fewer than 12 entries means no complete item remains, so the item list and its label are
        ' hidden.
        If lstDetails.Items.Count < 12 Then
            lstViewAllItems.Visible = False
            Label28.Visible = False
        End If
        lstItem.Focus()
        lstItem.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Toggles between two layouts, using the list's current left edge of 1560 twips to tell which
    ''' one is showing. At 1560, it switches to the narrow "Items" layout at 3600 twips with the
    ''' button reading "Ship Dates". From any other position, it switches to the wide "S/N" layout
    ''' at 1560 twips with the button reading "Projected", and it hides the add and remove buttons.
    ''' </summary>
    Private Sub cmdShip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShip.Click
        On Error Resume Next

        If VB6.PixelsToTwipsX(lstViewDates.Left) = 1560 Then
            lstViewDates.Left = VB6.TwipsToPixelsX(3600)
            lstViewDates.Width = VB6.TwipsToPixelsX(1815)
            Label26.Text = ""
            Label28.Text = "Items"
            Label28.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC00000)
            Label29.Text = "Details:"
            Label29.ForeColor = System.Drawing.ColorTranslator.FromOle(&H4000)
            Shape2.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Transparent
            Shape8.Visible = True
            cmdShip.Left = VB6.TwipsToPixelsX(3600)
            cmdShip.Text = "Ship Dates"
        Else
            lstViewDates.Left = VB6.TwipsToPixelsX(1560)
            lstViewDates.Width = VB6.TwipsToPixelsX(5535)
            Label26.Text = "                           Actual"
            cmdRemoveItem.Visible = False
            cmdNewItem.Visible = False
            Label28.Text = "S/N"
            Label28.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC000C0)
            Label29.Text = "Ship Dates"
            Label29.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC000C0)
            Shape2.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
            Shape8.Visible = False
            cmdShip.Left = VB6.TwipsToPixelsX(1560)
            cmdShip.Text = "Projected"
        End If

    End Sub
    ''' <summary>
    ''' Shows the form before initializeform runs, then clears the per-order flags. It loads the
    ''' order named by OrderToLoad, or starts a new order through mnuNew_Click when no order is
    ''' named and the user has ORDER_ENTRY rights.
    ''' </summary>
    Private Sub frmOrderEntry_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        Me.Show()
        initializeform(Me)

        ' Close stays disabled until CheckShipDates enables it.
        Me.Height = 575

        lstViewDates.Items.Clear()
        OrderSaved = False
        Label26.Text = ""
        mnuClose.Enabled = False
        ChangeShipDates = False
        ReadyToEnterItem = False

        If OrderToLoad <> "" Then
            LoadOrder()
        Else
            If IsUserAllowed(ORDER_ENTRY) = True Then
                mnuNew.Enabled = True
                mnuNew_Click(mnuNew, New System.EventArgs())
            End If
        End If

    End Sub
    Private Sub frmOrderEntry_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next

        ' Restores the back colour of the main form's Orders button when this form closes.
        frmPDM.cmdOrders.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

    End Sub
    Private Sub Label12_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label12.DoubleClick
        On Error Resume Next
        frmPrice.Show()
    End Sub
    Private Sub Label14_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label14.DoubleClick
        On Error Resume Next
        ' The Search calls pass a position in twips and the same eight-character record tag that
        ' LoadOrder reads from the order file.
        Search(240, 540, "-DATE  -")
    End Sub
    Private Sub Label16_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label16.DoubleClick
        On Error Resume Next
        ' Double-clicking this label does the same as double-clicking the order number box.
        txtOrdNum_DoubleClick(txtOrdNum, New System.EventArgs())
    End Sub
    Private Sub Label20_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label20.DoubleClick
        On Error Resume Next
        Search(240, 780, "-BILLTO-")
    End Sub
    Private Sub Label22_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label22.DoubleClick
        On Error Resume Next
        Search(240, 2520, "-BUYER -")
    End Sub
    Private Sub Label23_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label23.Click
        On Error Resume Next
        Search(240, 2880, "-BYRTEL-")
    End Sub
    Private Sub Label24_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label24.DoubleClick
        On Error Resume Next
        Search(240, 2160, "-PO#   -")
    End Sub
    Private Sub Label25_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label25.Click
        On Error Resume Next
        Search(5640, 2160, "-QUOTE#-")
    End Sub
    ''' <summary>
    ''' Reads the order file into lstFileBuffer and sends each tagged line to its field or list. It
    ''' then rebuilds lstViewAllItems, the total and the Close state. History mode reads from the
    ''' HISTORY subfolder and turns off saving and closing.
    ''' </summary>
    Private Sub LoadOrder()
        On Error Resume Next

        Dim i As Integer 'Used as a Loop Counter
        Dim j As Integer 'Used as a Loop Counter to allow for a Loop within a Loop
        Dim k As Integer
        Dim strFilePath As String
        Dim strLine As String

        Dim ff As Integer
        lstViewDates.Items.Clear()

        If mnuHistory.Checked = True Then
            mnuSave.Enabled = False
            mnuClose.Enabled = False
        Else
            If IsUserAllowed(ORDER_ENTRY) = True Then
                mnuSave.Enabled = True
                mnuDelete.Enabled = True
            End If
        End If

        'Find if file Exists
        ff = FreeFile()
        If mnuHistory.Checked = True Then
            strFilePath = NetworkDrive + "Orders\HISTORY\" + OrderToLoad
        Else
            strFilePath = NetworkDrive + "Orders\" + OrderToLoad
        End If

        ' A missing file ends the load with only a message and the default cursor restored, so the
        ' fields keep their current contents.
        If Not System.IO.File.Exists(strFilePath) Then
            MsgBox("Can't find Order File: " + strFilePath)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        LoadfiletoList(strFilePath, lstFileBuffer)

        'Fill Lists and Buffer; Will Buffer contain all the Data in event of New Items and Prices
        If lstFileBuffer.Items.Count > 5 Then
            ' i runs from 1, so Items(i - 1) is the current line. The first eight characters are
            ' the tag, and Mid from position 9 returns the rest. For example, "-PO#   -12345"
            ' gives "12345".
            For i = 1 To lstFileBuffer.Items.Count
                If VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-DATE  -" Then
                    lblDate.Text = Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8)
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-MODDAT-" Then
                    lblModDate.Text = Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8)
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-SLSPSN-" Then
                    txtTakenBy.Text = Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8)
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-WORK# -" Then
                    txtOrdNum.Text = Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8)
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-BILLTO-" Then
                    txtBill.Text = AntiBufferText(Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8))
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-SHIPTO-" Then
                    txtShip.Text = AntiBufferText(Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8))
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-PO#   -" Then
                    txtPO.Text = Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8)
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-BUYER -" Then
                    txtBuyer.Text = Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8)
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-BYRTEL-" Then
                    txtTel.Text = Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8)
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-QUOTE#-" Then
                    txtQuote.Text = Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8)
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-F.O.B.-" Then
                    txtFOB.Text = Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8)
                    ' Both tax options are cleared here so that the -TAXABL- and -NONTAX- lines
                    ' after it decide their state alone.
                    optTax.Checked = False
                    optNonTax.Checked = False
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-TAXABL-" Then
                    If Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8) = "YES" Then
                        optTax.Checked = True
                    Else
                        optTax.Checked = False
                    End If
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-NONTAX-" Then
                    If Mid(lstFileBuffer.Items(i - 1).ToString, 9, Len(lstFileBuffer.Items(i - 1)) - 8) = "YES" Then
                        optNonTax.Checked = True
                    Else
                        optNonTax.Checked = False
                    End If
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-DETAIL-" Then
                    ' Copies lines after the tag until the next line is -SHPDTS-. The loop stops
                    ' with i on that line's 0-based index, so Next i makes it the current line and
                    ' the -SHPDTS- branch handles it. This requires the sections to appear in the
                    ' order DETAIL, SHPDTS, NOTES.
                    While VB.Left(lstFileBuffer.Items(i).ToString, 8) <> "-SHPDTS-"
                        lstDetails.Items.Add(lstFileBuffer.Items(i))
                        i = i + 1
                    End While
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-SHPDTS-" Then
                    While VB.Left(lstFileBuffer.Items(i).ToString, 8) <> "-NOTES -"
                        lstShip.Items.Add(lstFileBuffer.Items(i))
                        i = i + 1
                    End While
                ElseIf VB.Left(lstFileBuffer.Items(i - 1).ToString, 8) = "-NOTES -" Then
                    ' Notes run to the end of the buffer, so -NOTES - must be the last section.
                    While (i + 1) <= lstFileBuffer.Items.Count
                        lstNotes.Items.Add(lstFileBuffer.Items(i))
                        i = i + 1
                    End While
                End If
            Next i
        End If

        lstViewAllItems.Visible = True
        Label28.Visible = True
        ' Lists the first field of each twelve-entry block, so j takes the values 0, 12, 24 and so
        ' on.
        For j = 0 To lstDetails.Items.Count - 1 Step 12
            lstViewAllItems.Items.Add(lstDetails.Items(j))
        Next j

        CalculateTotal()
        CheckShipDates()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Splits the chosen customer entry at its first TB character. The text before it goes to the
    ''' bill-to box and the text after it to the ship-to box, each through AntiBufferText. For
    ''' example, "A" TB "B" gives i = 2, Left(…, 1) = "A" and Mid(…, 3, 1) = "B".
    ''' </summary>
    Private Sub lstCustomers_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCustomers.DoubleClick
        On Error Resume Next
        Dim i As Integer
        Dim j As Integer
        Dim strSearchfor As String

        strSearchfor = TB
        For i = 1 To Len(lstCustomers.Items(lstCustomers.SelectedIndex).ToString)
            If Mid(lstCustomers.Items(lstCustomers.SelectedIndex).ToString, i, 1) = strSearchfor Then
                Exit For
            End If
        Next i

        ' With no tab the loop ends at length + 1, and both boxes are left unchanged.
        If i > Len(lstCustomers.Items(lstCustomers.SelectedIndex)) Then
            Exit Sub
        End If

        txtBill.Text = AntiBufferText(VB.Left(lstCustomers.Items(lstCustomers.SelectedIndex).ToString, i - 1))
        txtShip.Text = AntiBufferText(Mid(lstCustomers.Items(lstCustomers.SelectedIndex).ToString, i + 1, Len(lstCustomers.Items(lstCustomers.SelectedIndex).ToString) - i))

    End Sub
    ''' <summary>
    ''' Opens the text input form and titles it after the field being edited at the selected index,
    ''' following the twelve-field item layout. An index outside 0 to 11 leaves the title unchanged.
    ''' </summary>
    Private Sub lstItem_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstItem.DoubleClick
        On Error Resume Next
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
            frmTextInput.Text = CmpnyNm + " Part Number"
        ElseIf lstItem.SelectedIndex = 10 Then
            frmTextInput.Text = "Unit Price"
        ElseIf lstItem.SelectedIndex = 11 Then
            frmTextInput.Text = "Quantity"
        End If

    End Sub
End Class
