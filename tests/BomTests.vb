Imports System.Reflection
Imports System.Windows.Forms
Imports RENNENIA

''' <summary>
''' The BOM manager (frmMakeEdit) with its pick list (frmPickList): jobs 47-56 of the notes and the
''' rules they rest on. Parts, at revision 1: ASY-1000 (top assembly, also at revision 2), ASY-2000
''' (sub-assembly), CMP-0001..0003 (components) and CMP-0009 (a part with no BOM).
''' </summary>
Public Class BomTests
    Implements IDisposable

    ''' <summary>
    ''' Texts of the dialogs answered by AnswerDialogs on each timer tick; tests read seen.Last() as
    ''' the most recent prompt.
    ''' </summary>
    Private ReadOnly seen As New List(Of String)
    ''' <summary>
    ''' Replies to prompts, taken in order, so a test enqueues them in the order its action raises
    ''' them, before starting that action.
    ''' </summary>
    Private ReadOnly answers As New Queue(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks through the message loop, so it also fires while a modal dialog
    ''' runs its own loop. That lets a blocking prompt be answered without a second thread.
    ''' </summary>
    Private ReadOnly dialogs As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Paths handed to file dialogs, consumed in order along with the answers queue.
    ''' </summary>
    Private ReadOnly files As New Queue(Of String)
    ''' <summary>
    ''' Paths are built by plain concatenation (dir &amp; "boms/"), so this value must end with a
    ''' separator.
    ''' </summary>
    Private dir As String

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own timer, queues and data
    ''' folder, and no BOM exists until the test saves one.
    ''' </summary>
    Public Sub New()
        AddHandler dialogs.Tick, Sub() AnswerDialogs(seen, answers, files)
        ' Started before any form is shown, so the first prompt is already covered.
        dialogs.Start()
        ' BomFile and the file checks in the tests look under this folder for what the program
        ' writes.
        dir = NewDataFolder("H10BOM")
        ' PN.CFG as GlobalAssign reads it: a 3-letter prefix and "-", a 1-character revision after "-" (numbers unreleased).
        PDM1.prfxcharlen = 3 : PDM1.prfxsepform = "-" : PDM1.prfxlen = 4 : PDM1.minpnlen = 6
        PDM1.revsepform = "-" : PDM1.revcharlen = 1 : PDM1.revrel = "L" : PDM1.IncludeRev = False
        PDM1.AllowDownrev = False : PDM1.StdPrfxSepChar = "_" : PDM1.StdRevSepChar = "_"
        ' Called after every part-number field above is set. With these values "ASY-2000-1"
        ' becomes "ASY_2000_1" in file names, which the deletion check in
        ' EditsABomAndRemovingTheLastItemDeletesIt expects.
        PDM1.InitPNglobals(1, 1)
        ' BOM.CFG as EstablishMinConfigs wrote it.
        PDM1.ChkDupRefs = True : PDM1.ChkRefCount = True : PDM1.AlwaysSortBOM = True
        ' OptPrefixA is the prefix the filtered report keeps, shown as "Filtered (CMP)". EXTDATA
        ' stays off unless a test turns it on.
        PDM1.BOMqtyFormat = "No Numeric formatting" : PDM1.OptPrefixA = "CMP" : PDM1.EXTDATA = False
        ' The prefix list the prefix grid shows. Choose finds its row by the first three letters
        ' of a part.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "parts\rennenia.PRF", "ASY" & vbTab & "Assemblies", False)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "parts\rennenia.PRF", "CMP" & vbTab & "Components", True)
        ' Each entry is split on spaces into P/N and description. A description must be a single
        ' word, as "Sub-assembly" is.
        For Each p As String In {"ASY-1000-1 Top", "ASY-1000-2 Top", "ASY-2000-1 Sub-assembly",
                                 "CMP-0001-1 Resistor", "CMP-0002-1 Capacitor", "CMP-0003-1 Screw", "CMP-0009-1 Bracket"}
            Dim part As New PDM1.PARTATTRIB With {.pn = Split(p)(0), .desc = Split(p)(1), .uom = "EA", .status = "OK", .note = "", .srccode = " "}
            ' Registers each part at status OK. Tests that need another status overwrite the part
            ' with a second call.
            PDM1.SetPartAttribs(part, "")
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing is done only after Settle and after the timer is disposed, so no tick answers a
        ' dialog during teardown.
        Settle()
        dialogs.Dispose()
        ' Copied with ToList because closing a form removes it from OpenForms, and changing that
        ' collection during For Each would throw.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        ' Pumps the pending close messages before the next test's instance starts.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub LoadsABomChosenInThePrefixAndPartsGrids()
        ' BOM lines are "P/N, tab, quantity, tab, refs". An empty refs field still keeps its tab.
        SaveBom("ASY-1000-1", "ASY-2000-1" & vbTab & "2" & vbTab & "", "CMP-0001-1" & vbTab & "2" & vbTab & "R1,R2")
        Dim f As frmMakeEdit = OpenBomManager()
        Choose(f, "ASY-1000", "1")
        ' Before loading, the button reads "Load BOM" for a part that has a BOM, and "Make New
        ' BOM" for one without.
        Assert.Equal("Load BOM", f.cmdLoadBOM.Text)
        Toolbar(f, "NewBOM")
        Assert.Equal("BOM for: ASY-1000, rev 1, Top", f.Label5.Text)
        ' The grid drops the revision suffix and shows the unit with the quantity, so "CMP-0001-1
        ' 2 R1,R2" reads "CMP-0001 2 EA R1,R2".
        Assert.Equal({"ASY-2000 2 EA", "CMP-0001 2 EA R1,R2"}, Rows(f))
        Assert.True(f.mnuCopy.Enabled)
    End Sub

    <Fact>
    Public Sub AnObsoletePartAsksBeforeLoadingAndAUserWithoutRightsOnlyViews()
        SaveBom("ASY-2000-1", "CMP-0003-1" & vbTab & "4" & vbTab & "")
        PDM1.SetPartAttribs(New PDM1.PARTATTRIB With {.pn = "ASY-2000-1", .desc = "Sub-assembly", .uom = "EA", .status = "OBSOLETE", .note = "", .srccode = " "}, "")
        ' Level 0 is the user without rights in this test's name.
        PDM1.level = 0
        Dim f As frmMakeEdit = OpenBomManager()
        Choose(f, "ASY-2000", "1")
        ' The "No" reply is consumed by the obsolete warning, so nothing is opened and OpenBOMKey
        ' stays empty.
        answers.Enqueue("No") : Toolbar(f, "NewBOM")
        Assert.Equal("Warning:  Part number of BOM has status of 'OBSOLETE'.  CONTINUE?", seen.Last())
        Assert.Equal("", PDM1.OpenBOMKey)
        Choose(f, "ASY-2000", "1")
        answers.Enqueue("Yes") : Toolbar(f, "NewBOM")
        Assert.Equal({"CMP-0003 4 EA"}, Rows(f))
        Choose(f, "CMP-0001", "1")
        ' Or on two Booleans: the assertion holds only when both AddPart and Copy are disabled for
        ' this user.
        Assert.False(f.Toolbar1.Items("AddPart").Enabled Or f.mnuCopy.Enabled)
    End Sub

    <Fact>
    Public Sub EditsABomAndRemovingTheLastItemDeletesIt()
        Dim f As frmMakeEdit = OpenBomManager()
        Choose(f, "ASY-2000", "1")
        Assert.Equal("Make New BOM", f.cmdLoadBOM.Text)
        Toolbar(f, "NewBOM")
        Add(f, "CMP-0001", "2", "R1,R2")
        ' Each added line is in the BOM file right away, with the full P/N and revision.
        Assert.Equal({"CMP-0001-1" & vbTab & "2" & vbTab & "R1,R2"}, BomFile("ASY-2000-1"))
        ChangeLine(f, 0, "3", "R1,R2,R3")
        Assert.Equal({"CMP-0001-1" & vbTab & "3" & vbTab & "R1,R2,R3"}, BomFile("ASY-2000-1"))
        Add(f, "CMP-0003", "4", "")
        Assert.Equal({"CMP-0001 3 EA R1,R2,R3", "CMP-0003 4 EA"}, Rows(f))
        ' Row 1 is removed first so row 0 still names CMP-0001. Removing the last line deletes the
        ' file and writes a DELETE entry to the log.
        RemoveLine(f, 1)
        RemoveLine(f, 0)
        Assert.False(File.Exists(dir & "boms/ASY_2000_1.BOM"))
        Assert.Contains("ADMIN" & vbTab & "DELETE" & vbTab & "BOM" & vbTab & "ASY-2000-1", File.ReadAllText(dir & "CONFIG/logs/log.DAT"))
    End Sub

    <Fact>
    Public Sub ReferencesAndQuantitiesThatBreakTheBomRulesAreRefused()
        SaveBom("ASY-1000-1", "CMP-0001-1" & vbTab & "2" & vbTab & "R1,R2")
        Dim f As frmMakeEdit = OpenBomManager()
        Choose(f, "ASY-1000", "1") : Toolbar(f, "NewBOM")
        ' "C1,R2" breaks both rules at once: 2 refs for quantity 1, and R2 is already used by the
        ' CMP-0001 line. Both appear in one message.
        Add(f, "CMP-0002", "1", "C1,R2")
        Assert.Equal("P/N 'CMP-0002' has 2 references for a quantity of 1.  Duplicate references in this BOM: R2.  Entry not saved.", seen.Last())
        Add(f, "CMP-0002", "2", "C1,C1")
        Assert.Equal("Duplicate references in this BOM: C1.  Entry not saved.", seen.Last())
        ' 10000 is one above the 9999 limit.
        Add(f, "CMP-0002", "10000", "")
        Assert.Equal("Max quantity is 9999.", seen.Last())
        ChangeLine(f, 0, "3", "R1,R2")
        Assert.Equal("P/N 'CMP-0001' has 2 references for a quantity of 3.  Entry not saved.", seen.Last())
        ' After the three refusals the file and the grid still hold only the first line.
        Assert.Equal({"CMP-0001-1" & vbTab & "2" & vbTab & "R1,R2"}, BomFile("ASY-1000-1"))
        Assert.Equal({"CMP-0001 2 EA R1,R2"}, Rows(f))
        ' With both checks off, the entry refused above is saved, giving 2 lines.
        PDM1.ChkDupRefs = False : PDM1.ChkRefCount = False
        Add(f, "CMP-0002", "1", "C1,R2")
        Assert.Equal(2, BomFile("ASY-1000-1").Length)
    End Sub

    <Fact>
    Public Sub CopiesABomToAPartWithNone()
        SaveBom("ASY-1000-1", "CMP-0001-1" & vbTab & "2" & vbTab & "R1,R2")
        Dim f As frmMakeEdit = OpenBomManager()
        Choose(f, "ASY-1000", "1") : Toolbar(f, "NewBOM")
        ' Copy asks for a destination. Choosing ASY-1000 rev 2, which has no BOM, and pressing
        ' NewBOM writes the copy there.
        Toolbar(f, "CopyBOM")
        Assert.Equal("Choose Destination BOM P/N", seen.Last())
        Choose(f, "ASY-1000", "2")
        Toolbar(f, "NewBOM")
        Assert.Equal(BomFile("ASY-1000-1"), BomFile("ASY-1000-2"))
        Assert.Equal("BOM for: ASY-1000, rev 2, Top", f.Label5.Text)
    End Sub

    <Fact>
    Public Sub ReportsTheBomAsTextFiltered()
        SaveBom("ASY-1000-1", "ASY-2000-1" & vbTab & "2" & vbTab & "", "CMP-0001-1" & vbTab & "2" & vbTab & "R1,R2")
        Dim f As frmMakeEdit = OpenBomManager()
        Choose(f, "ASY-1000", "1") : Toolbar(f, "NewBOM")
        ' Text format makes the report land in TEMPBOM-1.TXT.
        f.mnuTextfrmt.Checked = True
        ' A report of an earlier multi-level run is removed.
        File.WriteAllText(PDM1.LocalDataPath.Replace("\", "/") & "TEMPBOM-2.TXT", "old")
        ' The filter keeps only CMP items, so the ASY-2000 line is left out.
        f.mnuOpt1.PerformClick()
        Assert.False(File.Exists(PDM1.LocalDataPath.Replace("\", "/") & "TEMPBOM-2.TXT"))
        Dim report As String = File.ReadAllText(PDM1.LocalDataPath.Replace("\", "/") & "TEMPBOM-1.TXT")
        Assert.Contains("Filtered (CMP) BOM report for: ", report)
        Assert.Contains("CMP-0001", report)
        Assert.DoesNotContain("ASY-2000", report)
    End Sub

    <Fact>
    Public Sub AReportOptionOpensTheReportsMenuAgain()
        Dim f As frmMakeEdit = OpenBomManager()
        ' Clicked in the open menu, as the user clicks it.
        f.mnuReport.ShowDropDown()
        Application.DoEvents()
        ' A point 5 pixels inside the item's top-left corner, in drop-down coordinates.
        Dim at As Drawing.Point = f.mnuBOMAll.Bounds.Location + New Drawing.Size(5, 5)
        ' Move comes before down and up, so the item is under the mouse when it is pressed.
        For Each ev As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            Fire(f.mnuReport.DropDown, ev, New MouseEventArgs(If(ev = "OnMouseMove", MouseButtons.None, MouseButtons.Left), 1, at.X, at.Y, 0))
        Next
        ' About 200 ms of pumping, time for the menu to be shown again after the click.
        For i As Integer = 1 To 20 : Application.DoEvents() : Threading.Thread.Sleep(10) : Next
        Assert.True(f.mnuReport.DropDown.Visible)
        f.mnuReport.HideDropDown()
    End Sub

    <Fact>
    Public Sub CondensedReportRollsUpQuantitiesThroughTheLevels()
        ' Rolled up, CMP-0001 is 1 directly plus 2 sub-assemblies × 3 = 7, and CMP-0003 is 2 × 4 =
        ' 8.
        SaveBom("ASY-1000-1", "ASY-2000-1" & vbTab & "2" & vbTab & "", "CMP-0001-1" & vbTab & "1" & vbTab & "R9")
        SaveBom("ASY-2000-1", "CMP-0001-1" & vbTab & "3" & vbTab & "R1,R2,R3", "CMP-0003-1" & vbTab & "4" & vbTab & "")
        Dim f As frmMakeEdit = OpenBomManager()
        Choose(f, "ASY-1000", "1") : Toolbar(f, "NewBOM")
        f.mnuTextfrmt.Checked = True : f.mnuBOMSingle.Checked = False : f.mnuBOMAllCond.Checked = True
        f.mnuPrint.PerformClick()
        Dim report As String = File.ReadAllText(PDM1.LocalDataPath.Replace("\", "/") & "TEMPBOM-1.TXT")
        Assert.Matches("CMP-0001[^\n]*\b7\b", report)
        Assert.Matches("CMP-0003[^\n]*\b8\b", report)
        ' The report does not change the grid, which still shows the top level only.
        Assert.Equal({"ASY-2000 2 EA", "CMP-0001 1 EA R9"}, Rows(f))
    End Sub

    <Fact>
    Public Sub RedlineComparesWithThePreviousRevision()
        SaveBom("ASY-1000-1", "CMP-0001-1" & vbTab & "2" & vbTab & "R1,R2", "CMP-0002-1" & vbTab & "1" & vbTab & "C1")
        ' Rev 2 drops CMP-0002 and adds CMP-0003, so a comparison with rev 1 must show both.
        SaveBom("ASY-1000-2", "CMP-0001-1" & vbTab & "3" & vbTab & "R1,R2,R3", "CMP-0003-1" & vbTab & "4" & vbTab & "")
        Dim f As frmMakeEdit = OpenBomManager()
        Choose(f, "ASY-1000", "2") : Toolbar(f, "NewBOM")
        ' The "Yes" answers the prompt raised by the redline command.
        answers.Enqueue("Yes")
        f.mnuRedline.PerformClick()
        Dim html As String = File.ReadAllText(PDM1.LocalDataPath.Replace("\", "/") & "TEMPBOM.HTM")
        Assert.Contains("CMP-0002", html)
        Assert.Contains("CMP-0003", html)
    End Sub

    <Fact>
    Public Sub PickListMultipliesByTheBuildQuantity()
        SaveBom("ASY-1000-1", "CMP-0001-1" & vbTab & "2" & vbTab & "R1,R2")
        Dim f As frmMakeEdit = OpenBomManager()
        Choose(f, "ASY-1000", "1") : Toolbar(f, "NewBOM")
        f.mnuTextfrmt.Checked = True
        ' The quantity is typed once the dialog is shown, after its Load has read the report format.
        Dim pick As frmPickList = RENNENIA.My.MyProject.Forms.frmPickList
        ' Shown is used rather than an immediate set, because the quantity has to be typed after
        ' Load.
        AddHandler pick.Shown, Sub()
                                   pick.Text1.Text = "5"
                                   Fire(pick.cmdPick, "OnClick", EventArgs.Empty)
                               End Sub
        f.mnuReportPickList.PerformClick()
        Dim report As String = File.ReadAllText(PDM1.LocalDataPath.Replace("\", "/") & "TEMPBOM-1.TXT")
        Assert.Contains("Build Qty 5", report)
        ' Quantity per assembly 2 × build quantity 5 = 10.
        Assert.Matches("CMP-0001-1,  Resistor *\|2 *\|10 *\|EA", report)
    End Sub

    <Fact>
    Public Sub ExportsTheMultiLevelBomAsText()
        SaveBom("ASY-1000-1", "ASY-2000-1" & vbTab & "2" & vbTab & "", "CMP-0001-1" & vbTab & "1" & vbTab & "R9")
        SaveBom("ASY-2000-1", "CMP-0003-1" & vbTab & "4" & vbTab & "", "CMP-0001-1" & vbTab & "1" & vbTab & "J")
        Dim f As frmMakeEdit = OpenBomManager()
        Choose(f, "ASY-1000", "1") : Toolbar(f, "NewBOM")
        ' The file dialog takes MULTI.TXT, then the following prompt gets "No".
        files.Enqueue(dir & "MULTI.TXT") : answers.Enqueue("No")
        f.mnuMultLvl.PerformClick()
        Dim lines As String() = File.ReadAllLines(dir & "MULTI.TXT")
        Assert.Contains("Level" & vbTab & "Parent P/N" & vbTab & "Item P/N" & vbTab & "Qty" & vbTab & "UOM" & vbTab & "Desc" & vbTab & "Refs", lines)
        ' Rows carry level, parent and item without revisions. An empty refs field leaves a
        ' trailing tab.
        Assert.Contains("1" & vbTab & "ASY-1000" & vbTab & "ASY-2000" & vbTab & "2" & vbTab & "EA" & vbTab & "Sub-assembly" & vbTab, lines)
        Assert.Contains("2" & vbTab & "ASY-2000" & vbTab & "CMP-0003" & vbTab & "4" & vbTab & "EA" & vbTab & "Screw" & vbTab, lines)
        ' A one-character reference is kept.
        Assert.Contains("2" & vbTab & "ASY-2000" & vbTab & "CMP-0001" & vbTab & "1" & vbTab & "EA" & vbTab & "Resistor" & vbTab & "J", lines)
    End Sub

    <Fact>
    Public Sub ExportsTheBomToTheExternalDataFolder()
        SaveBom("ASY-1000-1", "CMP-0001-1" & vbTab & "2" & vbTab & "R1,R2")
        ' Export to external data is enabled, and its folder is made before the export runs.
        PDM1.EXTDATA = True
        Directory.CreateDirectory(dir & "Alliance6")
        Dim f As frmMakeEdit = OpenBomManager()
        Choose(f, "ASY-1000", "1") : Toolbar(f, "NewBOM")
        f.mnuEXPCurrent.PerformClick()
        ' Single also asserts that the export wrote exactly one .BAD file.
        Dim bad As String = Directory.GetFiles(dir & "Alliance6", "*.BAD").Single()
        ' The quantity is written with two decimals, so 2 becomes "2.00".
        Assert.Equal("ASY-1000-1" & vbTab & "CMP-0001-1" & vbTab & "2.00" & vbTab & "R1,R2", File.ReadAllLines(bad).Single())
    End Sub

    <Fact>
    Public Sub ImportsBomsFromACsvFile()
        ' The second row has blank P/N fields, so its R2 is joined to the line above, giving
        ' "R1,R2". CMP-0007 is not a registered part, so it is reported as an error.
        File.WriteAllLines(dir & "IMPORT.CSV", {"ASY-2000,,CMP-0001,,2,R1", ",,,,,R2", "ASY-2000,,CMP-0007,,1,X1"})
        Dim f As frmMakeEdit = OpenBomManager()
        ' Replies in prompt order: "Yes" to start, then the file, then "No".
        answers.Enqueue("Yes") : files.Enqueue(dir & "IMPORT.CSV") : answers.Enqueue("No")
        f.mnuImportBOMs.PerformClick()
        Assert.Equal({"CMP-0001-1" & vbTab & "2" & vbTab & "R1,R2"}, BomFile("ASY-2000-1"))
        Assert.Contains("ERROR:INVALID ITEM P/N", File.ReadAllText(dir & "BOM Import Report.TXT"))
    End Sub

    <Fact>
    Public Sub ExitKeepsTheWindowLayout()
        Dim f As frmMakeEdit = OpenBomManager()
        f.Height = 600
        f.mnuExit.PerformClick()
        ' 600 pixels at 15 twips per pixel gives 9000.
        Assert.Equal(9000, PDM1.BOMHeight)
    End Sub

    ' ---- helpers: the program's default BOM manager, driven as a user drives it ----

    Private Function OpenBomManager() As frmMakeEdit
        ' The program's default instance, the same one the program itself uses.
        Dim f As frmMakeEdit = RENNENIA.My.MyProject.Forms.frmMakeEdit
        f.Show()
        Dim stopAt As Date = Now.AddSeconds(5)
        ' The toolbar is filled after Show, so this waits up to 5 seconds for at least 8 items
        ' before tests click them.
        While f.Toolbar1.Items.Count < 8 And Now < stopAt
            Application.DoEvents()
        End While
        Return f
    End Function

    ''' <summary>Clicks the part's prefix, then the part, then picks the revision, as a user does.</summary>
    Private Sub Choose(ByVal f As frmMakeEdit, ByVal root As String, ByVal rev As String)
        ' First throws if no prefix row matches the first three letters of root.
        Dim prfx As DataGridViewRow = f.GridPrfx.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = Left(root, 3))
        prfx.Selected = True
        Fire(f.GridPrfx, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(0, prfx.Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        ' Column 1 holds the P/N without its revision.
        Dim part As DataGridViewRow = f.GridParts.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = root)
        part.Selected = True
        Fire(f.GridParts, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(1, part.Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        ' Setting -1 first makes a change of index happen even when rev is already selected. If
        ' the combo is hidden, no revision is picked.
        If f.cmbRevs.Visible Then f.cmbRevs.SelectedIndex = -1 : f.cmbRevs.SelectedIndex = f.cmbRevs.Items.IndexOf(rev)
    End Sub

    Private Sub Add(ByVal f As frmMakeEdit, ByVal pn As String, ByVal qty As String, ByVal refs As String)
        ' Items are always added at revision 1.
        Choose(f, pn, "1")
        f.txtQty.Text = qty
        f.txtRefs.Text = refs
        Toolbar(f, "AddPart")
    End Sub

    Private Sub ChangeLine(ByVal f As frmMakeEdit, ByVal row As Integer, ByVal qty As String, ByVal refs As String)
        f.GridBom.Rows(row).Selected = True
        ' Selecting the row alone is not enough; the click event is what loads its quantity and
        ' refs into the text boxes.
        Fire(f.GridBom, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(2, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        f.txtQty.Text = qty
        f.txtRefs.Text = refs
        Toolbar(f, "UpdtPart")
    End Sub

    Private Sub RemoveLine(ByVal f As frmMakeEdit, ByVal row As Integer)
        f.GridBom.Rows(row).Selected = True
        Fire(f.GridBom, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(2, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Toolbar(f, "DelPart")
    End Sub

    Private Sub Toolbar(ByVal f As frmMakeEdit, ByVal name As String)
        ' The item is found by its name, so a missing name passes Nothing as the clicked item.
        Fire(f.Toolbar1, "OnItemClicked", New ToolStripItemClickedEventArgs(f.Toolbar1.Items(name)))
    End Sub

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On... method.</summary>
    Private Shared Sub Fire(ByVal ctl As Control, ByVal method As String, ByVal args As EventArgs)
        ' GetMethod matches the exact runtime type of args, so the args must be of the type the
        ' On... method declares.
        ctl.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(ctl, {args})
    End Sub

    ''' <summary>BOM lines as shown: P/N, qty with unit, refs.</summary>
    Private Shared Function Rows(ByVal f As frmMakeEdit) As String()
        ' Columns 2, 3 and 5 are P/N, quantity with unit, and refs. Trim removes the trailing
        ' space when refs are empty.
        Return f.GridBom.Rows.Cast(Of DataGridViewRow).Select(Function(r) Trim(r.Cells(2).Value & " " & r.Cells(3).Value & " " & r.Cells(5).Value)).ToArray()
    End Function

    Private Sub SaveBom(ByVal pn As String, ParamArray lines() As String)
        ' A ListBox is used only as the item list WriteBOMFileList takes.
        Dim list As New ListBox
        list.Items.AddRange(lines)
        PDM1.WriteBOMFileList(pn, list, False)
    End Sub

    Private Function BomFile(ByVal pn As String) As String()
        ' Turns the file name and each line's item field back into dashed P/N form, so results
        ' compare directly with the lines given to SaveBom.
        Return File.ReadAllLines(dir & "boms/" & PDM1.ConverToDocPN(pn) & ".BOM").Select(Function(l) PDM1.ConverDocToPN(PDM1.GetLeftOf(l, vbTab)) & vbTab & PDM1.GetRightOf(l, vbTab)).ToArray()
    End Function
End Class
