Imports System.Windows.Forms
Imports RENNENIA

''' <summary>Order entry (frmOrderEntry with frmTextInput, frmDateEnter and frmPrice).</summary>
Public Class OrderEntryTests
    Implements IDisposable

    Private ReadOnly T As String = PDM1.TB
    ''' <summary>
    ''' The default-instance collection is kept, so frmTextInput, frmPrice and frmOrderEntry reached
    ''' through it are the same windows the program's own code uses.
    ''' </summary>
    Private ReadOnly App As RENNENIA.My.MyProject.MyForms = RENNENIA.My.MyProject.Forms
    Private ReadOnly Dir As String

    Public Sub New()
        ' Order entry is a licence feature; the data folder then gets Orders and Orders\HISTORY.
        PDM1.SALES_ENTRY = True
        ' The folder path returned here is the base that Read joins its relative names to.
        Dir = NewDataFolder("ORDERS", ORDER_ENTRY)
        ' The print test expects this name at the start of the order heading.
        PDM1.CmpnyNm = "BELVOFEN"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Settle()
        ' Every window but the main one is closed, since closing the main window ends the program;
        ' DoEvents then lets the close messages run.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf f IsNot frmPDM Then f.Close()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>The order window as the Orders button opens it; on an empty Orders folder it says so.</summary>
    Private Function OrderEntry(ParamArray answers() As String) As frmOrderEntry
        ' Show runs the window's load inside the Using, so a message raised there, such as the one
        ' for an empty Orders folder, is answered while the timer still runs.
        Using a As New Answers(answers)
            App.frmOrderEntry.Show()
        End Using
        Return App.frmOrderEntry
    End Function

    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        MainWindowTests.Raise(c, method, e)
    End Sub

    Private Shared Sub PressEnter(ByVal c As Control)
        ' Character 13 is Enter, which the lists and prompts act on in their key-press handling.
        Raise(c, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    ''' <summary>Types the twelve fields of an item, each through its prompt, then the due date of each unit.</summary>
    Private Sub EnterItem(ByVal f As frmOrderEntry, ByVal model As String, ByVal price As String, ByVal quantity As Integer, ParamArray dueDates() As String)
        ' Indexes 10 and 11 hold price and quantity; the quantity sets how many ship-date lines
        ' the item gets, so two units take two due dates.
        Dim fields() As String = {model, "60", "480", "1", "", "AIR", "REF-" & model, "", "", "ABC-1001", price, CStr(quantity)}
        For i As Integer = 0 To 11
            EnterField(f, i, fields(i))
        Next
        For i As Integer = 0 To dueDates.Length - 1
            EnterDate(f, i, dueDates(i))
        Next
        f.cmdNewItem.PerformClick()
    End Sub

    ''' <summary>Types an item field into its prompt; focus then comes back to the item list.</summary>
    Private Sub EnterField(ByVal f As frmOrderEntry, ByVal i As Integer, ByVal value As String)
        f.lstItem.SelectedIndex = i
        ' Enter on the selected field line opens frmTextInput, and Enter in its box takes the
        ' value.
        PressEnter(f.lstItem)
        App.frmTextInput.Text1.Text = value
        PressEnter(App.frmTextInput.Text1)
        ' Raised by hand, since the test never moves real focus back to the list.
        Raise(f.lstItem, "OnGotFocus", EventArgs.Empty)
    End Sub

    ''' <summary>Enters a date on line i of the ship dates; an actual ship date then asks for the serial number.</summary>
    Private Sub EnterDate(ByVal f As frmOrderEntry, ByVal i As Integer, ByVal typed As String, Optional ByVal serial As String = Nothing)
        ' Clearing first leaves line i as the only selected date, the one Enter acts on.
        f.lstViewDates.ClearSelected()
        f.lstViewDates.SetSelected(i, True)
        ' Prompts receive the text after "="; with no serial the second answer is "=" alone and is
        ' used only if a serial prompt appears.
        Using a As New Answers("=" & typed, "=" & serial)
            PressEnter(f.lstViewDates)
        End Using
    End Sub

    Private Sub NewOrder(ByVal f As frmOrderEntry, ByVal work As String, ByVal po As String)
        f.txtOrdNum.Text = work
        ' The two bill-to lines are saved joined by "||", as the saved-order test shows.
        f.txtBill.Text = "ACME" & vbCrLf & "1 MAIN ST"
        f.txtShip.Text = "ACME DOCK"
        f.txtPO.Text = po
        f.txtBuyer.Text = "JO"
        f.txtTel.Text = "555-0100"
        f.txtQuote.Text = "Q7"
        f.optTax.Checked = True
    End Sub

    Private Function Read(ByVal file As String) As String()
        Return IO.File.ReadAllLines(Dir & file)
    End Function

    <Fact>
    Public Sub EnteredOrderIsSavedWithItsItemsShipDatesAndCustomer()
        Dim f As frmOrderEntry = OrderEntry("OK")
        NewOrder(f, "1001", "PO-1")
        EnterItem(f, "RF-5KW", "1200", 2, "6-10-26", "7-1-2026")
        EnterItem(f, "RF-1KW", "300", 1, "06-20-2026")
        f.mnuSave.PerformClick()
        ' Dates are stored month-day-year with a four-digit year, so "6-10-26" becomes 06-10-2026;
        ' each ship-date and note block is keyed by the item's first eleven fields joined with
        ' '/', leaving out the quantity.
        Assert.Equal({"-DATE  -" & CStr(Today), "-MODDAT-" & CStr(Today), "-SLSPSN-ADMIN", "-WORK# -1001", "-BILLTO-ACME||1 MAIN ST", "-SHIPTO-ACME DOCK",
                      "-PO#   -PO-1", "-BUYER -JO", "-BYRTEL-555-0100", "-QUOTE#-Q7", "-F.O.B.-", "-TAXABL-YES", "-NONTAX-NO",
                      "-DETAIL-", "RF-5KW", "60", "480", "1", "", "AIR", "REF-RF-5KW", "", "", "ABC-1001", "1200", "2",
                      "RF-1KW", "60", "480", "1", "", "AIR", "REF-RF-1KW", "", "", "ABC-1001", "300", "1",
                      "-SHPDTS-", "RF-5KW/60/480/1//AIR/REF-RF-5KW///ABC-1001/1200", T & "1.  06-10-2026", T & "2.  07-01-2026",
                      "RF-1KW/60/480/1//AIR/REF-RF-1KW///ABC-1001/300", T & "1.  06-20-2026",
                      "-NOTES -", "RF-5KW/60/480/1//AIR/REF-RF-5KW///ABC-1001/1200", T, "RF-1KW/60/480/1//AIR/REF-RF-1KW///ABC-1001/300", T}, Read("Orders/1001.ORD"))
        ' The messenger file is an exact copy of the saved order.
        Assert.Equal(Read("Orders/1001.ORD"), Read("Orders/MSNGR.ORE"))
        Assert.Equal({"ACME||1 MAIN ST" & T & "ACME DOCK"}, Read("Orders/CUSTOMER.LST"))
        ' The total is 1200×2 + 300×1 = 2700, shown with a leading space.
        Assert.Equal(" 2700", f.lblTotal.Text)
    End Sub

    ''' <summary>Order 1001 of two items (two units and one), saved.</summary>
    Private Function SavedOrder() As frmOrderEntry
        Dim f As frmOrderEntry = OrderEntry("OK")
        NewOrder(f, "1001", "PO-1")
        EnterItem(f, "RF-5KW", "1200", 2, "6-10-26", "7-1-2026")
        EnterItem(f, "RF-1KW", "300", 1, "06-20-2026")
        f.mnuSave.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub OrdersAreFoundByNumberOrFieldAndOpened()
        Dim f As frmOrderEntry = SavedOrder()
        Using a As New Answers("OK")
            ' A new order looks for used work numbers in HISTORY, which is still empty, so it
            ' reports that.
            f.mnuNew.PerformClick()
            Assert.Equal({"Can't find any History order files."}, a.Asked)
        End Using
        ' Double-clicking Label24 searches by PO; each entry holds the matched value, an empty
        ' field and the file name.
        Raise(f.Label24, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal({"PO-1" & T & T & "1001.ORD"}, f.lstOrderFiles.Items.Cast(Of String)())
        Raise(f.txtOrdNum, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal({"1001" & T & T & "1001.ORD"}, f.lstOrderFiles.Items.Cast(Of String)())
        f.lstOrderFiles.SelectedIndex = 0
        Using a As New Answers("OK")
            ' Double-clicking the found entry loads that order back into the window.
            Raise(f.lstOrderFiles, "OnDoubleClick", EventArgs.Empty)
        End Using
        Assert.Equal({"1001", "ACME" & vbCrLf & "1 MAIN ST", "ACME DOCK", "PO-1", "JO", "555-0100", "Q7", " 2700"}, {f.txtOrdNum.Text, f.txtBill.Text, f.txtShip.Text, f.txtPO.Text, f.txtBuyer.Text, f.txtTel.Text, f.txtQuote.Text, f.lblTotal.Text})
        Assert.True(f.optTax.Checked)
        f.lstViewAllItems.SelectedIndex = 0
        Assert.Equal({"1.  06-10-2026", "2.  07-01-2026"}, f.lstViewDates.Items.Cast(Of String)())
        ' Index 10 of the item lines is the price field, as in EnterItem.
        Assert.Equal("1200", f.lstItem.Items(10))
    End Sub

    <Fact>
    Public Sub CustomerIsPickedFromTheListAndCanBeDeleted()
        Dim f As frmOrderEntry = SavedOrder()
        ' True appends, so the list now holds the saved customer first and the new one second.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "Orders\CUSTOMER.LST", "ZED" & T & "ZED DOCK", True)
        f.txtBill.Text = "" : f.txtShip.Text = ""
        Raise(f.txtBill, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal({"ACME" & vbCrLf & "1 MAIN ST", "ACME DOCK"}, {f.txtBill.Text, f.txtShip.Text})
        f.VScroll1.Value = 1
        ' The scroll handler receives an end-scroll at position 1, which moves to the second
        ' customer.
        Run(f, "VScroll1_Scroll", New ScrollEventArgs(ScrollEventType.EndScroll, 1))
        Assert.Equal("ZED DOCK", f.txtShip.Text)
        ' Mono paints the list as the customer goes: a failure there would end every window.
        Dim errs As New List(Of String)
        ' Exceptions thrown on the UI thread during the delete reach Application.ThreadException;
        ' collecting them turns a painting failure into a failure of this test alone.
        Dim failed As New Threading.ThreadExceptionEventHandler(Sub(o, e) errs.Add(e.Exception.Message))
        AddHandler Application.ThreadException, failed
        f.mnuDelCust.PerformClick()
        RemoveHandler Application.ThreadException, failed
        Assert.Empty(errs)
        ' The customer on show is the one deleted, leaving only the first.
        Assert.Equal({"ACME||1 MAIN ST" & T & "ACME DOCK"}, Read("Orders/CUSTOMER.LST"))
    End Sub

    <Fact>
    Public Sub ShippedOrderClosesIntoTheHistory()
        Dim f As frmOrderEntry = SavedOrder()
        ' Closing is not offered until the units have ship dates entered and the order is saved
        ' again.
        Assert.False(f.mnuClose.Enabled)
        For item As Integer = 0 To 1
            f.lstViewAllItems.SelectedIndex = item
            If item = 0 Then f.cmdShip.PerformClick()
            For line As Integer = 0 To f.lstViewDates.Items.Count - 1
                ' The serial number carries item and line, so the second item's only unit gets
                ' SN10 and the first item's second unit SN01.
                EnterDate(f, line, "6-12-26", "SN" & item & line)
            Next
        Next
        Assert.Equal({"1.  06-20-2026" & T & "06-12-2026" & T & "SN10"}, f.lstViewDates.Items.Cast(Of String)())
        f.mnuSave.PerformClick()
        Assert.True(f.mnuClose.Enabled)
        Using a As New Answers("OK")
            f.mnuClose.PerformClick()
        End Using
        ' Closing moves the order from Orders into Orders\HISTORY.
        Assert.False(File.Exists(Dir & "Orders/1001.ORD"))
        Assert.Contains(T & "2.  07-01-2026" & T & "06-12-2026" & T & "SN01", Read("Orders/HISTORY/1001.ORD"))
        ' The history keeps its work numbers from being given out again.
        File.Copy(Dir & "Orders/HISTORY/1001.ORD", Dir & "Orders/1000.ORD")
        f.mnuNew.PerformClick()
        Assert.Equal("1002", f.txtOrdNum.Text)
    End Sub

    <Fact>
    Public Sub DeletedOrderIsLeftForTheMessenger()
        Dim f As frmOrderEntry = SavedOrder()
        Dim saved() As String = Read("Orders/1001.ORD")
        Using a As New Answers("OK")
            Raise(f.txtOrdNum, "OnDoubleClick", EventArgs.Empty)
            f.lstOrderFiles.SelectedIndex = 0
            Raise(f.lstOrderFiles, "OnDoubleClick", EventArgs.Empty)
        End Using
        Using a As New Answers("Yes")
            ' Deleting removes the order file but leaves two copies of its saved text: MSNGR.ORE
            ' and a file named by the work number alone, without an extension.
            f.mnuDelete.PerformClick()
            Assert.Equal({"Do you really want to delete?"}, a.Asked)
        End Using
        Assert.False(File.Exists(Dir & "Orders/1001.ORD"))
        Assert.Equal(saved, Read("Orders/MSNGR.ORE"))
        Assert.Equal(saved, Read("Orders/1001"))
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub OrderIsPrinted()
        ' The printed text is read back from this temp file; it is deleted first so output from an
        ' earlier run can't satisfy the test.
        Dim printed As String = Path.Combine(Path.GetTempPath(), "printer-output.txt")
        File.Delete(printed)
        Dim f As frmOrderEntry = SavedOrder()
        Using a As New Answers("OK")
            f.mnuPrint.PerformClick()
        End Using
        Dim lines() As String = File.ReadAllLines(printed)
        ' The heading is the third line of the output.
        Assert.Equal("BELVOFEN Booking Order #1001, Taken " & CStr(Today), lines(2))
        Assert.Contains("Order Total: $ 2700", lines)
        Assert.Contains("Item #2   : RF-1KW", lines)
        Assert.Contains("1.  06-20-2026", lines)
    End Sub

    <Fact>
    Public Sub PriceLookUpListsEarlierPricesOfTheModel()
        Dim f As frmOrderEntry = SavedOrder()
        ' The model field is set to one the saved order holds, so the look-up finds its earlier
        ' entry.
        EnterField(f, 0, "RF-1KW")
        Raise(f.Label12, "OnDoubleClick", EventArgs.Empty)
        ' The single row lists price, quantity, order date, file and model.
        Assert.Equal({"300", "1", CStr(Today), "1001.ORD", "RF-1KW"}, App.frmPrice.lvPrice.Items.Cast(Of ListViewItem)().Single().SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub ExitAsksToSaveTheOrder()
        Dim f As frmOrderEntry = OrderEntry("OK")
        NewOrder(f, "1005", "PO-5")
        EnterItem(f, "RF-5KW", "1200", 1, "6-10-26")
        Using a As New Answers("Yes")
            ' Exiting with an unsaved order asks once; Yes saves it before the window hides.
            f.mnuExit.PerformClick()
            Assert.Equal({"Save Order ?"}, a.Asked)
        End Using
        Assert.True(File.Exists(Dir & "Orders/1005.ORD"))
        Assert.False(f.Visible)
    End Sub

    <Theory>
    <InlineData("6-10-26", "06-10-2026")>
    <InlineData("12-5-95", "12-05-1995")>
    <InlineData("1-2-2027", "01-02-2027")>
    <InlineData("12-31-2026", "12-31-2026")>
    <InlineData("tomorrow", "Schedule  ")>
    <InlineData("2026-06-10", "Schedule  ")>
    Public Sub DueDatesAreWrittenMonthDayYearAndOthersLeftUnscheduled(ByVal typed As String, ByVal stored As String)
        ' As the cases show, two-digit years become 2026 or 1995 and single digits are padded,
        ' while anything not month-day-year, including year-first text, is stored as "Schedule"
        ' followed by two spaces.
        Dim f As frmOrderEntry = OrderEntry("OK")
        EnterItem(f, "RF-5KW", "1200", 1, typed)
        f.lstViewAllItems.SelectedIndex = 0
        Assert.Equal({"1.  " & stored}, f.lstViewDates.Items.Cast(Of String)())
    End Sub
End Class
