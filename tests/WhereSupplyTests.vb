Imports System.Reflection
Imports System.Windows.Forms
Imports RENNENIA

''' <summary>
''' Where-used and search (frmWhere) and the supplier manager (frmSupply) on a data folder with
''' part numbers PP-NNNN-R: AS-1000-A/-B (top assembly), AS-2000-A (sub-assembly), CP-0001-A (bolt),
''' CP-0002-A (washer, ON HOLD), CP-0003-A (cable, FT). Dialogs are answered from a queue.
''' </summary>
Public Class WhereSupplyTests
    Implements IDisposable

    ''' <summary>
    ''' The project's default form instances. Menus open frmWhere, frmSupply and frmViewer as these
    ''' shared instances, so the tests read the same objects that the program's menus showed.
    ''' </summary>
    Private ReadOnly App As RENNENIA.My.MyProject.MyForms = RENNENIA.My.MyProject.Forms
    ''' <summary>
    ''' A test queues answers before the action that raises its boxes. answerer_Tick takes one
    ''' answer per modal box, in the order the boxes appear. When the queue is empty, the box gets
    ''' its first button.
    ''' </summary>
    Private ReadOnly answers As New Queue(Of String)
    ''' <summary>
    ''' Holds the text of each modal box that was answered, in order: a message box's text, or else
    ''' the box's title. Tests check asked.Single() or asked.Last().
    ''' </summary>
    Private ReadOnly asked As New List(Of String)
    ''' <summary>
    ''' Ticks every 50 ms, also inside the message loops of modal boxes, so a box can be answered
    ''' while the program waits on it. The timer is started only after setup and stopped before
    ''' forms close.
    ''' </summary>
    Private WithEvents answerer As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Test paths are appended straight onto this folder, as in dir &amp; "SPEC.SPX" or dir &amp;
    ''' "Suppliers/0001.DAT".
    ''' </summary>
    Private ReadOnly dir As String
    ''' <summary>
    ''' Separates the fields of BOM lines, prefix lines, job lines and supplier list entries.
    ''' </summary>
    Private Const T As String = vbTab

    Public Sub New()
        ' xUnit builds a new instance for every test, so this whole setup runs before each one.
        ' The PDM1 values below are shared module state, which is why they are set again every
        ' time.
        dir = NewDataFolder("H11WHERE")
        ' PN.CFG as GlobalAssign reads it: 2-character prefix, "-", one-letter released revision.
        PDM1.prfxcharlen = 2 : PDM1.prfxsepform = "-" : PDM1.prfxlen = 3 : PDM1.minpnlen = 5 : PDM1.revsepform = "-"
        ' AllowDownrev False makes where-used default to latest revisions only. One test switches
        ' it on after this point.
        PDM1.revcharlen = 1 : PDM1.revrel = "L" : PDM1.IncludeRev = False : PDM1.AllowDownrev = False : PDM1.InitPNglobals(1, 1)
        PDM1.StdPrfxSepChar = "_" : PDM1.StdRevSepChar = "_" : PDM1.ShowPartsIcons = True : PDM1.IncludeSupply = True
        ' WORK_MGR starts off, since the job search test switches it on. searchinprogress is
        ' cleared so that a search left from an earlier test cannot block this one.
        PDM1.WORK_MGR = False : PDM1.CmpnyECOname = "ECO" : PDM1.CmpnyNm = "Belvofen" : PDM1.CurrentCategory = "" : PDM1.searchinprogress = False
        ' Two part-number prefixes, each written as code<TAB>name.
        Write("parts\rennenia.PRF", "AS" & T & "Assemblies", "CP" & T & "Components")
        ' Each entry reads pn|desc|uom|status|note. An empty last field still splits into five
        ' items, so a(4) is "" and never out of range.
        For Each p As String In {"AS-1000-A|Top assembly|EA|OK|", "AS-1000-B|Top assembly|EA|OK|", "AS-2000-A|Sub assembly|EA|OK|",
                                 "CP-0001-A|Bolt M6 stainless|EA|OK|zinc free", "CP-0002-A|Washer M6|EA|ON HOLD|spring type", "CP-0003-A|Cable 2 core|FT|OK|"}
            Dim a() As String = Split(p, "|")
            ' Every part gets the same statby and srccode. Only status, uom and note differ, and
            ' those are what the attribute and text searches look for.
            Dim part As New PDM1.PARTATTRIB With {.pn = a(0), .desc = a(1), .uom = a(2), .status = a(3), .note = a(4), .statby = "ADMIN", .srccode = "B"}
            PDM1.SetPartAttribs(part, "")
        Next
        ' BOM lines read child<TAB>qty<TAB>. Where-used of CP-0001-A then finds AS-1000-A (qty 4),
        ' AS-1000-B (qty 3) and AS-2000-A (qty 2).
        Bom("AS-1000-A", "AS-2000-A" & T & "2" & T, "CP-0001-A" & T & "4" & T)
        Bom("AS-1000-B", "CP-0001-A" & T & "3" & T)
        ' CP-0002-A is used only here, in AS-2000-A, which AS-1000-A in turn uses. The category
        ' test relies on that chain.
        Bom("AS-2000-A", "CP-0001-A" & T & "2" & T, "CP-0002-A" & T & "1" & T)
        ' Started last, so that nothing is answered while the data is being written.
        answerer.Start()
    End Sub

    ''' <summary>
    ''' Runs after each test. Settle must come first, while the forms are still open (see
    ''' TestSupport). The timer then stops so that no box is answered during closing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Settle()
        answerer.Stop()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        ' Lets the close messages be handled before the next test builds its forms.
        Application.DoEvents()
        ' PDM1 state outlives this instance, so the flag one test sets must not leak into the
        ' next.
        PDM1.WORK_MGR = False
    End Sub

    ' ---- frmWhere: BOMs that use a P/N ----

    <Fact>
    Public Sub WhereUsedFromThePartsManagerListsTheBomsUsingAPart()
        ' Opening through the Parts manager's menu fills Text1 and txtRev the way a user's path
        ' would.
        Dim where As frmWhere = OpenWhereUsed("CP-0001", "A")
        Assert.Equal({"CP-0001", "A"}, {where.Text1.Text, where.txtRev.Text})
        Search(where)
        ' Only latest revisions are listed, so AS-1000-A drops out and AS-1000-B stays. Rows are
        ' sorted because grid order is not under test.
        Assert.Equal({"AS-1000, Rev B|3|Top assembly", "AS-2000, Rev A|2|Sub assembly"}, Rows(where).OrderBy(Function(r) r))
        ' With latest-only cleared, AS-1000-A comes back, giving 3 BOMs.
        where.chkLatest.CheckState = CheckState.Unchecked
        Search(where)
        Assert.Equal({"AS-1000, Rev A|4|Top assembly", "AS-1000, Rev B|3|Top assembly", "AS-2000, Rev A|2|Sub assembly"}, Rows(where).OrderBy(Function(r) r))
        Assert.Equal("Search Complete.  'CP-0001 'found in 3 BOMs.", where.lblSearch.Text)
    End Sub

    <Fact>
    Public Sub WhereUsedAfterATabChangeStillSearchesTheRevision()
        ' Tab 2 is left for tab 1 and back again. The revision box must still take part in the
        ' search afterwards.
        Dim where As frmWhere = OpenTab(2)
        where.TabStrip1.SelectedIndex = 0
        ' Setting SelectedIndex alone is not enough, so the click is raised as a user's click
        ' would be.
        Fire(where.TabStrip1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Search(where)
        Assert.Equal({"AS-1000, Rev B|3|Top assembly", "AS-2000, Rev A|2|Sub assembly"}, Rows(where).OrderBy(Function(r) r))
    End Sub

    <Fact>
    Public Sub WhereUsedAfterRangeModeStillSearchesTheRevision()
        ' With down-revisions allowed the revision decides: AS-1000 rev A is used in AS-2000-A.
        PDM1.AllowDownrev = True
        ' AS-2000-A's BOM is rewritten to hold AS-1000-A once, so the single expected row comes
        ' from this line.
        Bom("AS-2000-A", "AS-1000-A" & T & "1" & T)
        Dim where As frmWhere = OpenWhereUsed("AS-1000", "A")
        where.chkRange.CheckState = CheckState.Checked
        ' Range mode switched on and then off must leave cmdSearch enabled and the revision still
        ' in use.
        where.chkRange.CheckState = CheckState.Unchecked
        Assert.True(where.cmdSearch.Enabled)
        Search(where)
        Assert.Equal({"AS-2000, Rev A|1|Sub assembly"}, Rows(where))
    End Sub

    <Fact>
    Public Sub PartNumberRangeListsEachBomWithItsMatchingLines()
        Dim where As frmWhere = OpenWhereUsed("CP-0001", "A")
        where.chkRange.CheckState = CheckState.Checked
        where.txtPNrange.Text = "CP-0002" : where.txtRevrange.Text = "A"
        ' The key-up lets the form pick up the typed range, as real typing would.
        Fire(where.txtPNrange, "OnKeyUp", New KeyEventArgs(Keys.A))
        ' Queued before the search raises its PROCEED question, which the timer then answers with
        ' Yes.
        answers.Enqueue("Yes")
        Search(where)
        ' CP-0001 to CP-0002 covers 2 part numbers, and that count appears in the question.
        Assert.Equal("2 part numbers have been identified over this range.  PROCEED?", asked.Single())
        ' Each BOM (parent row) is followed by its matching lines, indented.
        Assert.Equal({"    CP-0001, Rev A|2|Bolt M6 stainless", "    CP-0001, Rev A|3|Bolt M6 stainless", "    CP-0002, Rev A|1|Washer M6",
                      "AS-1000, Rev B||Top assembly", "AS-2000, Rev A||Sub assembly"}, Rows(where).OrderBy(Function(r) r))
        ' Latest revisions only (the default without down-revisions): AS-1000-A is left out.
        Assert.Equal("Search Complete.  'CP-0001 to CP-0002 'found in 2 BOMs.", where.lblSearch.Text)
    End Sub

    <Fact>
    Public Sub QuantityOnlyListsTheBomLinesOfThatQuantity()
        ' chkqty turns Text1 into a quantity field, which Label1 shows.
        Dim where As frmWhere = OpenWhereUsed("CP-0001", "A")
        where.chkqty.CheckState = CheckState.Checked
        Assert.Equal("Qty", where.Label1.Text)
        ' A quantity of "2.0" is added under AS-1000-B. With Text1 set to 2, the lines that match
        ' are CP-0001-A qty 2 in AS-2000-A and CP-0003-A qty 2.0 in AS-1000-B. The qty 4 line
        ' belongs to AS-1000-A, which is not latest, so the count is 2.
        Bom("AS-1000-B", "CP-0003-A" & T & "2.0" & T)
        where.Text1.Text = "2"
        Fire(where.Text1, "OnKeyUp", New KeyEventArgs(Keys.D2))
        Search(where)
        ' Quantities compare as numbers: "2.0" is a quantity of 2 (latest revisions: AS-1000-B, AS-2000-A).
        Assert.Equal({"    CP-0001, Rev A|2|Bolt M6 stainless", "    CP-0003, Rev A|2.0|Cable 2 core"}, Rows(where).Where(Function(r) r.Contains("|2")).OrderBy(Function(r) r))
        Assert.Equal("Search Complete.  2 instances of Qty '2' found in BOMs.", where.lblSearch.Text)
    End Sub

    <Fact>
    Public Sub CategoryTreesShowTheProductsAboveAPart()
        ' One category, MAIN, holding AS_1000_A in underscore form, which matches the
        ' StdPrfxSepChar and StdRevSepChar set above.
        Write("CONFIG\CAT.CFG", "MAIN")
        Write("CONFIG\Categories\MAIN.TXT", "AS_1000_A")
        Dim where As frmWhere = OpenWhereUsed("CP-0002", "A")
        ' Ticking Check3, the products scope, clears chkAllBOMs because only one scope may be
        ' chosen at a time.
        where.Check3.CheckState = CheckState.Checked
        Assert.False(where.chkAllBOMs.Checked)
        Search(where)
        Assert.Equal("Used in Products:", where.Label2.Text)
        ' CP-0002-A sits in AS-2000-A, which sits in AS-1000-A, so both descriptions are listed in
        ' column 4.
        Assert.Equal({"Top assembly", "Sub assembly"}, where.GridWhr.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(4).Value))
    End Sub

    <Fact>
    Public Sub JobSearchListsTheJobsThatUseAPart()
        ' The work manager is a licensed feature (the trial licence leaves "in all Jobs" hidden); set behind the check.
        PDM1.WORK_MGR = True
        Directory.CreateDirectory(dir & "Prodsked")
        ' A job file is named by its job number and holds lines of item<TAB>P/N<TAB>text. Only job
        ' 1001 names CP-0001.
        Write("Prodsked\1001.DAT", "Item 1" & T & "CP-0001" & T & "10 pcs for the first production batch")
        Write("Prodsked\1002.DAT", "Item 1" & T & "CP-0003" & T & "25 ft for the first production batch")
        Dim where As frmWhere = OpenWhereUsed("CP-0001", "A")
        where.Check4.CheckState = CheckState.Checked
        Search(where)
        Assert.Equal({"1001"}, where.GridWhr.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value))
        Assert.Equal("Search Complete.", where.lblSearch.Text)
    End Sub

    ' ---- frmWhere: P/Ns by attribute, text ----

    <Fact>
    Public Sub AttributeSearchFindsPartsByStatusAndUnitOfMeasure()
        Dim where As frmWhere = OpenTab(2)
        Tick(where.Check8)
        ' Check8 fills cmbList with the statuses and relabels it.
        Assert.Equal("Statuses", where.lblList.Text)
        Assert.Contains("ON HOLD", where.cmbList.Items.Cast(Of String))
        where.cmbList.Text = "ON HOLD"
        Search(where)
        Assert.Equal({"Washer M6"}, Descriptions(where))
        ' ChkUOM is ticked next, which clears Check8: only one attribute box stays ticked.
        Tick(where.ChkUOM)
        Assert.False(where.Check8.Checked)
        where.cmbList.Text = "FT"
        Search(where)
        Assert.Equal({"Cable 2 core"}, Descriptions(where))
        Assert.Equal("Search Complete.  'FT' found in 1 Part Numbers.", where.lblSearch.Text)
    End Sub

    <Fact>
    Public Sub ComplianceAssigneeAndReferenceMatchAWholeLineIgnoringCase()
        ' These files are named by the underscore form of a P/N. The ECO's -BEGREV- line ties
        ' reference ECN7 to CP-0002-A.
        Write("CONFIG\Compliances\CP_0001_A.DAT", "RoHS")
        Write("CONFIG\Assignments\CP_0003_A.DAT", "ADMIN")
        Write("ECO\0001.ECO", "-BEGREV-CP-0002-A", "-IMPREF-ECN7")
        Dim where As frmWhere = OpenTab(2)
        ' Each case gives a box, a text and the expected descriptions. "rohs" finds RoHS, which
        ' shows case does not matter. "RoH" finds nothing, which shows that only a whole line
        ' counts.
        For Each c As String() In {({"10", "rohs", "Bolt M6 stainless"}), ({"10", "RoH", ""}), ({"11", "admin", "Cable 2 core"}), ({"ECO", "ecn7", "Washer M6"})}
            Tick(If(c(0) = "ECO", where.chkECO, If(c(0) = "10", where.Check10, where.Check11)))
            where.cmbList.Text = c(1)
            Search(where)
            Assert.Equal(c(2), String.Join(",", Descriptions(where)))
        Next
    End Sub

    <Fact>
    Public Sub TextSearchFindsDescriptionsNotesAndMoreInfo()
        ' The more-info text for the cable is written as a key=value line.
        Write("parts\Custom\CP_0003_A.DAT", "Jacket=PVC, grey")
        Dim where As frmWhere = OpenTab(3)
        ' Each Tick toggles a box. The pairs below untick the previous field and tick the next:
        ' Check12 for descriptions, Check13 for notes, Check5 for more-info.
        Tick(where.Check12)
        where.Text2.Text = "bolt"
        Search(where)
        Assert.Equal({"Bolt M6 stainless"}, Descriptions(where))
        Tick(where.Check12) : Tick(where.Check13)
        where.Text2.Text = "Spring"
        Search(where)
        Assert.Equal({"Washer M6"}, Descriptions(where))
        Tick(where.Check13) : Tick(where.Check5)
        where.Text2.Text = "pvc"
        Search(where)
        Assert.Equal({"Cable 2 core"}, Descriptions(where))
        ' The report shows the term upper-cased: "pvc" becomes 'PVC'.
        Assert.Equal("Search Complete.  'PVC' found in 1 Part Numbers.", where.lblSearch.Text)
    End Sub

    <Fact>
    Public Sub TextTermsJoinWithAndOrAndATrailingJoinIsIgnored()
        Dim where As frmWhere = OpenTab(3)
        Tick(where.Check12)
        ' "&" needs both terms, "|" needs either, and a trailing "&" with nothing after it is
        ' dropped. No description holds both "m6" and "cable", so the last case gives "".
        For Each c As String() In {({"m6 & bolt", "Bolt M6 stainless"}), ({"bolt | washer", "Bolt M6 stainless,Washer M6"}), ({"washer &", "Washer M6"}), ({"m6 & cable", ""})}
            where.Text2.Text = c(0)
            Search(where)
            Assert.Equal(c(1), String.Join(",", Descriptions(where).OrderBy(Function(d) d)))
        Next
    End Sub

    <Fact>
    Public Sub SupplierTextIsSearchedInPartSupplierDataAndTheSupplierRecords()
        ' A part's supply line reads id<TAB>supplier name<TAB>supplier part number. Check6
        ' searches this file.
        Write("parts\Supply\CP_0001_A.DAT", "0001-1" & T & "Generic Distributors" & T & "GD-M6")
        Dim where As frmWhere = OpenTab(3)
        Tick(where.Check6)
        where.Text2.Text = "gd-m6"
        Search(where)
        Assert.Equal({"Bolt M6 stainless"}, Descriptions(where))
        ' Check7 searches the supplier records instead. A hit there is a supplier row whose column
        ' 1 starts with "Supplier: ".
        Tick(where.Check6) : Tick(where.Check7)
        where.Text2.Text = "anyburg"
        Search(where)
        Assert.Equal({"Supplier: 0001|Generic Distributors"}, where.GridWhr.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value & "|" & r.Cells(4).Value))
        Assert.NotNull(where.GridWhr.Rows(0).Cells(0).Value)
    End Sub

    ' ---- frmWhere: results ----

    <Fact>
    Public Sub DoubleClickRekeysTheSearchAndDeleteRemovesRows()
        Dim where As frmWhere = OpenWhereUsed("CP-0001", "A")
        Search(where)
        ' The row is looked up by its text because grid order is not fixed.
        Dim row As Integer = Rows(where).ToList().FindIndex(Function(r) r.StartsWith("AS-2000"))
        ' Double-clicking column 1 of a result row re-keys the form on that BOM: Text1, txtRev and
        ' PDM1.WhereKey all change.
        Fire(where.GridWhr, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(1, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
        Assert.Equal({"AS-2000", "A", "AS-2000-A"}, {where.Text1.Text, where.txtRev.Text, PDM1.WhereKey})
        where.GridWhr.ClearSelection()
        ' Only that row is selected, so Delete removes just the AS-2000 row.
        where.GridWhr.Rows(row).Selected = True
        Fire(where.GridWhr, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Assert.Equal({"AS-1000, Rev B|3|Top assembly"}, Rows(where))
    End Sub

    <Fact>
    Public Sub ResultsArePrintedAndCopiedToTheClipboard()
        Dim where As frmWhere = OpenWhereUsed("CP-0001", "A")
        Search(where)
        ' The test reads the print from this file. It is deleted first so that a stale copy cannot
        ' pass.
        Dim printed As String = Path.Combine(Path.GetTempPath(), "printer-output.txt")
        File.Delete(printed)
        ' Answers the box raised during printing.
        answers.Enqueue("OK")
        where.mnuPrint.PerformClick()
        Dim lines() As String = File.ReadAllLines(printed)
        Assert.Equal({"Report: Where used in all BOMs", "Part number: CP-0001"}, {lines(3), lines(5)})
        Assert.Contains("AS-2000, Rev A, OK, 2, Sub assembly", lines)
        where.mnuClip.PerformClick()
        ' The clipboard holds one CRLF-separated line per row, with cells 1 to 4 joined by tabs
        ' and cell 0 left out.
        Assert.Equal(String.Join(vbCrLf, where.GridWhr.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(T, r.Cells.Cast(Of DataGridViewCell).Skip(1).Take(4).Select(Function(c) c.Value)))), Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub CancelStopsARunningSearchAndExitClosesTheWindow()
        Dim where As frmWhere = OpenWhereUsed("CP-0001", "A")
        where.chkLatest.CheckState = CheckState.Unchecked
        ' On the first added row, while the button still reads "Cancel", this ticks it. The search
        ' therefore stops after exactly one row.
        AddHandler where.GridWhr.RowsAdded, Sub() If Not where.cmdCancel.Checked And where.cmdCancel.Text = "Cancel" Then where.cmdCancel.CheckState = CheckState.Checked
        Search(where)
        Assert.Equal("Search Cancelled.", where.lblSearch.Text)
        Assert.Single(Rows(where))
        Assert.Equal("Exit", where.cmdCancel.Text)
        ' Once the search has stopped, the same button reads "Exit", and ticking it disposes the
        ' form.
        where.cmdCancel.CheckState = CheckState.Checked
        Assert.True(where.IsDisposed)
    End Sub

    <Fact>
    Public Sub SearchIsOfferedForAListedPartWithOneScopeAlwaysChosen()
        ' CP-0009 is not a part, so Search stays disabled until a listed P/N is typed. The key-up
        ' then sets WhereKey from Text1 and txtRev.
        Dim where As frmWhere = OpenWhereUsed("CP-0009", "A")
        Assert.False(where.cmdSearch.Enabled)
        where.Text1.Text = "CP-0002"
        Fire(where.Text1, "OnKeyUp", New KeyEventArgs(Keys.D2))
        Assert.True(where.cmdSearch.Enabled)
        Assert.Equal("CP-0002-A", PDM1.WhereKey)
        ' Unticking the only scope ticks it again; ticking another scope clears the rest.
        where.chkAllBOMs.CheckState = CheckState.Unchecked
        ' It is the MouseUp that ticks the only scope again.
        Fire(where.chkAllBOMs, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.True(where.chkAllBOMs.Checked)
        where.Check3.CheckState = CheckState.Checked
        ' With the products scope chosen, chkLatest is hidden.
        Assert.Equal({False, False, True}, {where.chkAllBOMs.Checked, where.chkLatest.Visible, where.Check3.Checked})
    End Sub

    ' ---- frmSupply ----

    <Fact>
    Public Sub AddsAndUpdatesASupplier()
        ' Shown non-modally, so the call returns straight away.
        Dim f As frmSupply = OpenSuppliers()
        ' With no supplier chosen, the first click starts a new one: the caption turns to Apply
        ' and the id is 0004, the next after 0001 to 0003.
        Click(f.cmdUpdate)
        Assert.Equal({"Apply", "0004"}, {f.cmdUpdate.Text, f.lblID.Text})
        ' Text_Renamed(0) is the name and (3) is the city, which is saved as City=. A notes line
        ' break given as LF comes back as CRLF.
        f.cmbType.Text = "Distributor" : f.Text_Renamed(0).Text = "Zeta Bolts Ltd" : f.Text_Renamed(3).Text = "Leeds" : f.txtNotes.Text = "Metric, stainless" & vbLf & "net 30"
        Click(f.cmdUpdate)
        Assert.Contains("0004" & T & "Zeta Bolts Ltd", f.lstSuppliers.Items.Cast(Of String))
        ' The double-click loads the supplier into the fields and sets the caption back to Update.
        Choose(f, "0004", True)
        Assert.Equal({"Update", "Leeds", "Metric, stainless" & vbCrLf & "net 30"}, {f.cmdUpdate.Text, f.Text_Renamed(3).Text, f.txtNotes.Text})
        f.Text_Renamed(3).Text = "York"
        Click(f.cmdUpdate)
        Assert.Contains("City=York", Read("Suppliers/0004.DAT"))
        Assert.Contains("Type=Distributor", Read("Suppliers/0004.DAT"))
        ' Log lines are tab-separated with the action in field 1. This supplier gets one NEW line
        ' and one UPDATE line.
        Assert.Equal({"NEW", "UPDATE"}, Read("CONFIG/logs/log.DAT").Split(vbLf).Where(Function(l) l.Contains("0004/Zeta")).Select(Function(l) l.Split(T)(1)))
    End Sub

    <Fact>
    Public Sub DeleteListsThePartsUsingASupplierBeforeAskingAndANewSupplierTakesTheLowestFreeId()
        ' CP-0001-A's supply line names supplier 0001, so deleting 0001 first lists that part.
        Write("parts\Supply\CP_0001_A.DAT", "0001-1" & T & "Generic Distributors" & T & "GD-M6")
        Dim f As frmSupply = OpenSuppliers()
        Choose(f, "0001", True)
        ' Answering "No" keeps the file, while frmViewer still lists the user in underscore form.
        answers.Enqueue("No")
        Click(f.cmdDelete)
        Assert.Equal("Supplier 'Generic Distributors' used for these part numbers.  Confirm deletion of supplier?", asked.Last())
        Assert.True(File.Exists(dir & "Suppliers/0001.DAT"))
        Assert.Equal({"CP_0001_A"}, App.frmViewer.lstView.Items.Cast(Of String))
        Assert.Equal("RENNENIA - Belvofen - Where Supplier 'Generic Distributors' Used", App.frmViewer.Text)
        ' Supplier 0002 is used by no part, so deleting it asks for plain confirmation.
        Choose(f, "0002", True)
        answers.Enqueue("Yes")
        Click(f.cmdDelete)
        Assert.Equal("Confirm deletion of supplier 'Acme Manufacturing'?", asked.Last())
        Assert.False(File.Exists(dir & "Suppliers/0002.DAT"))
        ' A new supplier takes 0002, the lowest free id, and not 0004.
        Click(f.cmdUpdate)
        Assert.Equal("0002", f.lblID.Text)
    End Sub

    <Fact>
    Public Sub AttachesAndViewsASupplierDocument()
        File.WriteAllText(dir & "SPEC.SPX", "spec")
        ' The document opens in the program associated with its extension: one of the test's own,
        ' whatever this machine associates with common types.
        OutsideProgram("viewer")
        Microsoft.Win32.Registry.SetValue("HKEY_CLASSES_ROOT\.spx", "", "spxfile")
        Microsoft.Win32.Registry.SetValue("HKEY_CLASSES_ROOT\spxfile\shell\open\command", "", """" & AppDir & "viewer"" %1")
        Dim f As frmSupply = OpenSuppliers()
        Choose(f, "0001", True)
        ' Given in backslash form, as the program writes paths, and typed into the file dialog.
        answers.Enqueue(WinPath(dir & "SPEC.SPX"))
        f.mnuAddDoc.PerformClick()
        ' The document is copied under Suppliers/Docs, named by the supplier id and keeping its
        ' extension.
        Assert.Equal("spec", File.ReadAllText(dir & "Suppliers/Docs/0001.SPX"))
        Choose(f, "0001", False)
        Assert.True(f.cmdDoc.Enabled)
        Click(f.cmdDoc)
        Assert.EndsWith("Suppliers\Docs\0001.SPX", Started("viewer"))
        ' Choosing to replace it, then cancelling the file picker, keeps the document.
        Choose(f, "0001", True)
        ' Two boxes are answered in order: "No" for the first, then Cancel closes the file picker.
        answers.Enqueue("No") : answers.Enqueue("Cancel")
        f.mnuAddDoc.PerformClick()
        Assert.True(File.Exists(dir & "Suppliers/Docs/0001.SPX"))
    End Sub

    <Fact>
    Public Sub SuppliersSortByIdOrNameAndF3FindsTheNextMatch()
        Dim f As frmSupply = OpenSuppliers()
        ' The list starts sorted by id.
        Assert.Equal({"0001", "0002", "0003"}, f.lstSuppliers.Items.Cast(Of String).Select(Function(s) Split(s, T)(0)))
        f.cmdName.PerformClick()
        ' By name: Acme, then the two Generic names in alphabetical order.
        Assert.Equal({"0002" & T & "Acme Manufacturing", "0001" & T & "Generic Distributors", "0003" & T & "Generic Mfg. Rep"}, f.lstSuppliers.Items.Cast(Of String))
        f.cmdID.PerformClick()
        f.txtSearch.Text = "generic"
        Fire(f.txtSearch, "OnKeyUp", New KeyEventArgs(Keys.C))
        ' Typing selects the first entry that matches, in id order.
        Assert.StartsWith("0001", f.lstSuppliers.Text)
        ' F3 moves on to the next entry that matches.
        Fire(f.txtSearch, "OnKeyUp", New KeyEventArgs(Keys.F3))
        Assert.StartsWith("0003", f.lstSuppliers.Text)
    End Sub

    <Fact>
    Public Sub ExportsSuppliersToTabbedTextAndCsv()
        Dim f As frmSupply = OpenSuppliers()
        ' The export file name is queued first, then "No" for the question that follows.
        answers.Enqueue(WinPath(dir & "SUPS.TXT")) : answers.Enqueue("No")
        f.mnuTextExport.PerformClick()
        Assert.Contains("Acme Manufacturing" & T & "Manufacturer" & T & "124 Anystreet St.", Read("SUPS.TXT"))
        answers.Enqueue(WinPath(dir & "SUPS.CSV")) : answers.Enqueue("No")
        f.mnuExpSuppliers.PerformClick()
        Assert.Contains("Supplier Name,Supplier Type,Address 1,", Read("SUPS.CSV"))
        Assert.Contains("Acme Manufacturing,Manufacturer,124 Anystreet St.,", Read("SUPS.CSV"))
    End Sub

    <Fact>
    Public Sub ImportsSuppliersFromTextAndCsvSkippingKnownNames()
        ' Each line reads type code<TAB>name<TAB>address. "acme manufacturing" matches a known
        ' name regardless of case, so it is skipped and reported.
        File.WriteAllText(dir & "IN.TXT", "D" & T & "Nova Fasteners" & T & "5 Dock St" & vbCrLf & "R" & T & "acme manufacturing" & vbCrLf)
        File.WriteAllText(dir & "IN.CSV", "M,Orbit Cables,1 Ring Rd,,Derby" & vbCrLf)
        Dim f As frmSupply = OpenSuppliers()
        ' Three boxes are answered in order: Yes, the file name, then No.
        answers.Enqueue("Yes") : answers.Enqueue(WinPath(dir & "IN.TXT")) : answers.Enqueue("No")
        f.mnuTextImport.PerformClick()
        Assert.Equal({"Type=Distributor", "Name=Nova Fasteners", "Add1=5 Dock St"}, Read("Suppliers/0004.DAT").Split(vbLf).Take(3))
        Assert.EndsWith(T & "ERROR:DUPLICATE SUPPLIER", Read("Supplier Import Report.TXT").Split(vbLf)(1))
        answers.Enqueue("Yes") : answers.Enqueue(WinPath(dir & "IN.CSV")) : answers.Enqueue("No")
        f.mnuImpSup.PerformClick()
        ' The CSV's "M" becomes Manufacturer and its empty field is still written as Add2=. The
        ' supplier takes 0005.
        Assert.Equal({"Type=Manufacturer", "Name=Orbit Cables", "Add1=1 Ring Rd", "Add2=", "City=Derby"}, Read("Suppliers/0005.DAT").Split(vbLf).Take(5))
        Assert.Equal("View Supplier Import report?  The results of imported Suppliers will appear in at the end of each report line.", asked.Last())
    End Sub

    <Fact>
    Public Sub WhereUsedOpensFromTheSupplierWindowOnTheCurrentPart()
        ' The supplier window's search opens on this part.
        PDM1.CurrentKey = "CP-0001-A"
        Dim f As frmSupply = OpenSuppliers()
        f.mnuSearch.PerformClick()
        Assert.True(App.frmWhere.Visible)
        Assert.Equal({"CP-0001", "A"}, {App.frmWhere.Text1.Text, App.frmWhere.txtRev.Text})
        Assert.True(App.frmWhere.cmdSearch.Enabled)
    End Sub

    ' ---- helpers ----

    ''' <summary>frmParts' View > Where Used on the part keyed in the Parts manager.</summary>
    Private Function OpenWhereUsed(ByVal pn As String, ByVal rev As String) As frmWhere
        ' frmParts is created only to use its menu. The frmWhere it opens is the shared default
        ' instance, which outlives it.
        Using parts As New frmParts()
            parts.txtPN.Text = pn : parts.cmbRevs.Text = rev
            parts.mnuwhere.PerformClick()
        End Using
        Return App.frmWhere
    End Function

    Private Function OpenTab(ByVal tab As Integer) As frmWhere
        Dim where As frmWhere = OpenWhereUsed("CP-0001", "A")
        ' Tabs are numbered from 1 here, while SelectedIndex counts from 0.
        where.TabStrip1.SelectedIndex = tab - 1
        Fire(where.TabStrip1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Return where
    End Function

    Private Function OpenSuppliers() As frmSupply
        App.frmSupply.Show()
        Return App.frmSupply
    End Function

    ''' <summary>Clicks a box of frmWhere: the click ticks or unticks it, then MouseUp.</summary>
    Private Shared Sub Tick(ByVal box As CheckBox)
        ' Tick runs the toggle first and then the MouseUp, because the form handles both.
        Click(box)
        Fire(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>Clicks a push-button check box (its click toggles the state).</summary>
    Private Shared Sub Click(ByVal button As CheckBox)
        ' As a click does: through CheckState, which raises CheckStateChanged (Mono's Checked raises only CheckedChanged).
        button.CheckState = If(button.Checked, CheckState.Unchecked, CheckState.Checked)
    End Sub

    Private Shared Sub Search(ByVal where As frmWhere)
        ' cmdSearch is a push-button check box. The asserts that follow read results as soon as
        ' this click returns.
        Click(where.cmdSearch)
    End Sub

    ''' <summary>Clicks (and with edit, double-clicks) a supplier in the list.</summary>
    Private Shared Sub Choose(ByVal f As frmSupply, ByVal id As String, ByVal edit As Boolean)
        ' Matches on the id prefix. An id that is not listed gives -1, which clears the selection.
        f.lstSuppliers.SelectedIndex = f.lstSuppliers.Items.Cast(Of String).ToList().FindIndex(Function(s) s.StartsWith(id))
        Fire(f.lstSuppliers, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        If edit Then Fire(f.lstSuppliers, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On... method.</summary>
    Private Shared Sub Fire(ByVal ctl As Control, ByVal method As String, ByVal args As EventArgs)
        ' GetMethod matches the exact runtime type of args, so args must be the type the On method
        ' declares, such as MouseEventArgs.
        ctl.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(ctl, {args})
    End Sub

    ''' <summary>Result rows as P/N|qty|description.</summary>
    Private Shared Function Rows(ByVal where As frmWhere) As String()
        ' Convert.ToString turns an empty cell into "". That is why parent rows read "AS-1000, Rev
        ' B||Top assembly".
        Return where.GridWhr.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells(1).Value) & "|" & Convert.ToString(r.Cells(3).Value) & "|" & Convert.ToString(r.Cells(4).Value)).ToArray()
    End Function

    Private Shared Function Descriptions(ByVal where As frmWhere) As String()
        ' CStr of an empty cell gives Nothing, not "".
        Return where.GridWhr.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(4).Value)).ToArray()
    End Function

    Private Shared Sub Bom(ByVal pn As String, ParamArray lines() As String)
        Using list As New ListBox()
            list.Items.AddRange(lines)
            ' The BOM is written through the program's own writer, so its file format matches what
            ' the searches read.
            PDM1.WriteBOMFileList(pn, list, False)
        End Using
    End Sub

    ''' <summary>Writes a data file as the program does (WriteFileList).</summary>
    Private Shared Sub Write(ByVal file As String, ParamArray lines() As String)
        Using list As New ListBox()
            list.Items.AddRange(lines)
            ' Relative paths with backslashes are put below NetworkDrive, where the program looks
            ' for its data.
            PDM1.WriteFileList(PDM1.NetworkDrive & file, list, False)
        End Using
    End Sub

    Private Function Read(ByVal file As String) As String
        ' CRLF is turned into LF so that the tests can split on vbLf.
        Return IO.File.ReadAllText(dir & file).Replace(vbCrLf, vbLf)
    End Function

    ''' <summary>
    ''' Answers the modal box on top as a user would: the next queued answer is a button's text,
    ''' else a file name typed into the dialog before OK/Save/Open; with none queued, the first button.
    ''' </summary>
    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        ' The most recently opened modal form is the one on top. When there is none, the tick does
        ' nothing.
        Dim box As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
        If box Is Nothing Then Return
        ' Mono's message box keeps its text in msgbox_text. Other boxes are recorded by their
        ' title.
        Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        asked.Add(If(text Is Nothing, box.Text, CStr(text?.GetValue(box))))
        ' Walks the controls breadth-first, so that buttons and fields nested in panels are found
        ' too.
        Dim all As New List(Of Control) From {box}
        Dim i As Integer = 0
        Do While i < all.Count
            all.AddRange(all(i).Controls.Cast(Of Control))
            i += 1
        Loop
        Dim answer As String = If(answers.Count > 0, answers.Dequeue(), "")
        ' The "&" accelerator markers are removed before the text is compared with the answer.
        Dim button As Button = all.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = answer)
        If button Is Nothing AndAlso answer <> "" Then
            ' If the answer is not a button's text, it is typed into the first text box or
            ' editable plain ComboBox, and then OK, Save or Open is clicked. If there is no such
            ' field, First throws.
            all.First(Function(c) TypeOf c Is TextBox OrElse (c.GetType() Is GetType(ComboBox) AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)).Text = answer
            button = all.OfType(Of Button).First(Function(b) {"OK", "Save", "Open"}.Contains(b.Text.Replace("&", "")))
        End If
        ' With nothing queued, or a blank answer, the first button is clicked.
        If button Is Nothing Then button = all.OfType(Of Button).First()
        button.PerformClick()
    End Sub
End Class
