Imports System.Reflection
Imports System.Windows.Forms
Imports RENNENIA

''' <summary>
''' Administration (frmConfig) and its tabs: jobs 32-56 of the notes and the rules they rest on.
''' Each test opens the screen as the main window's Administration button does (Load, then the
''' timer's set-up of the current tab) on a data folder of its own, and answers the message boxes,
''' input boxes, folder and file browsers as a user would.
''' </summary>
Public Class AdminTests
    Implements IDisposable

    ''' <summary>
    ''' The program's default form instances, through which the tests reach frmConfig, frmNull and
    ''' frmMyECOs just as the program's own code does.
    ''' </summary>
    Private ReadOnly App As RENNENIA.My.MyProject.MyForms = RENNENIA.My.MyProject.Forms
    ''' <summary>
    ''' Texts of the message boxes answered so far, in the order shown; asserts compare against it,
    ''' and a test clears it to look only at the messages that follow.
    ''' </summary>
    Private ReadOnly seen As New List(Of String)
    ''' <summary>
    ''' Answers for input boxes, used up in queue order, so a test enqueues them in the order the
    ''' handler asks its questions.
    ''' </summary>
    Private ReadOnly inputs As New Queue(Of String)
    ''' <summary>
    ''' Paths handed to file browsers in queue order, enqueued before the click or check that opens
    ''' the browser.
    ''' </summary>
    Private ReadOnly files As New Queue(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread through any running message loop, modal dialogs
    ''' included, so its ticks can answer the boxes a handler under test has opened and is waiting
    ''' on.
    ''' </summary>
    Private ReadOnly dialogs As New Timer With {.Interval = 50}
    Private ReadOnly dir As String
    ' The settings the screen applies are program-wide: they are put back for the other tests.
    Private ReadOnly kept As Dictionary(Of FieldInfo, Object) = GetType(PDM1).GetFields(BindingFlags.Public Or BindingFlags.Static).
        Where(Function(x) Not x.IsLiteral And Not x.IsInitOnly And (x.FieldType.IsPrimitive Or x.FieldType Is GetType(String) Or x.FieldType.IsArray)).
        ToDictionary(Function(x) x, Function(x) If(TypeOf x.GetValue(Nothing) Is Array, DirectCast(x.GetValue(Nothing), Array).Clone(), x.GetValue(Nothing)))

    Public Sub New()
        ' Each tick hands AnswerDialogs the same seen, files and inputs collections, with a new
        ' empty queue in its second place, so queued answers carry over from tick to tick.
        AddHandler dialogs.Tick, Sub() AnswerDialogs(seen, New Queue(Of String), files, inputs)
        dir = NewDataFolder("H13ADM")
        ' The final False writes the user file afresh, while later calls pass True to add lines;
        ' the ADMIN password set here is the one that succeeds when an existing database is added.
        PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", "ADMIN" & vbTab & "pw" & vbTab & "73758", False)
        ' The user file is loaded into frmNull.lstPass at once, so that list holds the ADMIN line
        ' before any screen opens.
        PDM1.LoadPassfile(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", App.frmNull.lstPass)
        ' The program opens the data folder the registry names.
        SetUserSetting("NetworkDrive", PDM1.NetworkDrive)
        ' Field initializers run before this body, so kept has already copied these fields, and
        ' Dispose puts back the values they had before this test.
        PDM1.debugmode = False : PDM1.CmpnyNm = "ACME"
        dialogs.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Settle()
        dialogs.Dispose()
        ' A main window left by another test stays: closing it ends the program.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) Not TypeOf x Is frmPDM).ToList()
            ' The loop runs over a copy made by ToList, because closing a form removes it from
            ' Application.OpenForms while the loop is still going.
            f.Close()
        Next
        ' Lets the closes and whatever they post be processed now, before the saved fields go
        ' back, so nothing from the closed forms overwrites the restored values later.
        Application.DoEvents()
        For Each k As KeyValuePair(Of FieldInfo, Object) In kept
            ' Arrays go back as the clones taken when kept was filled, so element writes made in
            ' place, such as the copy into PDM1.statlist, are undone as well.
            k.Key.SetValue(Nothing, k.Value)
        Next
    End Sub

    <Fact>
    Public Sub ExternalDataLinkIsLockedAndUnlocked()
        ' The menu is offered only by a licence with the external-data feature: behind that check.
        Directory.CreateDirectory(dir & "Alliance6")
        ' With the menu reading Disconnect, the first click asks to turn the link off and leaves
        ' pdmlock.dat in Alliance6; the second asks to turn it on, removes the file and sets the
        ' text back to Disconnect.
        App.frmConfig.mnuConnect.Text = "Disconnect"
        Run(App.frmConfig, "mnuConnect_Click")
        Assert.True(File.Exists(dir & "Alliance6/pdmlock.dat"))
        Run(App.frmConfig, "mnuConnect_Click")
        Assert.Equal({"Turn OFF Import/Export Link?", "Turn ON Import/Export Link?"}, seen)
        Assert.False(File.Exists(dir & "Alliance6/pdmlock.dat"))
        Assert.Equal("Disconnect", App.frmConfig.mnuConnect.Text)
    End Sub

    <Fact>
    Public Sub SpecialConverterCopiesChangeOrdersAndPartListsUnderTheStandardNames()
        PNFormat(3, "FIXED 2")
        ' The standard separators are set in PDM1 after the format is applied, so each dash of a
        ' converted name becomes "_": ABC-0001-01.ECO is copied as ABC_0001_01.ECO.
        PDM1.StdPrfxSepChar = "_" : PDM1.StdRevSepChar = "_"
        PDM1.WriteFileLine(PDM1.NetworkDrive & "ECO\ABC-0001-01.ECO", "change", False)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "parts\rennenia.PRF", "ABC" & vbTab & "Brackets", False)
        ' Part lists of the older convention hold the number without its prefix separator.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "parts\ABC.DAT", "ABC0001-01" & vbTab & "Bracket", False)
        Run(Open(), "mnuSpecial_Click")
        ' LocalDataPath comes with backslashes; turning them into slashes lets it be joined with
        ' the forward-slash names these asserts use.
        Dim local As String = PDM1.LocalDataPath.Replace("\", "/")
        Assert.True(File.Exists(local & "ecoconvert/ABC_0001_01.ECO"))
        Assert.Equal({"ABC_0001_01" & vbTab & "Bracket"}, Lines(local & "pnconvert/ABC.DAT"))
    End Sub

    <Fact>
    Public Sub DomainAccountIsKeptEncodedAndItsSignInIsRefusedHere()
        Dim f As frmConfig = Open(1)
        f.chkDomain.Checked = True
        f.txtDomain.Text = "CORP\pdmadmin" : f.txtDomPass.Text = "secret"
        Run(f, "cmdPathApply_Click")
        ' The account must not appear in plain form in ORG.CFG, but reopening the screen on
        ' another tab shows it again, so it is stored encoded and read back.
        Assert.DoesNotContain("AdmAct=CORP\pdmadmin", File.ReadAllText(dir & "CONFIG/ORG.CFG"))
        Dim g As frmConfig = Open(6)
        Assert.Equal({"CORP\pdmadmin", "secret"}, {g.txtDomain.Text, g.txtDomPass.Text})
        Assert.True(g.chkDomain.Checked)
        ' This machine has no Windows sign-in: the account is not confirmed.
        seen.Clear()
        Run(g, "cmdVerify_Click")
        Run(g, "Button3_Click")
        ' Of the two clicks, exactly one message is shown, and it carries the current Windows
        ' account name as WindowsIdentity reports it.
        Assert.Equal({Security.Principal.WindowsIdentity.GetCurrent().Name}, seen)
    End Sub

    <Fact>
    Public Sub NewDatabaseGetsTheUsersAndJoinsTheList()
        Dim f As frmConfig = Open(1)
        ' The first input box takes the new database's name and the second takes its folder, in
        ' the Windows form with a trailing separator.
        inputs.Enqueue("PLANT2") : inputs.Enqueue(WinPath(AppDir & "H13PLANT2/"))
        ' The new database lies under AppDir, outside this test's own folder, so a copy left by an
        ' earlier run is removed first.
        If Directory.Exists(AppDir & "H13PLANT2") Then Directory.Delete(AppDir & "H13PLANT2", True)
        Run(f, "cmdNewDB_Click")
        Assert.Contains("PLANT2" & vbTab & WinPath(AppDir & "H13PLANT2/"), Lines(dir & "CONFIG/dblist.dat"))
        ' The new user file starts with the ADMIN line, so the current users have been carried
        ' into the new database.
        Assert.Equal("ADMIN", PDM1.GetLineArg(PassLines(AppDir & "H13PLANT2/CONFIG/PCHECK2.PSW")(0), 1))
        Assert.Equal(2, f.gridDB.Rows.Count)
        Assert.True(File.Exists(AppDir & "H13PLANT2/Suppliers/0001.DAT"))
    End Sub

    <Fact>
    Public Sub ExistingDatabaseIsAddedOnlyWithAnAdministratorPassword()
        Dim second As String = SecondDatabase("H13EXIST")
        PDM1.WritePassFileLine(second & "CONFIG\PCHECK2.PSW", "BOB" & vbTab & "bobpw" & vbTab & "8", True)
        Dim f As frmConfig = Open(1)
        ' Answers in the order the handler asks: folder, list name, then a password; this first
        ' password belongs to the extra user of the second database, and it is refused.
        inputs.Enqueue(second) : inputs.Enqueue("EXISTING") : inputs.Enqueue("bobpw")
        Run(f, "cmdFindDB_Click")
        Assert.Equal("This password does not carry administrative rights.  Cancelling addition of database.", seen.Last())
        ' The same three answers with the ADMIN password make the database join the list.
        inputs.Enqueue(second) : inputs.Enqueue("EXISTING") : inputs.Enqueue("pw")
        Run(f, "cmdFindDB_Click")
        Assert.Contains("EXISTING" & vbTab & second, Lines(dir & "CONFIG/dblist.dat"))
    End Sub

    <Fact>
    Public Sub DatabaseListEntriesAreRenamedRemovedAndTheSampleToggled()
        Dim second As String = SecondDatabase("H13LIST")
        ' The list is written afresh with the main database first and the second after it, so row
        ' 1 of the grid is the second database.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\dblist.dat", "MAIN" & vbTab & PDM1.NetworkDrive, False)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\dblist.dat", "SECOND" & vbTab & second, True)
        Dim f As frmConfig = Open(1)
        f.gridDB.Rows(1).Selected = True
        inputs.Enqueue("PLANT3")
        Run(f, "cmdChgName_Click")
        Assert.Equal({"MAIN" & vbTab & PDM1.NetworkDrive, "PLANT3" & vbTab & second}, Lines(dir & "CONFIG/dblist.dat"))
        ' A rename is written to both databases, leaving their list files line for line the same.
        Assert.Equal(Lines(dir & "CONFIG/dblist.dat"), Lines(second & "CONFIG\dblist.dat"))
        ' The box is ticked in code and its MouseUp handler is run after it, since a real click
        ' has already changed the check state when the button is released; ticking appends a
        ' SAMPLE line at the end.
        f.chkSample.Checked = True
        Run(f, "chkSample_MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal("SAMPLE" & vbTab & "SAMPLE", Lines(dir & "CONFIG/dblist.dat").Last())
        f.gridDB.Rows(1).Selected = True
        ' Removing row 1 drops the renamed entry and keeps the SAMPLE line, and unticking the box
        ' later drops that line too.
        Run(f, "cmdRemoveDB_Click")
        Assert.Equal({"MAIN" & vbTab & PDM1.NetworkDrive, "SAMPLE" & vbTab & "SAMPLE"}, Lines(dir & "CONFIG/dblist.dat"))
        f.chkSample.Checked = False
        Run(f, "chkSample_MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal({"MAIN" & vbTab & PDM1.NetworkDrive}, Lines(dir & "CONFIG/dblist.dat"))
    End Sub

    <Fact>
    Public Sub TempFilesOfTheDatabaseAreCleanedUp()
        Directory.CreateDirectory(dir & "nvtemp/ADMIN/sub")
        File.WriteAllText(dir & "nvtemp/ADMIN/a.TXT", "x")
        File.WriteAllText(dir & "nvtemp/ADMIN/sub/b.TXT", "x")
        Run(Open(1), "cmdClnDBtemp_Click")
        ' Empty means the ADMIN folder and its subfolder are removed as well, not only the files
        ' inside them.
        Assert.Empty(Directory.GetFileSystemEntries(dir & "nvtemp"))
    End Sub

    <Fact>
    Public Sub RepairRemovesOrphanCategoriesTheUserAgreesTo()
        Categories("BRACKETS", "SCREWS")
        ' A category file with no entry in the list, while the deletion below leaves a list entry
        ' with no file: each of the two cases gets a question of its own.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\Categories\OLDCAT.TXT", " ", False)
        File.Delete(dir & "CONFIG/Categories/SCREWS.TXT")
        Run(Open(1), "cmdCleanDatabase_Click")
        ' The file without an entry is asked about before the entry without a file, and the
        ' finished message ends the run; the answers given agree to both deletions.
        Assert.Equal({"Category 'OLDCAT' is not in the current category list.  DELETE?",
                      "Category 'SCREWS' from current category list does not exist.  DELETE from category list?",
                      "Finished with database cleanup."}, seen.Skip(seen.Count - 3))
        Assert.Equal({"BRACKETS.TXT"}, Directory.GetFiles(dir & "CONFIG/Categories").Select(Function(x) Path.GetFileName(x)))
        Assert.Equal({"BRACKETS"}, Lines(dir & "CONFIG/CAT.CFG"))
    End Sub

    <Fact>
    Public Sub ConversionMakesACopyWithStandardPartNumbers()
        ' "N" is given as the prefix separator, and the conversion still writes the part list with
        ' "_" after the prefix and before the revision.
        PNFormat(3, "FIXED 2", prefixSeparator:="N")
        PDM1.WriteFileLine(PDM1.NetworkDrive & "parts\ABC.DAT", "ABC-0001-01" & vbTab & "Bracket", False)
        ' A BOM whose name needs no conversion (no prefix separator, no revision) still gets its lines converted.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "boms\ABC0002.BOM", "ABC-0001-01" & vbTab & "2", False)
        Dim f As frmConfig = Open(1)
        ' The converted copy goes to H13ADMNEW under AppDir, outside this test's folder, so a copy
        ' left by an earlier run is removed first.
        If Directory.Exists(AppDir & "H13ADMNEW") Then Directory.Delete(AppDir & "H13ADMNEW", True)
        Run(f, "cmdConvert_Click")
        Assert.Equal("Click on 'APPLY' to finish this operation.", seen.Last())
        Assert.Equal({"ABC_0001_01" & vbTab & "Bracket"}, Lines(AppDir & "H13ADMNEW/parts/ABC.DAT"))
        Assert.Equal({"ABC_0001_01" & vbTab & "2"}, Lines(AppDir & "H13ADMNEW/boms/ABC0002.BOM"))
        Assert.True(File.Exists(AppDir & "H13ADMNEW/CONFIG/PN.CFG"))
        ' The conversion only puts the new path into the data-folder field; taking it over is left
        ' to APPLY, as the last message says.
        Assert.Equal(WinPath(AppDir & "H13ADMNEW/"), f.txtNetDrv.Text)
    End Sub

    <Theory>
    <InlineData(2, "ABC-0001-01", "ABC_0001_01")>
    <InlineData(1, "ABC-0001-A", "ABC_0001_A")>
    <InlineData(2, "ABCDEFGH-0001-01", "ABCDEFGH-0001_01")>
    <InlineData(3, "ABC-0001-REV", "ABC_0001_REV")>
    Public Sub ConvertedPartNumbersUseUnderscoresForPrefixAndRevision(revlen As Integer, pn As String, converted As String)
        ' Only the two lengths are set, on a form that is never shown. With a prefix length of 3,
        ' the dash after ABC becomes "_" but the dash after the eight-letter ABCDEFGH is kept,
        ' while the dash before the revision changes whether the revision has 1, 2 or 3
        ' characters.
        PDM1.prfxcharlen = 3 : PDM1.revcharlen = revlen
        Using f As New frmConfig()
            Assert.Equal(converted, f.ConvertPN(pn))
        End Using
    End Sub

    <Fact>
    Public Sub DocumentTypeIsSavedShownAndDeleted()
        Dim f As frmConfig = Open(2)
        AddDocumentType(f)
        ' The type's path is the first four letters of its name, here DRAW, and the missing folder
        ' is created once the question is answered.
        Assert.Equal("Folder Name '" & PDM1.NetworkDrive & "DRAW\' does not exist.  Create?", seen.Last())
        Assert.True(Directory.Exists(dir & "DRAW"))
        Dim docs As String() = Lines(dir & "CONFIG/DOCS.CFG")
        Assert.Contains("1default label=DRAWINGS", docs)
        Assert.Contains("1primary path=DRAW\", docs)
        ' A newly opened screen reads DOCS.CFG again, so the type shows in its list without
        ' anything being held over from the first screen.
        Assert.Equal({"DRAWINGS"}, Open(2).lstButtons.Items.Cast(Of Object).Select(Function(x) x.ToString()))
        f.lstButtons.SelectedIndex = 0
        Run(f, "Command6_Click")
        Assert.DoesNotContain("1default label=DRAWINGS", Lines(dir & "CONFIG/DOCS.CFG"))
    End Sub

    <Fact>
    Public Sub PackageExclusionStaysWithItsTypeWhenAnotherIsDeleted()
        Dim f As frmConfig = Open(2)
        AddDocumentType(f, "SPECS", True)
        AddDocumentType(f)
        f.lstButtons.SelectedIndex = 0
        ' SPECS, added first with exclusion on, is the one deleted; the type that moves up into
        ' first place must keep its own exclude=0 rather than the deleted type's value.
        Run(f, "Command6_Click")
        Assert.Contains("1doc pkg exclude=0", Lines(dir & "CONFIG/DOCS.CFG"))
    End Sub

    <Fact>
    Public Sub DoubleClickedTypeIsOpenedForEditing()
        Dim f As frmConfig = Open(2)
        AddDocumentType(f)
        ' A double click on the entry, raised as the list raises it from the mouse.
        Dim r As Drawing.Rectangle = f.lstButtons.GetItemRectangle(0)
        For Each name As String In {"OnMouseDown", "OnMouseUp"}
            ' OnMouseDown and OnMouseUp are protected, so they are called by reflection with a
            ' click count of 2 at a point 5 pixels inside the first entry.
            GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.lstButtons, {New MouseEventArgs(MouseButtons.Left, 2, r.X + 5, r.Y + 5, 0)})
        Next
        ' An enabled path box shows that the entry was opened for editing.
        Assert.True(f.txtAPath.Enabled)
    End Sub

    <Fact>
    Public Sub DefaultTemplateIsCopiedIntoTheTypeFolderAndDeleted()
        Dim f As frmConfig = Open(2)
        AddDocumentType(f)
        File.WriteAllText(AppDir & "H13ADMLOCAL/TEMPLATE.TXT", "template")
        f.lstButtons.SelectedIndex = 0
        files.Enqueue(AppDir & "H13ADMLOCAL/TEMPLATE.TXT")
        ' Setting CheckState raises the box's change handler at once, which is how these
        ' button-like boxes are pressed throughout; its file browser takes the queued path.
        f.cmdNewADef.CheckState = CheckState.Checked
        ' The chosen file is copied into the type's folder DRAW under the name DEF.TXT, and the
        ' button then reads EDIT.
        Assert.Equal("template", File.ReadAllText(dir & "DRAW/DEF.TXT"))
        Assert.Equal("EDIT", f.cmdNewADef.Text)
        f.cmdDelADef.CheckState = CheckState.Checked
        Assert.False(File.Exists(dir & "DRAW/DEF.TXT"))
    End Sub

    <Fact>
    Public Sub PartNumberFormatIsKeptAndUsedForNewParts()
        PNFormat(3, "FIXED 2")
        Dim g As frmConfig = Open(3)
        Assert.Equal({"3", "FIXED 2"}, {g.txtPrfxLen.Text, g.cmbRevLen.Text})
        ' chkPN(2) is the revision box that PNFormat ticks, and the reopened tab shows it ticked.
        Assert.Equal(CheckState.Checked, g.chkPN(2).CheckState)
        Assert.Contains("Rev Length=2", Lines(dir & "CONFIG/PN.CFG"))
        Assert.True(PDM1.IsPN("ABC-0001-01"))
        ' With a prefix length of 3, a number with only two prefix letters is rejected.
        Assert.False(PDM1.IsPN("AB-0001-01"))
    End Sub

    <Fact>
    Public Sub PartNumberTypedWithItsRevisionIsReadInTheSessionThatTurnedRevisionsOff()
        PNFormat(3, "FIXED 1", False)
        ' Revisions were turned off in this same session by unticking after the tick, yet a number
        ' typed with its revision still gives that revision back.
        Assert.Equal("1", PDM1.GetPNRev("ASM-3000-1"))
    End Sub

    <Fact>
    Public Sub StatusesCompliancesAndAssignmentOptionIsApplied()
        Dim f As frmConfig = Open(4)
        ' The first click readies an empty entry, the text is typed, and the second click adds it;
        ' statuses, compliances, priorities and categories are all added this way.
        Run(f, "cmdAddStat_Click") : f.txtStat.Text = "PROTO" : Run(f, "cmdAddStat_Click")
        Run(f, "cmdAddComp_Click") : f.txtComp.Text = "ROHS" : Run(f, "cmdAddComp_Click")
        Run(f, "cmdStatApply_Click")
        ' Choosing the other assignment option alone is a change to apply.
        f.optNoAssEdit(0).Checked = True
        ' The Apply button is enabled by the option change alone, with no list edit since the last
        ' apply.
        Assert.True(f.cmdStatApply.Enabled)
        Run(f, "cmdStatApply_Click")
        Assert.Equal("PROTO", PDM1.GetLineArg(Lines(dir & "CONFIG/STAT2.CFG").Last(), 1))
        Assert.Equal({"ROHS"}, Lines(dir & "CONFIG/COMPL.CFG"))
        Assert.Equal("NOASSNOEDIT", Lines(dir & "CONFIG/ASS.CFG")(0))
        ' Applying also updates the program-wide PDM1.NoAssNoEdit, so the rest of the program uses
        ' the option without a restart.
        Assert.True(PDM1.NoAssNoEdit)
        Dim g As frmConfig = Open(4)
        Assert.True(g.optNoAssEdit(0).Checked)
        Assert.Contains("PROTO", g.lstStat.Items.Cast(Of Object).Select(Function(x) x.ToString()))
    End Sub

    <Fact>
    Public Sub CustomAttributeNamesAreKept()
        Dim f As frmConfig = Open(5)
        f.txtCustom0.Text = "Finish" : f.txtCustom4.Text = "Weight"
        Run(f, "cmdPN2Apply_Click")
        Dim g As frmConfig = Open(5)
        Assert.Equal({"Finish", "Weight"}, {g.txtCustom0.Text, g.txtCustom4.Text})
    End Sub

    <Fact>
    Public Sub OrganizationSettingsAndButtonImageAreKept()
        Directory.CreateDirectory(dir & "GUIDES")
        Using image As New Drawing.Bitmap(8, 8)
            image.Save(AppDir & "H13ADMLOCAL/LOGO.JPG", Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Dim f As frmConfig = Open(6)
        f.txtOrg.Text = "ACME" : f.txtAdmin.Text = "Ann Admin"
        f.txtRef1.Text = "Guides" : f.txtEngGuide.Text = WinPath(dir & "GUIDES/")
        files.Enqueue(AppDir & "H13ADMLOCAL/LOGO.JPG")
        Run(f, "Command5_Click")
        Run(f, "cmdOrgApply_Click")
        Assert.True(File.Exists(dir & "CONFIG/LOGO.JPG"))
        Dim g As frmConfig = Open(6)
        Assert.Equal({"ACME", "Ann Admin", "Guides", WinPath(dir & "GUIDES/"), PDM1.NetworkDrive & "CONFIG\LOGO.JPG"},
                     {g.txtOrg.Text, g.txtAdmin.Text, g.txtRef1.Text, g.txtEngGuide.Text, g.txtPDMImg.Text})
        ' The reopened screen loads the copied file, so its picture has the 8 by 8 size of the
        ' bitmap made above.
        Assert.Equal(New Drawing.Size(8, 8), g.Picture2.Image.Size)
        Assert.Equal({"ACME", "Guides"}, {PDM1.CmpnyNm, PDM1.Ref1ButtonTitle})
    End Sub

    <Fact>
    Public Sub VerifyingAWorkstationSavesItAndRemovingDropsIt()
        PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\WRKSTN2.PSW", "PC1" & vbTab & "MAC1" & vbTab & "V" & vbTab & "LAB" & vbTab & "XX", False)
        PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\WRKSTN2.PSW", "PC2" & vbTab & "MAC2" & vbTab & "U" & vbTab & "SHOP" & vbTab & "XX", True)
        Dim f As frmConfig = Open(7)
        f.lstComps.SelectedIndex = 1
        f.chkVerify.Checked = True
        ' The box is ticked in code and then its MouseUp handler is run, as for the SAMPLE box;
        ' the selected workstation is the second line, whose third field is U.
        Run(f, "chkVerify_MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.True(f.cmdCompApply.Enabled)
        Run(f, "cmdCompApply_Click")
        ' After apply, the second line's third field reads V and its last field is the code
        ' GetFullAuth gives for that name and address, in place of XX; its other fields are
        ' unchanged.
        Assert.Equal("PC2" & vbTab & "MAC2" & vbTab & "V" & vbTab & "SHOP" & vbTab & PDM1.GetFullAuth("PC2", "MAC2"), PassLines(dir & "CONFIG/WRKSTN2.PSW")(1))
        Dim g As frmConfig = Open(7)
        g.lstComps.SelectedIndex = 1
        Assert.True(g.chkVerify.Checked)
        g.cmdCompDelete.CheckState = CheckState.Checked
        ' Removal of a verified workstation is warned about, and once the warning is answered only
        ' the first line is left.
        Assert.StartsWith("WARNING:  Removing a verified workstation", seen.Last())
        Assert.Equal({"PC1"}, PassLines(dir & "CONFIG/WRKSTN2.PSW").Select(Function(x) PDM1.GetLineArg(x, 1)))
    End Sub

    <Fact>
    Public Sub NewUserWithRightsJoinsTheOtherDatabaseBesideItsUsers()
        Dim second As String = SecondDatabase("H13USERS")
        PDM1.WritePassFileLine(second & "CONFIG\PCHECK2.PSW", "BOB" & vbTab & "bobpw" & vbTab & "8", True)
        ' Only a user file of another date than this database's is brought up to date.
        File.SetLastWriteTime(second.Replace("\", "/") & "CONFIG/PCHECK2.PSW", Now.AddHours(-1))
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\dblist.dat", "MAIN" & vbTab & PDM1.NetworkDrive, False)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\dblist.dat", "SECOND" & vbTab & second, True)
        Dim f As frmConfig = Open(8)
        f.lstUser.SelectedIndex = 0
        f.cmdUserAdd.CheckState = CheckState.Checked
        f.txtUsername.Text = "CAROL"
        ' The password box's key-press handler runs once, as typing into it would, before the text
        ' is set.
        Run(f, "txtPassword_KeyPress", New KeyPressEventArgs("c"c))
        f.txtPassword.Text = "carolpw" : f.txtPassword2.Text = "carolpw" : f.txtFullName.Text = "Carol C"
        f.Check1(1).CheckState = CheckState.Checked : f.Check1(2).CheckState = CheckState.Checked
        Run(f, "cmdUserApply_Click")
        ' The last question offers to add the new user to the other database too, and the answer
        ' given lets it be added there after the users it already had.
        Assert.Equal("The username does not exist in another database, named 'SECOND'.  Add username to the User-access file in this database as well?", seen.Last())
        ' Fields are tab-separated: name, password, a rights value, full name and two empty fields
        ' at the end.
        Assert.Equal("CAROL" & vbTab & "carolpw" & vbTab & "12" & vbTab & "Carol C" & vbTab & vbTab, PassLines(dir & "CONFIG/PCHECK2.PSW").Last())
        Assert.Equal({"ADMIN", "BOB", "CAROL"}, PassLines(second & "CONFIG\PCHECK2.PSW").Select(Function(x) PDM1.GetLineArg(x, 1)))
        Dim g As frmConfig = Open(8)
        g.lstUser.SelectedIndex = 1
        Assert.Equal({"CAROL", "Checked", "Checked", "Unchecked"}, {g.lblUsername.Text, g.Check1(1).CheckState.ToString(), g.Check1(2).CheckState.ToString(), g.Check1(14).CheckState.ToString()})
        ' The add has just rewritten the other user file, so it is made an hour old again before
        ' the deletion, which has to reach that file as well.
        File.SetLastWriteTime(second.Replace("\", "/") & "CONFIG/PCHECK2.PSW", Now.AddHours(-1))
        g.cmdUserDel.CheckState = CheckState.Checked
        Assert.Equal({"ADMIN", "BOB"}, PassLines(second & "CONFIG\PCHECK2.PSW").Select(Function(x) PDM1.GetLineArg(x, 1)))
        Assert.Equal({"ADMIN"}, g.lstUser.Items.Cast(Of Object).Select(Function(x) x.ToString()))
    End Sub

    <Fact>
    Public Sub NewUserDoesNotTakeTheRequestRightOfTheUserShownBefore()
        PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", "ADMIN" & vbTab & "pw" & vbTab & "204830", False)
        Dim f As frmConfig = Open(8)
        f.lstUser.SelectedIndex = 0
        Assert.True(f.chkECRs.Checked)
        ' Starting a new user must clear the boxes filled in from the user shown before, here
        ' chkECRs, which was ticked for ADMIN.
        f.cmdUserAdd.CheckState = CheckState.Checked
        Assert.False(f.chkECRs.Checked)
    End Sub

    <Fact>
    Public Sub ProgramVersionsMoveBetweenCurrentAndHistory()
        For Each v As String In {"TOOLA101.EXE", "TOOLA102.EXE"}
            File.WriteAllText(AppDir & "H13ADMLOCAL/" & v, v)
        Next
        Dim f As frmConfig = Open(9)
        files.Enqueue(AppDir & "H13ADMLOCAL/TOOLA101.EXE")
        ' The first version becomes current; the second, added the same way, takes its place and
        ' moves the first to the history list.
        f.cmdNewVer.CheckState = CheckState.Checked
        files.Enqueue(AppDir & "H13ADMLOCAL/TOOLA102.EXE")
        f.cmdNewVer.CheckState = CheckState.Checked
        Assert.Equal({"TOOLA102.EXE"}, f.lstCurVer.Items.Cast(Of Object).Select(Function(x) x.ToString()))
        Assert.Equal({"TOOLA101.EXE"}, f.lstOldVer.Items.Cast(Of Object).Select(Function(x) x.ToString()))
        f.lstOldVer.SelectedIndex = 0
        f.cmdOldVersion.CheckState = CheckState.Checked
        ' Choosing a version from the history copies it back into NVCURRENT and moves the current
        ' one out of that folder.
        Assert.Equal("TOOLA101.EXE", File.ReadAllText(dir & "CONFIG/NVCURRENT/TOOLA101.EXE"))
        Assert.False(File.Exists(dir & "CONFIG/NVCURRENT/TOOLA102.EXE"))
        Assert.Equal({"TOOLA101.EXE"}, f.lstCurVer.Items.Cast(Of Object).Select(Function(x) x.ToString()))
        ' A current version that can't be copied to the history (its folder is gone) stays current.
        f.lstOldVer.SelectedItem = "TOOLA102.EXE"
        ' With the history folder gone, the current version cannot be copied out, so the switch is
        ' given up and TOOLA101 stays current.
        Directory.Delete(dir & "CONFIG/NVHISTORY", True)
        f.cmdOldVersion.CheckState = CheckState.Checked
        Assert.Equal("TOOLA101.EXE", File.ReadAllText(dir & "CONFIG/NVCURRENT/TOOLA101.EXE"))
    End Sub

    <Fact>
    Public Sub AnAuthorizationCodeNotMadeForThisMachineIsRefused()
        PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\WRKSTN2.PSW", "PC1" & vbTab & "MAC1" & vbTab & "V" & vbTab & "LAB" & vbTab & "XX", False)
        Dim before As String = File.ReadAllText(dir & "CONFIG/WRKSTN2.PSW")
        Dim f As frmConfig = Open(7)
        f.txtAuth.Text = "12ABCDEF3456"
        Run(f, "cmdAuth_Click")
        Assert.Contains("Keycode not accepted.", seen)
        ' The whole workstation file is compared, so a refused code changes no byte of it.
        Assert.Equal(before, File.ReadAllText(dir & "CONFIG/WRKSTN2.PSW"))
    End Sub

    <Fact>
    Public Sub EcoSignoffGroupsAndNameAreKept()
        Dim f As frmConfig = Open(10)
        f.txtECO1.Text = "QUALITY" : f.txtECOname.Text = "CN"
        f.chkECO11.CheckState = CheckState.Checked
        Run(f, "cmdECOApply_Click")
        Assert.Contains("ECO Approval 1=QUALITY", Lines(dir & "CONFIG/ECOS.CFG"))
        Assert.Contains("Approval 1 req=3", Lines(dir & "CONFIG/ECOS.CFG"))
        ' The change-order name also enters the status list: STAT2.CFG gains a line that starts
        ' with CN pending and a tab.
        Assert.Contains("CN pending" & vbTab, Lines(dir & "CONFIG/STAT2.CFG"))
        Dim g As frmConfig = Open(10)
        Assert.Equal({"QUALITY", "CN", "Checked"}, {g.txtECO1.Text, g.txtECOname.Text, g.chkECO11.CheckState.ToString()})
    End Sub

    <Fact>
    Public Sub EcoPrioritiesAndOfferedTypesAreKept()
        ' The status list as start-up reads it from STAT2.CFG: the offer of a status not in it is locked off.
        Lines(dir & "CONFIG/STAT2.CFG").Select(Function(l) Split(l, vbTab)(0)).ToArray().CopyTo(PDM1.statlist, 0)
        Dim f As frmConfig = Open(11)
        Run(f, "PriorityAdd_Click") : f.txtPriority.Text = "Urgent" : Run(f, "PriorityAdd_Click")
        f.ChkShowObsoleteECO.Checked = True
        Run(f, "cmdECOApply1_Click")
        Dim g As frmConfig = Open(11)
        Assert.Equal("Urgent", g.lstPriority.Items(g.lstPriority.Items.Count - 1).ToString())
        Assert.True(g.ChkShowObsoleteECO.Checked)
        ' Applying also sets PDM1.ShowObsoleteECO for the running program, besides keeping the
        ' box's state for the next screen.
        Assert.True(PDM1.ShowObsoleteECO)
    End Sub

    <Fact>
    Public Sub CategoriesAreAddedRenamedAndDeleted()
        Categories("BRACKETS", "SCREWS")
        Dim f As frmConfig = Open(12)
        ' Index 1 is SCREWS, renamed to BOLTS; index 0, BRACKETS, is then deleted, and nothing is
        ' written until apply.
        f.lstCategory.SelectedIndex = 1
        f.txtCat.Text = "BOLTS"
        Run(f, "cmdUpdate_Click")
        f.lstCategory.SelectedIndex = 0
        Run(f, "cmdDelCat_Click")
        Run(f, "cmdCatApply_Click")
        Assert.Equal({"BOLTS"}, Lines(dir & "CONFIG/CAT.CFG"))
        ' The rename carries the category's file along, so only BOLTS.TXT is left in the folder.
        Assert.Equal({"BOLTS.TXT"}, Directory.GetFiles(dir & "CONFIG/Categories").Select(Function(x) Path.GetFileName(x)))
    End Sub

    <Fact>
    Public Sub ActivityLogIsArchivedViewedAndSearchedByPartNumber()
        PDM1.Logevent("NEW", "PART", "ABC-0001-01")
        PDM1.Logevent("EDIT", "BOM", "XYZ-0002-01")
        Dim f As frmConfig = Open(13)
        f.cmdViewLog(4).CheckState = CheckState.Checked
        ' Archiving moves the current log away, so log.DAT no longer exists.
        Assert.False(File.Exists(dir & "CONFIG/logs/log.DAT"))
        f.lstLog.SelectedIndex = 0
        f.cmdViewArchive.CheckState = CheckState.Checked
        ' The archive holds both events logged above, and it is shown in the frmMyECOs grid.
        Assert.Equal(2, App.frmMyECOs.Grid.Rows.Count)
        f.txtAllPNact.Text = "abc-0001"
        Run(f, "cmdPNlog_Click")
        ' Columns 1 and 2 are skipped; the other four must read ADMIN, NEW, PART and the number.
        ' The lower-case search text "abc-0001" matches only the first of the two events.
        Assert.Equal({"ADMIN", "NEW", "PART", "ABC-0001-01"}, Enumerable.Range(0, 6).Where(Function(c) c <> 1 And c <> 2).Select(Function(c) CStr(App.frmMyECOs.Grid.Rows(0).Cells(c).Value)))
        Assert.Equal(1, App.frmMyECOs.Grid.Rows.Count)
    End Sub

    <Fact>
    Public Sub MailSettingsAreKept()
        Dim f As frmConfig = Open(14)
        f.Check2.Checked = True
        f.txtServer.Text = "mail.example.org" : f.txtPort.Text = "2525" : f.txtUser.Text = "pdm" : f.txtPass.Text = "mailpw"
        f.txtFrom.Text = "pdm@example.org"
        Run(f, "cmdEmailApply_Click")
        Dim g As frmConfig = Open(14)
        Assert.Equal({"mail.example.org", "2525", "pdm", "mailpw", "pdm@example.org", "Checked"},
                     {g.txtServer.Text, g.txtPort.Text, g.txtUser.Text, g.txtPass.Text, g.txtFrom.Text, g.Check2.CheckState.ToString()})
        ' The mail password comes back in the reopened screen but never appears in plain form in
        ' EMAIL2.CFG.
        Assert.DoesNotContain("mailpw", File.ReadAllText(dir & "CONFIG/EMAIL2.CFG"))
    End Sub

    <Fact>
    Public Sub BomOptionsAreKeptUnderTheKeyTheStartReads()
        ' The data folder starts with this line at the top of BOM.CFG, and applying must rewrite
        ' the same key, the one start-up reads.
        Assert.Equal("Allow All BMgr=N", Lines(dir & "CONFIG/BOM.CFG")(0))
        Dim f As frmConfig = Open(15)
        Assert.False(f.chkAllBOMs.Checked)
        f.chkAllBOMs.Checked = True
        ' The handler's name carries the _1 suffix, so Run is given that name.
        Run(f, "cmdBOMApply_Click_1")
        Assert.Equal("Allow All BMgr=Y", Lines(dir & "CONFIG/BOM.CFG")(0))
        Assert.True(PDM1.AllowAllBMgr)
        Assert.True(Open(15).chkAllBOMs.Checked)
    End Sub

    <Fact>
    Public Sub AdministrationOpensOnTheFirstMissingSettingAndOnlyAdministratorsSeeEveryTab()
        Dim f As frmConfig = Open()
        ' On a folder with no part-number configuration, one message is shown and the screen opens
        ' on the Part Numbers tab, TabPage3.
        Assert.Equal("Create configuration for part numbers...", seen.Single())
        Assert.Same(f.TabPage3, f.TabStrip1.SelectedTab)
        ' The rest of the first configuration, as the administrator enters it tab by tab.
        PNFormat(3, "FIXED 2")
        Categories("BRACKETS")
        AddDocumentType(Open(2))
        Run(Open(6), "cmdOrgApply_Click")
        Run(Open(10), "cmdECOApply_Click")
        ' checkmincfgs succeeds only once part numbers, categories, a document type, the
        ' organisation and change orders have all been applied.
        Assert.True(Open().checkmincfgs())
        ' With PDM1.level set to 8, the screen opens on TabPage8, and a click on another tab
        ' brings it back there.
        PDM1.level = 8
        Dim g As frmConfig = Open()
        Assert.Same(g.TabPage8, g.TabStrip1.SelectedTab)
        g.TabStrip1.SelectedTab = g.TabPage6
        Run(g, "TabStrip1_MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Same(g.TabPage8, g.TabStrip1.SelectedTab)
    End Sub

    <Theory>
    <InlineData(10, "ConfigECOs")>
    <InlineData(11, "")>
    <InlineData(12, "ConfigProdCats")>
    <InlineData(13, "AccessLogs")>
    <InlineData(15, "ConfigBOMs")>
    Public Sub HelpOpensTheTopicOfTheTabShown(tab As Integer, topic As String)
        ' The form is never shown, so only the selected tab decides the topic; tab 11 leaves
        ' HelpID empty.
        Using f As New frmConfig()
            f.TabStrip1.SelectedIndex = tab - 1
            Run(f, "cmdHelp_Click")
        End Using
        ' HelpID is program-wide, so it can still be read after the form is disposed.
        Assert.Equal(topic, PDM1.HelpID)
    End Sub

    ''' <summary>The screen as the Administration button opens it, moved to a tab (1-15) as a click on it does.</summary>
    Private Function Open(Optional ByVal tab As Integer = 0) As frmConfig
        Dim f As New frmConfig()
        f.Show()
        ' The loop ends only when Timer1 is disabled; DoEvents lets its ticks, and any dialogs
        ' they open, be handled in the meantime.
        Do While f.Timer1.Enabled
            Application.DoEvents()
        Loop
        If tab > 0 Then
            f.TabStrip1.SelectedIndex = tab - 1
            ' Setting SelectedIndex in code raises no mouse click, so the tab's MouseClick handler
            ' is run next, as a user's click on the tab would run it.
            Run(f, "TabStrip1_MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If
        Return f
    End Function

    ''' <summary>The Part Numbers tab applied: prefix length, one "-" separator (or prefixSeparator, "N" for none), revisions in the number unless includeRev is off.</summary>
    Private Sub PNFormat(ByVal prefix As Integer, ByVal revlen As String, Optional ByVal includeRev As Boolean = True, Optional ByVal prefixSeparator As String = Nothing)
        Dim f As frmConfig = Open(3)
        f.txtPrfxLen.Text = CStr(prefix) : f.cmbRevLen.Text = revlen
        ' Left as it is unless given, so the default "-" separator stays.
        If prefixSeparator IsNot Nothing Then f.txtPrfxSep.Text = prefixSeparator
        f.chkPN(2).CheckState = CheckState.Checked
        ' Unticked after the tick, so that the box's own handler runs, as on a user's click.
        If Not includeRev Then f.chkPN(2).CheckState = CheckState.Unchecked
        Run(f, "cmdPNApply_Click")
        ' Closed, so the next Open builds a fresh screen that reads the applied files again.
        f.Close()
    End Sub

    Private Sub Categories(ParamArray names As String())
        Dim f As frmConfig = Open(12)
        For Each n As String In names
            Run(f, "cmdAddCat_Click") : f.txtCat.Text = n : Run(f, "cmdAddCat_Click")
        Next
        Run(f, "cmdCatApply_Click")
        f.Close()
    End Sub

    <Fact>
    Public Sub RepairDeletesTheOrphanFilesTheUserAgreesTo()
        ' None of these names matches a part of the data folder, so cleanup offers each file for
        ' deletion, and the answers given agree every time.
        Dim orphans As String() = {"CONFIG/notifs/GHOST.DAT", "boms/ZZZ_9999_1.BOM", "CONFIG/Assignments/ZZZ_9999_1.DAT", "CONFIG/Compliances/ZZZ_9999_1.DAT"}
        For Each f As String In orphans
            Directory.CreateDirectory(Path.GetDirectoryName(dir & f))
            ' Each orphan holds one short line ending in a line break, so none of them is empty.
            File.WriteAllText(dir & f, "x" & vbCrLf)
        Next
        Run(Open(1), "cmdCleanDatabase_Click")
        Assert.Equal("Finished with database cleanup.", seen.Last())
        Assert.Empty(orphans.Where(Function(f) File.Exists(dir & f)))
    End Sub

    Private Sub AddDocumentType(ByVal f As frmConfig, Optional ByVal name As String = "DRAWINGS", Optional ByVal excl As Boolean = False)
        ' The first click readies a new entry and the second saves it. The path is the first four
        ' letters of the name: DRAW for DRAWINGS, SPEC for SPECS.
        Run(f, "CmdAdd_Click")
        f.txtDefBut.Text = name : f.txtAButLbl.Text = "DWG" : f.txtAExt1.Text = ".TXT" : f.chkDocExcl.Checked = excl
        f.txtAPath.Text = Left(name, 4) : f.cmbADocDir.Text = "FPNfile" : f.txtAExec.Text = "notepad"
        Run(f, "CmdAdd_Click")
    End Sub

    ''' <summary>A second database made by the program's MakeNewDataPath, holding the current users.</summary>
    Private Function SecondDatabase(ByVal name As String) As String
        ' The folder is returned in the program's backslash form and ends in a separator, since
        ' callers add CONFIG\ straight after it.
        Dim second As String = WinPath(NewFolder(name))
        PDM1.MakeNewDataPath(second)
        Return second
    End Function
End Class
