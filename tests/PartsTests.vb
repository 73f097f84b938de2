Imports System.Reflection
Imports System.Windows.Forms
Imports RENNENIA

''' <summary>
''' The Parts manager (frmParts) with frmAss, frmWatch, frmPrefixes and frmimport: jobs 17-46 of the
''' notes and the rules they rest on. Part numbers as PN.CFG sets them from the configuration screen:
''' prefix "EL-", revision "-01" (numbers unreleased, letters released) in the number.
''' </summary>
Public Class PartsTests
    Implements IDisposable

    ''' <summary>
    ''' Every message or title the dialog answerer records, in the order shown; tests read the last
    ''' entry to see which refusal or question appeared.
    ''' </summary>
    Private ReadOnly seen As New List(Of String)
    ''' <summary>
    ''' Button captions for the dialog answerer to press, taken first in first out; Answer fills it
    ''' just before the action that raises the dialogs.
    ''' </summary>
    Private ReadOnly answers As New Queue(Of String)
    ''' <summary>
    ''' File paths for the answerer to give to file dialogs, queued just before the menu item or
    ''' button that opens one.
    ''' </summary>
    Private ReadOnly files As New Queue(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread's message loop, which a modal dialog's own loop
    ''' keeps pumping, so the handler still runs while the code under test waits on a dialog.
    ''' </summary>
    Private ReadOnly dialogs As New Timer With {.Interval = 50}
    ''' <summary>
    ''' The program's My.Forms default instances, so frmParts, frmAss, frmWatch, frmMyECOs and the
    ''' others reached here are the same forms the program's own code opens.
    ''' </summary>
    Private ReadOnly App As RENNENIA.My.MyProject.MyForms = RENNENIA.My.MyProject.Forms
    Private ReadOnly dir As String

    Public Sub New()
        ' The lambda closes over the three queues, so each tick sees whatever a test has queued up
        ' to that moment.
        AddHandler dialogs.Tick, Sub() AnswerDialogs(seen, answers, files)
        ' Started before any form is shown, so that a dialog raised during setup is answered too.
        dialogs.Start()
        ' Every asserted path is appended to this folder by plain concatenation.
        dir = NewDataFolder("H9PARTS")
        ' PN.CFG, STAT2.CFG, SRCCD.CFG and ASS.CFG as GlobalAssign leaves them.
        PDM1.prfxcharlen = 2 : PDM1.prfxsepform = "-" : PDM1.prfxlen = 3 : PDM1.minpnlen = 5
        ' Revisions follow the number after a dash and are two characters long; as the rule tests
        ' show, numeric ones such as 01 are unreleased and lettered ones such as AA are released.
        PDM1.revsepform = "-" : PDM1.revcharlen = 2 : PDM1.revrel = "L" : PDM1.IncludeRev = True
        PDM1.AllowManrev = True : PDM1.AllowDownrev = True : PDM1.AllowRevZero = False
        ' File keys swap both separators for underscores, so EL-1001-01 is stored as EL_1001_01 in
        ' file names and in parts-file records.
        PDM1.StdPrfxSepChar = "_" : PDM1.StdRevSepChar = "_" : PDM1.InitPNglobals(2, 1)
        Dim stats() As String = {"OK", "ON HOLD", "ECO pending", "LOCKED", "ACTIVE", "INACTIVE", "OBSOLETE", ""}
        ' CopyTo writes into the program's existing status array from index 0, so statlist must
        ' already hold at least eight entries.
        stats.CopyTo(PDM1.statlist, 0)
        PDM1.DefaultStatus = "OK" : PDM1.AutoAssign = True : PDM1.IncludeSupply = True : PDM1.EXTDATA = False
        PDM1.CmpnyNm = "H9 Test Co" : PDM1.CmpnyECOname = "ECO"
        ' Call lets the statement start with an array literal; the source codes go into the
        ' existing SrcCodeList array in place.
        Call {"BUY", "MAKE", "PHANTOM", ""}.CopyTo(PDM1.SrcCodeList, 0)
        ' The prefix file is started with False and extended with True, as the EL, ME, HW line
        ' order expected by the prefix test shows.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "parts\rennenia.PRF", "EL" & vbTab & "Electrical", False)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "parts\rennenia.PRF", "ME" & vbTab & "Mechanical", True)
        ' Five fixture parts with mixed statuses feed the search, lock, on-hold and obsolete
        ' checks; ME-2002-AA is the only one with a lettered, released revision.
        AddPart("EL-1001-01", "RESISTOR 10K", "OK")
        AddPart("EL-1002-01", "CAPACITOR 100NF 0402", "ON HOLD")
        AddPart("EL-1005-01", "FUSE 2A", "LOCKED")
        AddPart("EL-1006-01", "RELAY 12V", "ACTIVE")
        AddPart("ME-2002-AA", "SCREW M3", "OBSOLETE")
        ' Called once the parts exist; the delete-refusal test calls it again after writing
        ' OPEN.ECO, and only after that is EL-1002-01 refused for an open ECO.
        PDM1.UpdateOpenECOList()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Settle()
        dialogs.Dispose()
        ' ToList copies OpenForms first, because closing a form removes it from the collection
        ' being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        ' Lets the close messages run before the next test builds its forms.
        Application.DoEvents()
    End Sub

    ' ---- jobs ----

    <Fact>
    Public Sub FindsPartsByNumberAndByDescriptionWithAndOrAndF3()
        Dim f As frmParts = Open()
        ' Typing a full existing number looks the part up, filling the description and making it
        ' the current part key.
        TypeNumber(f, "EL-1002-01")
        Assert.Equal("CAPACITOR 100NF 0402", f.txtDesc.Text)
        Assert.Equal("EL-1002-01", PDM1.CurrentPartKey)
        ' Typing the bare prefix leaves no part chosen, so the description box then works as a
        ' search box.
        TypeNumber(f, "EL-")
        ' A bar means or: the key-up lands on the first match in grid order, FUSE 2A of
        ' EL-1005-01, and F3 moves on to the next match, RELAY 12V of EL-1006-01; an ampersand
        ' means and, so only the 0402 capacitor matches.
        Assert.Equal("FUSE 2A", Search(f, "relay | fuse", Keys.E))
        Assert.Equal("RELAY 12V", Search(f, "relay | fuse", Keys.F3))
        Assert.Equal("CAPACITOR 100NF 0402", Search(f, "cap & 0402", Keys.D2))
    End Sub

    <Fact>
    Public Sub CreatesANewPartWithItsAssigneeAndLogEntry()
        Dim f As frmParts = Open()
        TypeNumber(f, "EL-1007-01")
        ChangeStatus(f, "ON HOLD")
        f.txtDesc.Text = "THERMISTOR NTC 10K"
        Toolbar(f, 1)
        ' The record is the underscored key, description, empty notes, UOM, critical flag N,
        ' status, the user and source code, tab separated.
        Assert.Contains("EL_1007_01" & vbTab & "THERMISTOR NTC 10K" & vbTab & vbTab & "EA" & vbTab & "N" & vbTab & "ON HOLD" & vbTab & "ADMIN" & vbTab & "BUY", Lines("parts/EL.DAT"))
        ' The creating user becomes the new part's only assignee.
        Assert.Equal({"ADMIN"}, Lines("CONFIG/Assignments/EL_1007_01.DAT"))
        Dim log As String = File.ReadAllText(dir & "CONFIG/logs/log.DAT")
        Assert.Contains("STATUS CHG" & vbTab & "ON HOLD" & vbTab & "EL-1007-01", log)
        Assert.Contains("ADMIN" & vbTab & "NEW" & vbTab & "PART" & vbTab & "EL-1007-01", log)
        ' After a successful add the number box goes back to the bare prefix, ready for the next
        ' part.
        Assert.Equal("EL-", f.txtPN.Text)
        ' A part whose parts file can't be written is reported, and not logged as new.
        File.Delete(dir & "parts/ME.DAT") : Directory.CreateDirectory(dir & "parts/ME.DAT")
        TypeNumber(f, "ME-2003-01")
        ChangeStatus(f, "OK")
        f.txtDesc.Text = "NUT M3"
        Toolbar(f, 1)
        Assert.Contains(seen, Function(m) m.Contains("ME.DAT"))
        Assert.DoesNotContain("NEW" & vbTab & "PART" & vbTab & "ME-2003-01", File.ReadAllText(dir & "CONFIG/logs/log.DAT"))
    End Sub

    <Fact>
    Public Sub SuggestsTheNextPartNumberOfThePrefix()
        Dim f As frmParts = Open()
        TypeNumber(f, "EL-")
        ' The existing EL bodies are 1001, 1002, 1005 and 1006, so the suggested EL-1007-01 is one
        ' past the highest, not the gap at 1003, with the first unreleased revision 01.
        Toolbar(f, 14)
        Assert.Equal("EL-1007-01", f.txtPN.Text)
        Assert.Equal("New Part", f.lblPart.Text)
    End Sub

    <Fact>
    Public Sub EditsAPartAndChangesItsStatus()
        Dim f As frmParts = Open()
        ' EditPart double-clicks the row into edit mode; toolbar item 3 then rewrites the record
        ' in place and logs both the status change and an UPDATE.
        EditPart(f, "EL-1002-01")
        ChangeStatus(f, "OK")
        f.txtDesc.Text = "CAPACITOR 100NF 50V 0402"
        Toolbar(f, 3)
        Assert.Contains("EL_1002_01" & vbTab & "CAPACITOR 100NF 50V 0402" & vbTab & vbTab & "EA" & vbTab & "N" & vbTab & "OK" & vbTab & "ADMIN" & vbTab & "BUY", Lines("parts/EL.DAT"))
        Dim log As String = File.ReadAllText(dir & "CONFIG/logs/log.DAT")
        Assert.Contains("STATUS CHG" & vbTab & "OK" & vbTab & "EL-1002-01", log)
        Assert.Contains("UPDATE" & vbTab & "PART" & vbTab & "EL-1002-01", log)
    End Sub

    <Fact>
    Public Sub DeletesAPartFromItsParentBomsAndAllItsFiles()
        ' EL-1001-01 is built of the part to be deleted and of EL-1005-01, so only the EL-1005-01
        ' line should survive the delete.
        SaveBom("EL-1001-01", "EL-1006-01" & vbTab & "2" & vbTab & "K1", "EL-1005-01" & vbTab & "1" & vbTab & "F1")
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\Categories\RELAYS.TXT", "EL_1006_01", False)
        ' One file in each place a part's key turns up: compliances, custom attributes, supplier
        ' records and documents, datasheets and assignments, so the delete is checked across all
        ' of them.
        For Each name As String In {"CONFIG/Compliances/EL_1006_01.DAT", "parts/Custom/EL_1006_01.DAT", "parts/Supply/EL_1006_01.DAT",
                                    "parts/Supply/Docs/EL_1006_01~0001-1.PDF", "parts/Datasheets/EL_1006_01.PDF", "CONFIG/Assignments/EL_1006_01.DAT"}
            File.WriteAllText(dir & name, "x")
        Next
        Dim f As frmParts = Open()
        EditPart(f, "EL-1006-01")
        ' Yes to the BOM-use question asserted below and Yes to the next dialog the delete shows.
        Answer("Yes", "Yes")
        Toolbar(f, 2)
        Assert.Contains("Part used in BOMs.  Proceed with delete and remove from all listed BOMs?", seen)
        Assert.DoesNotContain(Lines("parts/EL.DAT"), Function(l) l.StartsWith("EL_1006_01"))
        Assert.Equal({"EL_1005_01" & vbTab & "1" & vbTab & "F1"}, Lines("boms/EL_1001_01.BOM"))
        ' The search covers every subfolder and any file named from the key, including the
        ' supplier document EL_1006_01~0001-1.PDF.
        Assert.Empty(Directory.GetFiles(dir, "EL_1006_01*", SearchOption.AllDirectories))
        Assert.DoesNotContain("EL_1006_01", Lines("CONFIG/Categories/RELAYS.TXT"))
        Assert.Contains("DELETE" & vbTab & "PART" & vbTab & "EL-1006-01", File.ReadAllText(dir & "CONFIG/logs/log.DAT"))
    End Sub

    <Fact>
    Public Sub AttachesADatasheetAndViewsItThroughACopyInNvtemp()
        File.WriteAllText(dir & "RELAY.PDF", "datasheet")
        Dim f As frmParts = Open()
        PickPart(f, "EL-1006-01")
        ' The datasheet item's file dialog gets this path, and the file is copied in under the
        ' part's key.
        files.Enqueue(PDM1.NetworkDrive & "RELAY.PDF")
        f.mnuDatasheet.PerformClick()
        Assert.Equal("datasheet", File.ReadAllText(dir & "parts/Datasheets/EL_1006_01.PDF"))
        Assert.Equal("&Change/Delete Datasheet", f.mnuDatasheet.Text)
        ' Viewing with item 7 opens a copy in nvtemp whose name starts with the user, ADMIN~,
        ' rather than the stored datasheet itself.
        Toolbar(f, 7)
        Assert.Equal("datasheet", File.ReadAllText(Directory.GetFiles(dir & "nvtemp", "ADMIN~*.PDF").Single()))
    End Sub

    <Fact>
    Public Sub EditsAssigneesAndCompliances()
        App.frmNull.lstPass.Items.Clear()
        ' User entries are name, password and level; only the two level-2 users are expected in
        ' the editors list, and the level-1 viewer is left out.
        App.frmNull.lstPass.Items.AddRange({"ADMIN" & vbTab & "pw" & vbTab & "2", "ANN" & vbTab & "pw" & vbTab & "2", "VIEWER" & vbTab & "pw" & vbTab & "1"})
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\COMPL.CFG", "ROHS", False)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\COMPL.CFG", "REACH", True)
        Dim f As frmParts = Open()
        PickPart(f, "EL-1006-01")
        Toolbar(f, 9)
        Assert.Equal({"ADMIN", "ANN"}, App.frmAss.lstEditors.Items.Cast(Of String).ToArray())
        ' With the second editor selected, Command1 and then Command3 leave that user as the only
        ' line of the assignments file.
        App.frmAss.lstEditors.SelectedIndex = 1
        Fire(App.frmAss.Command1, "OnClick", EventArgs.Empty)
        Fire(App.frmAss.Command3, "OnClick", EventArgs.Empty)
        Assert.Equal({"ANN"}, Lines("CONFIG/Assignments/EL_1006_01.DAT"))
        Toolbar(f, 10)
        ' The compliance list is read from COMPL.CFG, so index 1 is REACH, which ends up as the
        ' file's only line.
        App.frmAss.lstComp.SelectedIndex = 1
        Fire(App.frmAss.Command1, "OnClick", EventArgs.Empty)
        Fire(App.frmAss.Command3, "OnClick", EventArgs.Empty)
        Assert.Equal({"REACH"}, Lines("CONFIG/Compliances/EL_1006_01.DAT"))
        ' A list that can't be written (its folder is gone) is reported on closing.
        Toolbar(f, 10)
        ' The folder is removed after the list has opened, so the write on closing fails, and
        ' exactly one more message is expected.
        Directory.Delete(dir & "CONFIG/Compliances", True)
        Dim shown As Integer = seen.Count
        Fire(App.frmAss.Command3, "OnClick", EventArgs.Empty)
        Assert.Equal(shown + 1, seen.Count)
    End Sub

    <Fact>
    Public Sub ChoosesSuppliersEditsTheirDetailsAndAddsASupplierDocument()
        File.WriteAllText(dir & "QUOTE.PDF", "quote")
        Dim f As frmParts = Open()
        PickPart(f, "EL-1006-01")
        f.TabMore.SelectedTab = f.TabPage1
        ' Setting SelectedTab doesn't raise OnMouseClick, so the click the page's setup hangs on
        ' is raised by hand.
        Fire(f.TabMore, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        ' The toggle buttons are pressed by setting CheckState; the first press puts the supplier
        ' list into change mode, labelled Done.
        f.cmdChange.CheckState = CheckState.Checked
        Assert.Equal("Done", f.cmdChange.Text)
        f.lstSuppliers.SelectedIndex = 0
        Fire(f.lstSuppliers, "OnDoubleClick", EventArgs.Empty)
        ' Double-clicking the first supplier adds it, and the second press leaves change mode and
        ' writes the part's supply record.
        f.cmdChange.CheckState = CheckState.Checked
        ' The first 27 characters are the six-character entry 0001-1, a tab and the 20-character
        ' supplier name.
        Assert.Equal("0001-1" & vbTab & "Generic Distributors", Left(Lines("parts/Supply/EL_1006_01.DAT")(0), 27))
        f.lstPNsup.SelectedIndex = 0
        Fire(f.lstPNsup, "OnClick", EventArgs.Empty)
        Fire(f.lstPNsup, "OnDoubleClick", EventArgs.Empty)
        f.txtSupPN.Text = "GD-RLY12" : f.txtPrice.Text = "1.75" : f.txtMatCost.Text = "1.25" : f.txtLabCost.Text = "0.50"
        f.cmdSupApply.CheckState = CheckState.Checked
        ' Fields 0, 1, 2, 9, 14 and 15 of the record hold the supplier entry, its name, the
        ' supplier part number, price, material cost and labour cost.
        Assert.Equal({"0001-1", "Generic Distributors", "GD-RLY12", "1.75", "1.25", "0.50"},
                     Split(Lines("parts/Supply/EL_1006_01.DAT")(0), vbTab).Where(Function(v, i) {0, 1, 2, 9, 14, 15}.Contains(i)).ToArray())
        files.Enqueue(PDM1.NetworkDrive & "QUOTE.PDF")
        ' The document is stored under the part key, a tilde and the supplier entry; pressing
        ' again and answering Yes deletes it.
        f.cmdChgDoc.CheckState = CheckState.Checked
        Assert.Equal("quote", File.ReadAllText(dir & "parts/Supply/Docs/EL_1006_01~0001-1.PDF"))
        Answer("Yes")
        f.cmdChgDoc.CheckState = CheckState.Checked
        Assert.False(File.Exists(dir & "parts/Supply/Docs/EL_1006_01~0001-1.PDF"))
    End Sub

    <Fact>
    Public Sub RollsUpTheBomCostFromSupplierCosts()
        SaveBom("EL-1001-01", "EL-1006-01" & vbTab & "2" & vbTab & "K1")
        ' Space(n) with every space turned into a tab places the price 1.75 at field 9, material
        ' 1.25 at field 14 and labour 0.50 at field 15.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "parts\Supply\EL_1006_01.DAT", "0001-1" & vbTab & "Generic Distributors" & Replace(Space(8), " ", vbTab) & "1.75" & Replace(Space(5), " ", vbTab) & "1.25" & vbTab & "0.50", False)
        Dim f As frmParts = Open()
        PickPart(f, "EL-1001-01")
        Assert.True(f.cmdBOMcosts.Enabled)
        Fire(f.cmdBOMcosts, "OnClick", EventArgs.Empty)
        ' Two relays at 1.75 give 3.50; material plus labour also sum to 1.75, so the total is the
        ' same whichever of the two costs the roll-up uses.
        Assert.Equal("3.50", f.txtBOMcost.Text)
    End Sub

    <Fact>
    Public Sub EditsTheMoreInfoAttributes()
        ' The first custom attribute is named here; the form reads the name when it opens, so the
        ' file is written before Open.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\CUSTPNATT.CFG", "CustPNAttrib1=Color", False)
        Dim f As frmParts = Open()
        Assert.Equal("Color", f.LblCust_1.Text)
        EditPart(f, "EL-1006-01")
        f.txtCust_1.Text = "Black"
        f.cmdCustApply.CheckState = CheckState.Checked
        Assert.Equal("Black", Lines("parts/Custom/EL_1006_01.DAT")(0))
        ' The custom file is saved with twelve lines, the first holding this value; clearing the
        ' only value removes the file.
        Assert.Equal(12, Lines("parts/Custom/EL_1006_01.DAT").Length)
        f.txtCust_1.Text = ""
        f.cmdCustApply.CheckState = CheckState.Checked
        Assert.False(File.Exists(dir & "parts/Custom/EL_1006_01.DAT"))
    End Sub

    <Fact>
    Public Sub EditsPrefixesAndRefusesToDropOneThatHasParts()
        Dim f As frmParts = Open()
        Dim p As frmPrefixes = App.frmPrefixes
        ' The steps run from the prefix form's Shown handler, once the form opened by the menu
        ' item is up, and Close ends it before the assertions.
        AddHandler p.Shown, Sub()
                                ' Keys go through OnKeyPress, which is expected to drop the dash
                                ' and the digit and upper-case the letters, so h-w1 becomes HW.
                                TypeKeys(p.txtPrefix, "h-w1")
                                p.txtDesc.Text = "Hardware"
                                p.cmdUpdate.CheckState = CheckState.Checked
                                TypeKeys(p.txtPrefix, "EL")
                                ' OK acknowledges the warning that the prefix has listed part
                                ' numbers, and No declines the delete, so EL stays.
                                Answer("OK", "No")
                                p.cmdDelete.CheckState = CheckState.Checked
                                p.Close()
                            End Sub
        f.mnuEditPrefixes.PerformClick()
        Assert.Equal({"EL" & vbTab & "Electrical", "ME" & vbTab & "Mechanical", "HW" & vbTab & "Hardware"}, Lines("parts/rennenia.PRF"))
        Assert.Contains("WARNING!  This prefix contains listed part numbers.", String.Join("|", seen))
        ' Three prefix rows: EL, ME and the newly added HW.
        Assert.Equal(3, f.GridPrfx.Rows.Count)
    End Sub

    <Fact>
    Public Sub WatchesAPartWhenTheExternalDatabaseIsLicensed()
        ' EXTDATA and a level with every bit of &H3FFFF set except &H8000 are what this test gives
        ' the form before the watch item is expected to be enabled.
        PDM1.EXTDATA = True : PDM1.level = &H3FFFF And Not &H8000
        Dim f As frmParts = Open()
        PickPart(f, "EL-1006-01")
        Assert.True(f.mnuWatch.Enabled)
        f.mnuWatch.PerformClick()
        Fire(App.frmWatch, "OnActivated", EventArgs.Empty)
        App.frmWatch.Check1.CheckState = CheckState.Checked
        App.frmWatch.cmdSubmit.CheckState = CheckState.Checked
        ' The watch file is named with the dashed number, not the underscored key used elsewhere,
        ' and holds a line per watcher.
        Assert.Equal({"ADMIN" & vbTab}, File.ReadAllLines(dir & "parts/watches/EL-1006-01.WCH"))
    End Sub

    <Fact>
    Public Sub ListsThePartLogAndMyOnHoldParts()
        Dim f As frmParts = Open()
        EditPart(f, "EL-1006-01")
        ChangeStatus(f, "ON HOLD")
        Toolbar(f, 3)
        PickPart(f, "EL-1006-01")
        f.mnuPNlog.PerformClick()
        ' Column 3 of the log grid holds the entry type.
        Assert.Contains("STATUS CHG", App.frmMyECOs.Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)))
        App.frmMyECOs.Close()
        f.MyONHOLDSToolStripMenuItem.PerformClick()
        ' Only the two ON HOLD parts are listed, in number order: EL-1002-01 from setup and
        ' EL-1006-01 changed above.
        Assert.Equal({"EL-1002-01", "EL-1006-01"}, App.frmMyECOs.Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
    End Sub

    <Fact>
    Public Sub ReportsApprovedManufacturersAndVendorsAsTextAndCsv()
        ' The maker's name lands at field 3 and, after nine more tabs, its part number at field
        ' 12.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "parts\Supply\EL_1006_01.DAT", "0001-1" & vbTab & "Generic Distributors" & vbTab & "GD-RLY12" & vbTab & "Omron" & Replace(Space(9), " ", vbTab) & "G5V-1", False)
        Dim f As frmParts = Open()
        ' Each report asks for a save path and then offers to open the result; No keeps a viewer
        ' from starting.
        files.Enqueue(PDM1.NetworkDrive & "MFG.TXT") : Answer("No")
        f.mnuAprMfg.PerformClick()
        Assert.Contains("EL-1006-01" & vbTab & "RELAY 12V" & vbTab & "Omron" & vbTab & "G5V-1" & vbTab & vbTab & vbTab, Lines("MFG.TXT"))
        files.Enqueue(PDM1.NetworkDrive & "AVL.CSV") : Answer("No")
        f.mnuAVL.PerformClick()
        ' The CSV splits the supplier entry 0001-1 into the supplier number 0001 and pads the
        ' unused columns with commas.
        Assert.Contains("EL-1006-01,RELAY 12V,Distributor,0001,Generic Distributors,GD-RLY12,Omron,G5V-1,,,,,,,,,,", Lines("AVL.CSV"))
    End Sub

    <Fact>
    Public Sub ExportsTheMasterPartsListAsCsv()
        Dim f As frmParts = Open()
        files.Enqueue(PDM1.NetworkDrive & "MPL.CSV") : Answer("No")
        f.mnuExcel.PerformClick()
        Assert.Contains("EL-1002-01,CAPACITOR 100NF 0402,,EA,N,ON HOLD,ADMIN,BUY,", Lines("MPL.CSV"))
        Assert.Contains("ME-2002-AA,SCREW M3,,EA,N,OBSOLETE,ADMIN,BUY,", Lines("MPL.CSV"))
    End Sub

    <Fact>
    Public Sub ImportsPartsPrefixesAndSuppliersFromTextAndCsv()
        ' The first line is a valid number with revision, notes, critical Y, compliance and a
        ' custom value; the second has an invalid number and should only be reported.
        File.WriteAllLines(dir & "MPL.TXT", {"PC-5001-01" & vbTab & vbTab & "PCB BARE" & vbTab & "FR4" & vbTab & "EA" & vbTab & "Y" & vbTab & "ACTIVE" & vbTab & "MAKE" & vbTab & "ROHS" & vbTab & "Green", "BAD" & vbTab & vbTab & "NOT A PART"})
        File.WriteAllLines(dir & "PRFX.CSV", {"PC,Printed circuits", "LONGX,too long"})
        File.WriteAllLines(dir & "SUP.CSV", {"PC-5001-01,,Board House,BH-1,Bare board"})
        Dim f As frmParts = Open()
        ' Yes to proceed, the file path to the open dialog, and No to viewing the report.
        Answer("Yes", "No") : files.Enqueue(PDM1.NetworkDrive & "MPL.TXT")
        f.mnuImpMPL.PerformClick()
        ' Critical Y is stored as C and the user as IMPORT; the compliance and the custom value,
        ' upper-cased to GREEN, go to their own files.
        Assert.Equal({"PC_5001_01" & vbTab & "PCB BARE" & vbTab & "FR4" & vbTab & "EA" & vbTab & "C" & vbTab & "ACTIVE" & vbTab & "IMPORT" & vbTab & "MAKE"}, Lines("parts/PC.DAT"))
        Assert.Equal({"ROHS"}, Lines("CONFIG/Compliances/PC_5001_01.DAT"))
        Assert.Equal("GREEN", Lines("parts/Custom/PC_5001_01.DAT")(0))
        Assert.EndsWith("ERROR:INVALID P/N", Lines("MPL Import Report.TXT")(1))
        Answer("Yes", "No") : files.Enqueue(PDM1.NetworkDrive & "PRFX.CSV")
        f.mnuImpPref.PerformClick()
        Assert.Contains("PC" & vbTab & "Printed circuits", Lines("parts/rennenia.PRF"))
        ' LONGX is longer than the two-character prefixes set up here, so it is reported and not
        ' added.
        Assert.Contains("LONGX" & vbTab & "too long" & vbTab & "ERROR:INVALID PREFIX", Lines("Prefix Import Report.TXT"))
        Answer("Yes", "No") : files.Enqueue(PDM1.NetworkDrive & "SUP.CSV")
        f.mnuImpSup.PerformClick()
        Assert.StartsWith("0004-1" & vbTab & "Board House" & vbTab & "BH-1", Lines("parts/Supply/PC_5001_01.DAT")(0))
        Assert.Contains("Name=Board House", Lines("Suppliers/0004.DAT"))
    End Sub

    <Fact>
    Public Sub ExportsToAndAsksTheExternalDatabase()
        PDM1.EXTDATA = True : PDM1.level = &H3FFFF And Not &H8000
        ' The hand-off folder that the external database's side keeps.
        Directory.CreateDirectory(dir & "Alliance6")
        Dim f As frmParts = Open()
        Answer("Yes")
        f.mnuExpXDB.PerformClick()
        ' The export hands the parts over as .PAD files in the hand-off folder.
        Assert.NotEmpty(Directory.GetFiles(dir & "Alliance6", "*.PAD"))
        PickPart(f, "EL-1006-01")
        Dim x As frmimport = App.frmimport
        ' The Shown handler writes the reply as the other side would; the form's timer selects the
        ' first line once one is listed, and that selection closes the form so PerformClick
        ' returns.
        AddHandler x.Shown, Sub() File.WriteAllLines(dir & "Alliance6/EL-1006-01.TXT", {"On hand: 40"})
        AddHandler x.List1.SelectedIndexChanged, Sub() x.Close()
        AddHandler x.Timer1.Tick, Sub() If x.List1.Items.Count > 0 Then x.List1.SelectedIndex = 0
        f.mnuInfo.PerformClick()
        Assert.Equal("On hand: 40", x.List1.Items(0))
        ' After the exchange an .alk file is left and the reply .TXT is gone.
        Assert.True(File.Exists(dir & "Alliance6/EL-1006-01.alk"))
        Assert.False(File.Exists(dir & "Alliance6/EL-1006-01.TXT"))
    End Sub

    <Fact>
    Public Sub MasterCopiesSupplyBomAndAttributesToAnotherPart()
        SaveBom("EL-1006-01", "EL-1005-01" & vbTab & "1" & vbTab & "F1")
        PDM1.WriteFileLine(PDM1.NetworkDrive & "parts\Supply\EL_1006_01.DAT", "0001-1" & vbTab & "Generic Distributors", False)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "parts\Custom\EL_1006_01.DAT", "Black", False)
        File.WriteAllText(dir & "parts/Supply/Docs/EL_1006_01~0001-1.PDF", "quote")
        Dim f As frmParts = Open()
        PickPart(f, "EL-1006-01")
        ' Setting the private CopySrcKey and the label to Destination P/N makes the next
        ' double-click on a part the copy's destination.
        f.GetType().GetField("CopySrcKey", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, "EL-1006-01")
        f.Label3.Text = "Destination P/N"
        Answer("Yes")
        Dim row As Integer = PickPart(f, "EL-1001-01")
        Fire(f.GridParts, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(1, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
        ' The destination's BOM, supply records, custom attributes and supplier documents, renamed
        ' to its key, become copies of the source's, and the label returns to Existing P/Ns.
        Assert.Equal({"EL_1005_01" & vbTab & "1" & vbTab & "F1"}, Lines("boms/EL_1001_01.BOM"))
        Assert.Equal({"0001-1" & vbTab & "Generic Distributors"}, Lines("parts/Supply/EL_1001_01.DAT"))
        Assert.Equal({"Black"}, Lines("parts/Custom/EL_1001_01.DAT"))
        Assert.Equal("quote", File.ReadAllText(dir & "parts/Supply/Docs/EL_1001_01~0001-1.PDF"))
        Assert.Equal("Existing P/Ns", f.Label3.Text)
    End Sub

    <Fact>
    Public Sub CopiesTheDescriptionToTheClipboard()
        Dim f As frmParts = Open()
        PickPart(f, "EL-1006-01")
        ' The File menu is clicked first, as a user would, before its copy item.
        f.mnuFile.PerformClick()
        f.mnuCopyClip.PerformClick()
        Assert.Equal("RELAY 12V", Clipboard.GetText())
    End Sub

    ' ---- rules ----

    <Fact>
    Public Sub PartNumbersAndRevisionsAreFormedFromPrefixBodyAndRevision()
        ' With prefix EL, body 1001 and revision 01, the root drops the revision and its
        ' separator, and the file key swaps both separators for underscores.
        Assert.Equal("EL-1001", PDM1.GetPNRoot("EL-1001-01"))
        Assert.Equal("01", PDM1.GetPNRev("EL-1001-01"))
        Assert.Equal("EL_1001_01", PDM1.ConverToDocPN("EL-1001-01"))
        Assert.Equal("EL-1001-01", PDM1.ConverDocToPN("EL_1001_01"))
        ' Numeric revisions count up, 01 to 02, lettered ones step the last letter, AA to AB, and
        ' only the lettered ones count as released.
        Assert.Equal("02", PDM1.GetNextNumericRev("01"))
        Assert.Equal("AB", PDM1.GetNextAlphaRev("AA"))
        Assert.True(PDM1.IsRelPN("ME-2002-AA"))
        Assert.False(PDM1.IsRelPN("EL-1001-01"))
        ' The latest revision of a root is its highest one; with IncludeRev off, CompletePN joins
        ' root, separator and revision.
        Assert.Equal("EL-1001-01", PDM1.GetLatestRevPN("EL-1001"))
        PDM1.IncludeRev = False
        Assert.Equal("EL-1001-01", PDM1.CompletePN("EL-1001", "01"))
    End Sub

    <Fact>
    Public Sub NewRevisionsMustFollowTheRevisionRules()
        ' PN.CFG with "Include Rev=N": the revision is picked apart from the number, none typed by hand.
        PDM1.IncludeRev = False : PDM1.AllowManrev = False
        Dim f As frmParts = Open()
        ' Each entry is number, typed revision and the exact message expected: 00 is refused, a
        ' new number must start at 01 or AA, and a new revision of an existing number needs an
        ' ECO.
        For Each tried As String() In {New String() {"EL-1009", "00", "Revision level '00' not allowed.  Must be non-zero."},
                                       New String() {"EL-1009", "05", "Error - the new part number must either have no revision or have a beginning un-released/released revision '01/AA'."},
                                       New String() {"EL-1001", "03", "Error - Manual entry of new revision for existing part number not allowed.  Must use ECO to create new revision."}}
            f.txtPN.Text = tried(0) : f.cmbRevs.Text = tried(1) : f.txtDesc.Text = "NEW" : f.cmbStat.Text = "OK" : f.cmbUOM.Text = "EA"
            Toolbar(f, 1)
            Assert.Equal(tried(2), seen.Last())
        Next
        ' None of the refused adds left an assignments file.
        Assert.Empty(Directory.GetFiles(dir & "CONFIG/Assignments"))
        ' With manual revisions allowed, the new number with revision 01 goes in.
        PDM1.AllowManrev = True
        f.txtPN.Text = "EL-1009" : f.cmbRevs.Text = "01"
        Toolbar(f, 1)
        Assert.Contains(Lines("parts/EL.DAT"), Function(l) l.StartsWith("EL_1009_01" & vbTab & "NEW"))
    End Sub

    <Fact>
    Public Sub AnOverLongDescriptionIsCutWhileTypedAndRefusedAtAdd()
        Dim f As frmParts = Open()
        TypeNumber(f, "EL-1008-01")
        f.txtDesc.Text = New String("X"c, 70)
        ' The key-up cuts a 70-character description to the 60-character limit.
        Fire(f.txtDesc, "OnKeyUp", New KeyEventArgs(Keys.X))
        Assert.Equal(60, f.txtDesc.Text.Length)
        ' Set without a key-up, 61 characters reach the add check, which asks a question;
        ' answering No gives Part not entered.
        f.txtDesc.Text = New String("Y"c, 61)
        Answer("No")
        Toolbar(f, 1)
        Assert.Equal("Part not entered.", seen.Last())
        Assert.DoesNotContain(Lines("parts/EL.DAT"), Function(l) l.StartsWith("EL_1008_01"))
    End Sub

    <Fact>
    Public Sub StatusChangesFollowTheRightsAndTheObsoleteRule()
        Dim f As frmParts = Open()
        ' Right 2 alone: allowed for one's own status, refused on a LOCKED part.
        PDM1.level = 2
        EditPart(f, "EL-1001-01")
        Assert.True(f.getstatuspermission())
        EditPart(f, "EL-1005-01")
        Assert.False(f.getstatuspermission())
        ' A released OBSOLETE part: refused below engineering manager, asked of an administrator.
        PDM1.level = 8
        EditPart(f, "ME-2002-AA")
        ChangeStatus(f, "OK")
        Assert.Equal("Only administrator or engineering manager can change a released part number's status from 'OBSOLETE' to anything else.", seen.Last())
        Assert.Equal("OBSOLETE", f.cmbStat.Text)
        ' At level 16 the change is asked about; No keeps OBSOLETE, and a later pick of ACTIVE is
        ' accepted.
        PDM1.level = 16
        Answer("No")
        ChangeStatus(f, "OK")
        Assert.Equal("Attention:  Released part number's status is 'OBSOLETE'.  Proceed?", seen.Last())
        Assert.Equal("OBSOLETE", f.cmbStat.Text)
        ChangeStatus(f, "ACTIVE")
        Assert.Equal("ACTIVE", f.cmbStat.Text)
    End Sub

    <Fact>
    Public Sub DeleteIsRefusedForLockedOlderRevisionsAndOpenEcos()
        ' A second revision makes EL-1001-01 an older revision.
        AddPart("EL-1001-02", "RESISTOR 10K REV 2", "OK")
        ' The open ECO names EL-1002-01 and its next revision; the list is reloaded so the form
        ' sees it.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "ECO\OPEN.ECO", "EL-1002-01~EL-1002-02", False)
        PDM1.UpdateOpenECOList()
        Dim f As frmParts = Open()
        For Each refused As String() In {New String() {"EL-1005-01", "Part number is locked.  No changes to this part number."},
                                         New String() {"EL-1001-01", "Can only delete the latest revision of part number."},
                                         New String() {"EL-1002-01", "Part number has open ECO - no delete."}}
            EditPart(f, refused(0))
            Toolbar(f, 2)
            Assert.Equal(refused(1), seen.Last())
        Next
        ' All three refusals leave the five EL records: four from setup plus EL-1001-02.
        Assert.Equal(5, Lines("parts/EL.DAT").Length)
    End Sub

    ' ---- helpers: the program's default Parts manager, driven as a user drives it ----

    Private Function Open() As frmParts
        ' The default instance is shown and its load events run through DoEvents before the test
        ' drives it.
        Dim f As frmParts = App.frmParts
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Sub AddPart(ByVal pn As String, ByVal desc As String, ByVal status As String)
        ' Parts are written straight through the program's part store, not through the form.
        PDM1.SetPartAttribs(New PDM1.PARTATTRIB With {.pn = pn, .desc = desc, .uom = "EA", .status = status, .statby = "ADMIN", .note = "", .srccode = "BUY"}, "")
    End Sub

    ''' <summary>Types a part number into the P/N box: the key-up looks it up or sets up a new part.</summary>
    Private Sub TypeNumber(ByVal f As frmParts, ByVal pn As String)
        f.txtPN.Text = pn
        ' The key handlers are called directly; D1 stands for any ordinary key.
        f.txtPN_KeyDown(f.txtPN, New KeyEventArgs(Keys.D1))
        f.txtPN_KeyUp(f.txtPN, New KeyEventArgs(Keys.D1))
    End Sub

    Private Function Search(ByVal f As frmParts, ByVal text As String, ByVal key As Keys) As String
        f.txtDesc.Text = text
        Fire(f.txtDesc, "OnKeyUp", New KeyEventArgs(key))
        ' Column 2 of the selected row holds the description.
        Return CStr(f.GridParts.SelectedRows(0).Cells(2).Value)
    End Function

    ''' <summary>Clicks the part's prefix, then the part; returns its row.</summary>
    Private Function PickPart(ByVal f As frmParts, ByVal pn As String) As Integer
        ' Prefixes are matched on the first two characters, which fits the two-character prefixes
        ' used here.
        Dim prfx As DataGridViewRow = f.GridPrfx.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = Left(pn, 2))
        prfx.Selected = True
        Fire(f.GridPrfx, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(0, prfx.Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Dim part As DataGridViewRow = f.GridParts.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = pn)
        part.Selected = True
        ' The row is selected before the click is raised, so the form's click handler sees it as
        ' the chosen part.
        Fire(f.GridParts, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(1, part.Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Return part.Index
    End Function

    Private Sub EditPart(ByVal f As frmParts, ByVal pn As String)
        Dim row As Integer = PickPart(f, pn)
        Fire(f.GridParts, "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(1, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
    End Sub

    ''' <summary>Picks a status with the mouse, as the status list only takes picks after a press.</summary>
    Private Sub ChangeStatus(ByVal f As frmParts, ByVal status As String)
        Fire(f.cmbStat, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        f.cmbStat.SelectedItem = status
    End Sub

    ''' <summary>Clicks toolbar item n (1-4 New/Delete/Update/Master copy, 6-7 datasheet, 9-10 assign/comply, 14 next P/N).</summary>
    Private Sub Toolbar(ByVal f As frmParts, ByVal n As Integer)
        ' Items(n) indexes the toolbar's own item list, counted from 0.
        Fire(f.Toolbar1, "OnItemClicked", New ToolStripItemClickedEventArgs(f.Toolbar1.Items(n)))
    End Sub

    Private Shared Sub TypeKeys(ByVal box As TextBox, ByVal keys As String)
        box.Text = ""
        For Each c As Char In keys
            ' A handler may set Handled to drop a key or change KeyChar, so only what passes is
            ' appended, as changed.
            Dim e As New KeyPressEventArgs(c)
            Fire(box, "OnKeyPress", e)
            If Not e.Handled Then box.Text &= e.KeyChar
        Next
    End Sub

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On... method.</summary>
    Private Shared Sub Fire(ByVal ctl As Control, ByVal method As String, ByVal args As EventArgs)
        ' The protected On... method is found by name and by the runtime type of args, then
        ' invoked with args as its only argument.
        ctl.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(ctl, {args})
    End Sub

    Private Sub SaveBom(ByVal pn As String, ParamArray lines() As String)
        Dim list As New ListBox
        list.Items.AddRange(lines)
        ' Lines are item number, quantity and reference, tab separated; the BOM file is named from
        ' the underscored key of pn.
        PDM1.WriteBOMFileList(pn, list, False)
    End Sub

    Private Function Lines(ByVal name As String) As String()
        ' Names use forward slashes and are appended to dir as they stand.
        Return File.ReadAllLines(dir & name)
    End Function

    Private Sub Answer(ParamArray buttons() As String)
        For Each b As String In buttons
            answers.Enqueue(b)
        Next
    End Sub
End Class
