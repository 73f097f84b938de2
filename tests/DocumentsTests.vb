Imports System.Reflection
Imports System.Windows.Forms
Imports RENNENIA

''' <summary>
''' The documents window (frmDocs) and the jobs that hang on it, on a data folder with the
''' categories GADGETS (WID-0001 Bracket, WID-0002 Housing) and WIDGETS, and a DOCS.CFG saved by
''' the configuration screen: Spec (.TXT in SPECS\), whose editing and viewing programs are shell
''' scripts that note the file they were given and stay open until "close" appears, and Model
''' (.SLDPRT in CAD\) with 002_swrun as its copy executable.
''' </summary>
Public Class DocumentsTests
    Implements IDisposable

    ''' <summary>
    ''' Holds the text of every message box the answerer met, in the order it met them.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' Holds replies for the coming message boxes, one per box; when the queue is empty the
    ''' answerer replies No.
    ''' </summary>
    Private ReadOnly answers As New Queue(Of DialogResult)
    ''' <summary>
    ''' Maps a form name to an action that runs once, on the first tick that finds a visible form
    ''' with that name.
    ''' </summary>
    Private ReadOnly dialogs As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, and it also ticks inside a modal dialog's message
    ''' loop. It can therefore answer boxes and dialogs shown by the code under test while the
    ''' test's own call is still blocked.
    ''' </summary>
    Private WithEvents answerer As New Timer With {.Interval = 100}
    Private ReadOnly App As RENNENIA.My.MyProject.MyForms = RENNENIA.My.MyProject.Forms
    Private ReadOnly dir As String

    Public Sub New()
        Install()
        ' NewDataFolder leaves ADMIN signed in at level &H3FFFF, and the tests act as that user
        ' unless they switch UserName.
        dir = NewDataFolder("H6DOCS")
        ' The computer name set here is expected in field 5 (counting from 0) of each reservation
        ' line and in the refusal message.
        PDM1.CmpnyNm = "ACME" : PDM1.CmpnyECOname = "ECO" : PDM1.systype = Environment.OSVersion.Version.Major : PDM1.computername = PDM1.GetCompName()
        ' As a Unix path: started as "/DIR\swrun.exe" the launcher doesn't read its .exe.config.
        PDM1.LocalAppPath = AppDir
        ' PN.CFG as GlobalAssign reads it: prefix of 3 and "-", no revisions.
        PDM1.prfxcharlen = 3 : PDM1.prfxlen = 4 : PDM1.prfxsepform = "-" : PDM1.minpnlen = 6
        PDM1.revsepform = "-" : PDM1.revcharlen = 0 : PDM1.revrel = "L" : PDM1.IncludeRev = False
        PDM1.InitPNglobals(0, 1)
        ' Stored names use an underscore as the separator. GADGETS.TXT therefore lists WID_0001
        ' and its spec is SPECS\WID_0001.TXT, while the tree shows WID-0001.
        PDM1.StdPrfxSepChar = "_" : PDM1.StdRevSepChar = "_"
        For Each p As String In {"WID-0001 Bracket", "WID-0002 Housing"}
            ' Each string splits at its space into P/N and description. Status OK gives the colour
            ' the Spec button is later compared with.
            PDM1.SetPartAttribs(New PDM1.PARTATTRIB With {.pn = Split(p)(0), .desc = Split(p)(1), .uom = "EA", .status = "OK", .note = "", .srccode = "BUY"}, "")
        Next
        ' CAT.CFG names the categories in the order the tree shows them, and each category file
        ' lists its parts in stored form.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\CAT.CFG", "GADGETS", False)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\CAT.CFG", "WIDGETS", True)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\Categories\GADGETS.TXT", "WID_0001", False)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\Categories\GADGETS.TXT", "WID_0002", True)
        ' WIDGETS holds only a blank line, so the tree shows it as a category with no parts.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\Categories\WIDGETS.TXT", " ", False)
        Script("EDIT.SH") : Script("VIEW.SH")
        ' The Documents tab as filldocarray leaves two new types, saved by the screen's savedocfile.
        For Each f As String In {"0 0 A", "0 1 Spec", "0 2 Spec", "0 3 SPECS\", "0 4 FPNfile", "0 5 .TXT", "0 8 " & dir & "EDIT.SH", "0 9 " & dir & "VIEW.SH",
                                 "1 0 A", "1 1 Model", "1 2 Model", "1 3 CAD\", "1 4 FPNfile", "1 5 .SLDPRT", "1 8 swrun*.exe", "1 11 swrun*.exe"}
            ' Each entry is type, field and value; the split limit of 3 keeps any spaces inside
            ' the value. For example, "0 8 <dir>EDIT.SH" sets field 8 of type 0, the program an
            ' edit starts, and field 9 is the viewer.
            PDM1.doc(CInt(Split(f)(0)), 0, CInt(Split(f)(1))) = Split(f, " ", 3)(2)
        Next
        ' savedocfile writes DOCS.CFG from the array and LoadDocArray reads it back, so the
        ' program works from the saved file rather than the values set above.
        Using config As New frmConfig()
            config.savedocfile()
        End Using
        PDM1.LoadDocArray()
        Directory.CreateDirectory(dir & "SPECS")
        Directory.CreateDirectory(dir & "CAD")
        ' The timer starts last, so no form is answered while the fixture is being built.
        answerer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Writing close ends the wait loop of any script still running. The open forms are copied
        ' to a list first, because each Close changes Application.OpenForms.
        Settle()
        answerer.Stop()
        File.WriteAllText(dir & "close", "")
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        ' This lets the queued close messages run before the next test builds its windows.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub BrowsesCategoriesAndBomsAndShowsThePartsDocumentsColouredByStatus()
        ' Only the Spec file exists, so the Spec button is enabled and the Model button, which has
        ' no CAD file, is not.
        File.WriteAllText(dir & "SPECS/WID_0001.TXT", "spec")
        ' WID-0001's BOM holds two of WID-0002, which is its only child once BOM mode is on.
        PDM1.WriteBOMFileList("WID-0001", ListOf("WID-0002" & vbTab & "2" & vbTab & ""), False)
        Dim f As frmDocs = Docs()
        Assert.Equal({"GADGETS", "WIDGETS"}, Names(f.TreeView1.Nodes(0).Nodes))
        f.mnuBOMTree.Checked = True
        ' Nodes are keyed by the displayed P/N, although GADGETS.TXT stores WID_0001.
        Dim pn As TreeNode = Expand(f.TreeView1.Nodes(0).Nodes("GADGETS")).Nodes("WID-0001")
        Assert.Equal({"WID-0001, Bracket", "WID-0002, Housing"}, Texts(pn.Parent.Nodes))
        Assert.Equal({"WID-0002, Housing"}, Texts(Expand(pn).Nodes))
        Click(f, pn)
        Assert.Equal("Documents: WID-0001", f.lblDocFrm.Text)
        ' Checks the button text, then its enabled state, for each type; the Spec colour must
        ' equal the status colour of OK.
        Assert.Equal({"Spec", "True", "Model", "False"}, {f.cmdDoc(0).Text, CStr(f.cmdDoc(0).Enabled), f.cmdDoc(1).Text, CStr(f.cmdDoc(1).Enabled)})
        Assert.Equal(PDM1.GetStatColor("OK"), f.cmdDoc(0).BackColor)
        Assert.Equal({"WID-0001, Bracket"}, Texts(f.TreeView.Nodes))
        Assert.Empty(Expand(f.TreeView1.Nodes(0).Nodes("WIDGETS")).Nodes)
    End Sub

    <Fact>
    Public Sub EditsADocumentReservedWhileItsProgramRunsAndReopensItFromTheRecentList()
        File.WriteAllText(dir & "SPECS/WID_0001.TXT", "spec")
        Dim f As frmDocs = Docs()
        ' In edit mode the script receives the Windows path under NetworkDrive, and a reservation
        ' line records the edit while the script runs.
        f.OpenDoc(0, 0, "WID-0001", True)
        Assert.True(WaitFor(Function() File.Exists(dir & "EDIT.SH.arg")))
        Assert.Equal(PDM1.NetworkDrive & "SPECS\WID_0001.TXT", File.ReadAllText(dir & "EDIT.SH.arg"))
        ' Fields 0, 1, 5 and 7 of the line hold P/N, user, computer and mode.
        Assert.Equal({"WID-0001", "ADMIN", "0", "0", PDM1.computername, "EDIT"}, Fields(InUse().Single(), 0, 1, 3, 4, 5, 7))
        ' The recent list numbers its entries with an accelerator, so entry 1 reads &1 followed by
        ' the P/N, label and mode.
        Assert.Equal("&1 WID-0001, Spec (edit)", f.mnuLast(1).Text)
        ' Once the script sees close it exits, and the reservation is returned with no further
        ' action.
        File.WriteAllText(dir & "close", "")
        Assert.True(WaitFor(Function() InUse().Length = 0))
        ' These files are cleared so that the next wait sees only the file written by the reopened
        ' program.
        File.Delete(dir & "close") : File.Delete(dir & "EDIT.SH.arg")
        f.mnuLast(1).PerformClick()
        Assert.True(WaitFor(Function() File.Exists(dir & "EDIT.SH.arg")))
        Assert.Equal("EDIT", InUse().Single().Split(vbTab)(7))
    End Sub

    <Fact>
    Public Sub EditsAFolderDocumentWithItsProgramStartedOnTheFolder()
        ' FPNdir stores a folder per part, so the program is started on the folder, whose path
        ' ends in a backslash.
        PDM1.doc(0, 0, 4) = "FPNdir"
        Directory.CreateDirectory(dir & "SPECS/WID_0001")
        Docs().OpenDoc(0, 0, "WID-0001", True)
        Assert.True(WaitFor(Function() File.Exists(dir & "EDIT.SH.arg")))
        Assert.Equal(PDM1.NetworkDrive & "SPECS\WID_0001\", File.ReadAllText(dir & "EDIT.SH.arg"))
    End Sub

    <Fact>
    Public Sub ViewsACopyInNvtempWithTheViewerAfterTheViewOnlyNotice()
        File.WriteAllText(dir & "SPECS/WID_0001.TXT", "spec")
        Dim f As frmDocs = Docs()
        Click(f, Expand(f.TreeView1.Nodes(0).Nodes("GADGETS")).Nodes("WID-0001"))
        ' Checking the button opens the document. The answerer replies No to the question whether
        ' to edit, which leads to view mode.
        f.cmdDoc(0).CheckState = CheckState.Checked
        Assert.True(WaitFor(Function() File.Exists(dir & "VIEW.SH.arg")))
        Assert.Equal("Edit Spec of 'WID-0001'?  (No to view only)", messages.Single())
        Assert.Equal("VIEW ONLY", PDM1.ViewOnlyMidText)
        ' The viewer gets a copy in nvtemp, named after the user with a number and the original
        ' extension (ADMIN~1.TXT), not the original file.
        Assert.Equal(PDM1.NetworkDrive & "nvtemp\ADMIN~1.TXT", File.ReadAllText(dir & "VIEW.SH.arg"))
        Assert.Equal("spec", File.ReadAllText(dir & "nvtemp/ADMIN~1.TXT"))
        Assert.Equal("VIEW", InUse().Single().Split(vbTab)(7))
    End Sub

    <Fact>
    Public Sub EditingIsRefusedWhileAnotherUserHoldsTheDocumentForEditing()
        File.WriteAllText(dir & "SPECS/WID_0001.TXT", "spec")
        ' BOB's edit reservation is made by switching the signed-in name and then switching back.
        PDM1.UserName = "BOB"
        PDM1.ReserveDoc("WID-0001", 0, 0, True)
        PDM1.UserName = "ADMIN"
        Docs().OpenDoc(0, 0, "WID-0001", True)
        Assert.StartsWith("Spec of 'WID-0001' is reserved for editing by BOB on " & PDM1.computername, messages.Single())
        ' The refusal starts no program and leaves BOB's line as the only reservation.
        Assert.False(File.Exists(dir & "EDIT.SH.arg"))
        Assert.Equal("BOB", InUse().Single().Split(vbTab)(1))
    End Sub

    <Fact>
    Public Sub ReservationLinesAreOnePerUserAndModeAndReturnedOnlyByTheirHolder()
        PDM1.UserName = "BOB" : PDM1.ReserveDoc("WID-0001", 0, 0, True)
        ' ADMIN reserves for viewing twice, yet only one ADMIN VIEW line results, next to BOB's
        ' EDIT line.
        PDM1.UserName = "ADMIN" : PDM1.ReserveDoc("WID-0001", 0, 0, False) : PDM1.ReserveDoc("WID-0001", 0, 0, False)
        Assert.Equal({"BOB EDIT", "ADMIN VIEW"}, InUse().Select(Function(l) Split(l, vbTab)(1) & " " & Split(l, vbTab)(7)).ToArray())
        Assert.Equal(2, PDM1.IsDocReserved("WID-0001", 0, 0).Length)
        ' Both returns run as ADMIN, and even two of them leave BOB's line in place.
        PDM1.ReturnDoc("WID-0001", 0, 0)
        PDM1.ReturnDoc("WID-0001", 0, 0)
        Assert.Equal("BOB", InUse().Single().Split(vbTab)(1))
    End Sub

    <Fact>
    Public Sub TargetPathsFollowTheStorageTypeOfDocsCfg()
        ' FPNfile gives folder, stored P/N and extension. FPNfile-PRFX inserts a folder named
        ' after the prefix, WID. FPNdir gives a folder per P/N ending in a backslash, and the
        ' extension is not used.
        Assert.Equal(PDM1.NetworkDrive & "SPECS\WID_0001.TXT", PDM1.makenewtarget(0, 0, "WID-0001", ".TXT"))
        PDM1.doc(0, 0, 4) = "FPNfile-PRFX"
        Assert.Equal(PDM1.NetworkDrive & "SPECS\WID\WID_0001.TXT", PDM1.makenewtarget(0, 0, "WID-0001", ".TXT"))
        PDM1.doc(0, 0, 4) = "FPNdir"
        Assert.Equal(PDM1.NetworkDrive & "SPECS\WID_0001\", PDM1.makenewtarget(0, 0, "WID-0001", ".TXT"))
        ' getanytarget returns only what exists, so it is empty until the FPNdir folder is
        ' created.
        Assert.Equal("", PDM1.getanytarget(0, 0, "WID-0001"))
        Directory.CreateDirectory(dir & "SPECS/WID_0001")
        Assert.Equal(PDM1.NetworkDrive & "SPECS\WID_0001\", PDM1.getanytarget(0, 0, "WID-0001"))
    End Sub

    <Fact>
    Public Sub CreatesANewDocumentByLaunchingItsProgramOnTheNewPath()
        Dim f As frmDocs = Docs()
        Click(f, Expand(f.TreeView1.Nodes(0).Nodes("GADGETS")).Nodes("WID-0002"))
        ' With new-document mode on, the Spec button is enabled even though WID-0002 has no Spec
        ' file.
        f.mnuNewDoc.PerformClick()
        Assert.True(f.cmdDoc(0).Enabled)
        ' Closed by its close box after a way was picked, the choice window creates nothing.
        dialogs("frmNewChoice") = Sub(nc) Choose(nc, "Option4", "Option1", proceed:=False)
        ' No reservation line means nothing was created.
        f.cmdDoc(0).CheckState = CheckState.Checked
        Assert.Empty(InUse())
        f.mnuNewDoc.PerformClick()
        dialogs("frmNewChoice") = Sub(nc) Choose(nc, "Option4", "Option1")
        f.cmdDoc(0).CheckState = CheckState.Checked
        ' The program is started on the new target path, reserved for editing, and new-document
        ' mode then ends.
        Assert.True(WaitFor(Function() File.Exists(dir & "EDIT.SH.arg")))
        Assert.Equal(PDM1.NetworkDrive & "SPECS\WID_0002.TXT", File.ReadAllText(dir & "EDIT.SH.arg"))
        Assert.Equal("EDIT", InUse().Single().Split(vbTab)(7))
        Assert.False(f.mnuNewDoc.Checked)
    End Sub

    <Fact>
    Public Sub CopiesTheDefaultTemplateToAnotherPartThroughTheCopyExecutable()
        ' DEF.SLDPRT in the Model folder is the default template that the chosen way copies.
        File.WriteAllText(dir & "CAD/DEF.SLDPRT", "template part")
        Dim f As frmDocs = Docs()
        Click(f, Expand(f.TreeView1.Nodes(0).Nodes("GADGETS")).Nodes("WID-0002"))
        f.mnuNewDoc.PerformClick()
        dialogs("frmNewChoice") = Sub(nc) Choose(nc, "Option4", "Option3")
        ' The CAD program is open, as on a designer's workstation.
        Process.Start(New ProcessStartInfo("mono", AppDir & "SLDWORKS.exe") With {.UseShellExecute = False})
        Assert.True(WaitFor(Function() StandInGetObject.IsRunning("Sldworks.Application"), 60))
        Try
            ' Checking the Model button runs its copy executable, which has the CAD program save
            ' the template under the new part's path. The journal line names the source and
            ' destination in Windows form.
            f.cmdDoc(1).CheckState = CheckState.Checked
            Assert.True(WaitFor(Function() File.Exists(dir & "CAD/WID_0002.SLDPRT"), 90))
            Assert.Equal("template part", File.ReadAllText(dir & "CAD/WID_0002.SLDPRT"))
            Assert.Contains("SAVEAS" & vbTab & PDM1.NetworkDrive & "CAD\DEF.SLDPRT" & vbTab & PDM1.NetworkDrive & "CAD\WID_0002.SLDPRT", File.ReadAllText(SldWorks.SldWorks.JournalFile))
        Finally
            ' This runs in Finally, so the CAD program is killed and its running file removed even
            ' when an assertion fails.
            Dim running As String = StandInGetObject.RunningFile("Sldworks.Application")
            If StandInGetObject.IsRunning("Sldworks.Application") Then Process.GetProcessById(CInt(File.ReadAllText(running))).Kill()
            File.Delete(running)
        End Try
    End Sub

    <Fact>
    Public Sub StartsAnEcoForTheSelectedPart()
        Dim f As frmDocs = Docs()
        Click(f, Expand(f.TreeView1.Nodes(0).Nodes("GADGETS")).Nodes("WID-0001"))
        ' Ends with the ECO choice window shown, and the documents window disabled while that
        ' window is open.
        f.mnuNewECO.PerformClick()
        Application.DoEvents()
        Assert.Equal("New ECO", f.mnuNewECO.Text)
        Assert.True(App.frmECOChoice.Visible)
        Assert.False(f.Enabled)
    End Sub

    <Fact>
    Public Sub RaisesAChangeRequestForTheSelectedPart()
        Dim f As frmDocs = Docs()
        Click(f, Expand(f.TreeView1.Nodes(0).Nodes("GADGETS")).Nodes("WID-0002"))
        ' currentECR is set to ALL first. The assertions show the menu still opens one new request
        ' for the selected part, with the list grid hidden.
        PDM1.currentECR = "ALL"
        f.mnuECR.PerformClick()
        Application.DoEvents()
        Assert.Equal({"True", "WID-0002", "False", "Submit"}, {CStr(App.frmECreq.Visible), App.frmECreq.txtPN.Text, CStr(App.frmECreq.GridECR.Visible), App.frmECreq.cmdSubmit.Text})
    End Sub

    <Fact>
    Public Sub MovesAPartToAnotherCategoryFromItsRightClick()
        Dim f As frmDocs = Docs()
        ' The answerer runs this when the category window appears during the right-click, and it
        ' picks WIDGETS by double-click.
        dialogs("frmCats") = Sub(c) DoubleClickCategory(c, "WIDGETS")
        Click(f, Expand(f.TreeView1.Nodes(0).Nodes("GADGETS")).Nodes("WID-0002"), MouseButtons.Right)
        ' The part leaves GADGETS.TXT and joins WIDGETS.TXT in stored form. The tree is rebuilt
        ' with the part selected under its new category.
        Assert.Equal({"WID_0001"}, Lines("CONFIG/Categories/GADGETS.TXT"))
        Assert.Contains("WID_0002", Lines("CONFIG/Categories/WIDGETS.TXT"))
        Assert.Equal({"WID-0001"}, Names(Expand(f.TreeView1.Nodes(0).Nodes("GADGETS")).Nodes))
        Assert.Equal("WID-0002", f.TreeView1.SelectedNode.Name)
        Assert.Equal("WIDGETS", f.TreeView1.SelectedNode.Parent.Name)
    End Sub

    <Fact>
    Public Sub DoubleClickingThePartsOwnCategoryLeavesItThere()
        Dim f As frmDocs = Docs()
        dialogs("frmCats") = Sub(c) DoubleClickCategory(c, "GADGETS")
        Click(f, Expand(f.TreeView1.Nodes(0).Nodes("GADGETS")).Nodes("WID-0002"), MouseButtons.Right)
        ' Choosing the category the part is already in keeps it listed there.
        Assert.Contains("WID_0002", Lines("CONFIG/Categories/GADGETS.TXT"))
    End Sub

    <Fact>
    Public Sub AnAdministratorForcesAnotherUsersEditingReservationToAWarning()
        PDM1.UserName = "BOB" : PDM1.ReserveDoc("WID-0001", 0, 0, True) : PDM1.UserName = "ADMIN"
        Dim f As frmDocs = Docs()
        Assert.True(f.mnuInUse.Available)
        f.mnuInUse.PerformClick()
        Application.DoEvents()
        ' Row 0 is BOB's reservation. The queued Yes confirms the release, which turns EDIT into
        ' WARN instead of removing the line.
        App.frmInUse.GridInUse.Rows(0).Selected = True
        answers.Enqueue(DialogResult.Yes)
        Handle(App.frmInUse, "cmdRelease_Click", EventArgs.Empty)
        Assert.Equal({"BOB", "WARN"}, Fields(InUse().Single(), 1, 7))
    End Sub

    <Fact>
    Public Sub OpensMyEcos()
        Docs().mnuMyECOs.PerformClick()
        Assert.Equal("'ADMIN' has no open ECOs.", messages.Single())
    End Sub

    <Fact>
    Public Sub TheMainWindowListsAndReturnsTheUsersReservations()
        File.WriteAllText(dir & "SPECS/WID_0001.TXT", "spec")
        For Each cfg As String In {"PN.CFG", "ORG.CFG", "ECOS.CFG"}
            PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\" & cfg, "", False)
        Next
        ' Makes two view reservations by ADMIN, one per part, and the main window's grid lists
        ' both.
        PDM1.ReserveDoc("WID-0001", 0, 0, False)
        PDM1.ReserveDoc("WID-0002", 0, 0, False)
        ' Disposed rather than closed at the end: closing the main window ends the program.
        Using main As New frmPDM()
            main.Show()
            Application.DoEvents()
            ' A timer fills the grid, so the test waits for both rows instead of reading them at
            ' once.
            Assert.True(main.TimerDocRes.Enabled)
            Assert.True(WaitFor(Function() main.GridInUse.Rows.Count = 2))
            ' Columns 0, 2 and 4 hold P/N, document label and mode, while column 1 holds an image.
            Assert.Equal({"WID-0001", "Spec", "VIEW"}, {CStr(main.GridInUse.Rows(0).Cells(0).Value), CStr(main.GridInUse.Rows(0).Cells(2).Value), CStr(main.GridInUse.Rows(0).Cells(4).Value)})
            Assert.IsAssignableFrom(Of System.Drawing.Image)(main.GridInUse.Rows(0).Cells(1).Value)
            ' Mono raises CellClick before it selects the clicked row.
            Handle(main, "GridInUse_CellClick", New DataGridViewCellEventArgs(0, 1))
            ' The click on row 1 moves the release button, and the expected offset from the grid's
            ' top is 23 + 34.
            Assert.Equal(main.GridInUse.Top + 23 + 34, main.cmdRelease.Top)
            main.GridInUse.Rows(1).Selected = True
            Handle(main, "cmdRelease_Click", EventArgs.Empty)
            Assert.Equal("WID-0001", Fields(InUse().Single(), 0).Single())
        End Using
    End Sub

    ''' <summary>The documents window shown by the main window's Docs button, for the administrator.</summary>
    Private Function Docs() As frmDocs
        ' App.frmDocs is the default instance, so each call returns the same window until it is
        ' closed. DoEvents lets its load finish before the test reads it.
        App.frmDocs.Show()
        Application.DoEvents()
        Return App.frmDocs
    End Function

    ''' <summary>A click on a node of the category tree, as the tree raises it.</summary>
    Private Shared Sub Click(ByVal f As frmDocs, ByVal nd As TreeNode, Optional ByVal button As MouseButtons = MouseButtons.Left)
        ' Both handlers are called directly, NodeClick then MouseUp, in the order the tree raises
        ' them; a right click reaches frmDocs the same way.
        f.TreeView1_NodeClick(f.TreeView1, New TreeNodeMouseClickEventArgs(nd, button, 1, 0, 0))
        f.TreeView1_MouseUp(f.TreeView1, New MouseEventArgs(button, 1, 0, 0, 0))
        Application.DoEvents()
    End Sub

    Private Shared Function Expand(ByVal nd As TreeNode) As TreeNode
        nd.Expand()
        Return nd
    End Function

    Private Shared Function Names(ByVal nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode).Select(Function(n) n.Name).ToArray()
    End Function

    Private Shared Function Texts(ByVal nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function

    ''' <summary>Picks a document kind and a way in frmNewChoice, then proceeds (or closes the window).</summary>
    Private Shared Sub Choose(ByVal nc As Form, ByVal kind As String, ByVal way As String, Optional ByVal proceed As Boolean = True)
        For Each opt As String In {kind, way}
            ' Each radio button is read from the form's private field named with a leading
            ' underscore. Setting Checked there raises no click, so the matching _Click handler is
            ' then run by name.
            CType(nc.GetType().GetField("_" & opt, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(nc), RadioButton).Checked = True
            Handle(nc, opt & "_Click", EventArgs.Empty)
        Next
        If proceed Then Handle(nc, "cmdProceed_Click", EventArgs.Empty) Else nc.Close()
    End Sub

    ''' <summary>Double-clicks a category in frmCats, then closes the window if that left it open.</summary>
    Private Shared Sub DoubleClickCategory(ByVal c As Form, ByVal category As String)
        Dim cats As ListBox = DirectCast(c, frmCats).lstCats
        cats.SelectedIndex = cats.Items.IndexOf(category)
        Handle(c, "lstCats_DoubleClick", EventArgs.Empty)
        If c.Visible Then c.Close()
    End Sub

    ''' <summary>Runs a form's event handler, as its control's event would.</summary>
    Private Shared Sub Handle(ByVal form As Form, ByVal handler As String, ByVal e As EventArgs)
        ' The handler is looked up by name among public and non-public instance methods and called
        ' with the form as sender. A wrong name makes GetMethod return Nothing, and the call then
        ' throws. DoEvents runs whatever the handler posted.
        form.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(form, {form, e})
        Application.DoEvents()
    End Sub

    Private Shared Function Fields(ByVal line As String, ByVal ParamArray indexes() As Integer) As String()
        ' Indexes count from 0, and an index past the line's last field throws.
        Return indexes.Select(Function(i) line.Split(CChar(vbTab))(i)).ToArray()
    End Function

    Private Function InUse() As String()
        Return Lines("CONFIG/docinuse.dat")
    End Function

    Private Function Lines(ByVal file As String) As String()
        If Not IO.File.Exists(dir & file) Then Return New String() {}
        ' Files are read as UTF-16, and blank or whitespace-only lines are dropped, so a category
        ' file holding one space counts as empty.
        Return IO.File.ReadAllLines(dir & file, System.Text.Encoding.Unicode).Where(Function(l) Trim(l) <> "").ToArray()
    End Function

    ''' <summary>
    ''' Polls every 50 ms while pumping messages, so the answerer and process exits keep running.
    ''' The condition is checked once more after the deadline, so a condition met at the last moment
    ''' still passes; the default wait is 20 seconds.
    ''' </summary>
    Private Shared Function WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return done()
    End Function

    ''' <summary>A program that notes the file it was given and stays open until "close" appears.</summary>
    Private Sub Script(ByVal name As String)
        ' printf '%s' writes the argument with no newline, so the .arg file compares exactly. The
        ' loop polls every tenth of a second for the close file, and chmod lets the script start
        ' as a program.
        File.WriteAllText(dir & name, "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > """ & dir & name & ".arg""" & vbLf &
                          "while [ ! -f """ & dir & "close"" ]; do sleep 0.1; done" & vbLf)
        Process.Start("chmod", "+x " & dir & name).WaitForExit()
    End Sub

    Private Shared Function ListOf(ByVal ParamArray lines() As String) As ListBox
        Dim l As New ListBox()
        l.Items.AddRange(lines)
        Return l
    End Function

    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        ' The form list is copied because answering a form closes it while the loop runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' Message boxes are recognised by type name, and their text is read from a private
            ' field. Setting DialogResult ends the modal box, with No when no reply is queued.
            If f.GetType().Name = "MessageBoxForm" Then
                messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.No)
            ElseIf dialogs.ContainsKey(f.Name) AndAlso f.Visible Then
                ' The entry is removed before the action runs, because an action that opens a
                ' modal window keeps this tick running and the timer ticks again inside it.
                Dim act As Action(Of Form) = dialogs(f.Name)
                dialogs.Remove(f.Name)
                act(f)
            End If
        Next
    End Sub
End Class
