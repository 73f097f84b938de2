Imports System.Reflection
Imports System.Windows.Forms
Imports RENNENIA

''' <summary>
''' Engineering change orders and requests (frmECOChoice, frmECO, frmNewDesc, frmECOresp,
''' frmUndoECO, frmMyECOs, frmECreq) on a data folder holding an assembly with its BOM and users
''' with the sign-off bits. Message boxes are answered as they come (Yes unless queued).
''' </summary>
Public Class EcoTests
    Implements IDisposable

    ' Rights bits: 2 docs, 4 BOMs, 8 parts, 16 admin, 256/512 sign-off groups 1/2, 4096 Eng Mgr, 8192 write ECOs.
    Private Const Author As Integer = 8192 Or 2 Or 4 Or 8
    Private ReadOnly App As RENNENIA.My.MyProject.MyForms = RENNENIA.My.MyProject.Forms
    ''' <summary>
    ''' Holds the text of each message box met, in order; several tests compare the last one.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' Holds replies for the coming message boxes; when the queue is empty the answerer replies
    ''' Yes.
    ''' </summary>
    Private ReadOnly answers As New Queue(Of DialogResult)
    ' Buttons of frmECOresp to press, with the response text, when it opens.
    Private ReadOnly responses As New Queue(Of String)
    Private WithEvents answerer As New Timer With {.Interval = 100}
    Private ReadOnly dir As String
    ' The file name to give a file dialog.
    Private saveAs As String

    Public Sub New()
        ' Author is 8192 + 2 + 4 + 8 = 8206: write ECOs plus documents, BOMs and parts, but
        ' neither admin nor any sign-off bit.
        dir = NewDataFolder("ECO", Author)
        PDM1.UserName = "AUTHOR"
        ' The part-number format and ECO settings as GlobalAssign leaves them from PN.CFG and ECOS.CFG.
        PDM1.prfxcharlen = 3 : PDM1.prfxlen = 4 : PDM1.prfxsepform = "-" : PDM1.revsepform = "-" : PDM1.revcharlen = 1
        ' A P/N reads prefix, body and one revision letter, as in ABC-1001-A, and the next
        ' revision of A is B.
        PDM1.minpnlen = 6 : PDM1.revrel = "L" : PDM1.IncludeRev = True : PDM1.AllowManrev = True : PDM1.AllowDownrev = True
        PDM1.InitPNglobals(1, 1)
        ' Stored forms use underscores, so ABC-1001-A appears as ABC_1001_A in notices, BOM files
        ' and parts/ABC.DAT.
        PDM1.StdPrfxSepChar = "_" : PDM1.StdRevSepChar = "_"
        PDM1.CmpnyECOname = "ECO" : PDM1.DefaultStatus = "ACTIVE" : PDM1.debugmode = False
        ' Groups 1, 2 and 5 are named and required, while 3 and 4 have no name. Closing therefore
        ' needs the approvals given through optAprvl1, 2 and 5.
        PDM1.ECOaprv1 = "Manufacturing" : PDM1.ECOaprv2 = "Quality" : PDM1.ECOaprv3 = "" : PDM1.ECOaprv4 = "" : PDM1.ECOaprv5 = "Engineering Mgr."
        PDM1.ECOaprv1req = 1 : PDM1.ECOaprv2req = 1 : PDM1.ECOaprv5req = 1
        PDM1.ECOSecAuthReq = 0 : PDM1.ECOAutoGenRefs = 1 : PDM1.ECOReqImpDate = 0 : PDM1.EmailEnabled = False
        ' With no document types, only the BOM has to be transferred to a new revision; one test
        ' raises this count to 1 with a DOCS.CFG of its own.
        PDM1.NumberOfDocuments = 0
        ' Each line is name, password, rights, full name, department and e-mail, separated by
        ' tabs. 256 and 512 are sign-off groups 1 and 2, 4096 is the Eng Mgr, and 8192 is a writer
        ' with no other rights.
        AddUsers("AUTHOR" & vbTab & "pw" & vbTab & Author & vbTab & "Ann Author" & vbTab & "ENG" & vbTab & "author@example.org",
                 "MFG" & vbTab & "pw" & vbTab & "256" & vbTab & "Max Mfg" & vbTab & "MFG" & vbTab & "mfg@example.org",
                 "QA" & vbTab & "pw" & vbTab & "512" & vbTab & "Quinn QA" & vbTab & "QA" & vbTab & "qa@example.org",
                 "BOSS" & vbTab & "pw" & vbTab & "4096" & vbTab & "Bo Boss" & vbTab & "ENG" & vbTab & "boss@example.org",
                 "WRITER" & vbTab & "pw" & vbTab & "8192" & vbTab & "Wes Writer" & vbTab & "ENG" & vbTab & "")
        AddPart("ABC-1001-A", "Bracket assembly")
        AddPart("ABC-2001-A", "Screw")
        ' The assembly uses four of the screw at reference S1; this is the BOM that later tests
        ' transfer and compare.
        PDM1.WriteBOMFileList("ABC-1001-A", ListOf("ABC-2001-A" & vbTab & "4" & vbTab & "S1"), False)
        PDM1.UpdateOpenECOList()
        answerer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Settle runs before the timer stops, and the forms are copied to a list because each
        ' Close changes OpenForms.
        Settle()
        answerer.Stop()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        Application.DoEvents()
    End Sub

    ' ---- B. Engineering change requests (frmECreq) ----

    <Fact>
    Public Sub EcrIsAppendedAndItsGroupsNotified()
        RaiseEcr()
        ' The ECR line holds P/N, requester's full name, date, time, the notified groups' bits,
        ' then 1, the request text, empty response fields and the department. 4352 is 4096 + 256,
        ' the Eng Mgr and group-1 bits.
        Assert.Matches("^ABC-1001-A\tAnn Author\t[^\t]+\t[^\t]+\t4352\t1\tStronger bracket please\t\t\t\t\tENG\t\n$", Read("ECR/ABC_1001.DAT"))
        ' Group 1, the Eng Mgr and the requester each get a notice with the stored P/N and
        ' description. Group 2, which was not asked, gets no file.
        For Each group As String In {"ECO1NOTFILE", "ENGMGR", "AUTHOR"}
            Assert.StartsWith("ECR" & vbTab & "ABC_1001_A" & vbTab & "Bracket assembly" & vbTab, Read("CONFIG/notifs/" & group & ".DAT"))
        Next
        Assert.False(File.Exists(dir & "CONFIG/notifs/ECO2NOTFILE.DAT"))
    End Sub

    <Fact>
    Public Sub EcrIsResolvedFromItsNotificationAndTheRequesterNotified()
        RaiseEcr()
        Dim request As String = Read("ECR/ABC_1001.DAT")
        ' The main window's notification opens it with P/N, description, requester, date and time.
        PDM1.UserName = "BOSS" : PDM1.level = 4096 : PDM1.UserFullName = "Bo Boss"
        PDM1.currentECR = Join({"ABC-1001-A", "Bracket assembly", "Ann Author", PDM1.GetLineArg(request, 3), PDM1.GetLineArg(request, 4)}, vbTab)
        App.frmECreq.Show()
        Application.DoEvents()
        Assert.Equal("Stronger bracket please", App.frmECreq.txtReq.Text)
        App.frmECreq.txtRes.Text = "Done in the next revision."
        Assert.True(App.frmECreq.cmdNotify.Visible)
        ' Resolving writes the responder's full name and the resolution into the request line, and
        ' adds a RESPONSE notice to the requester's file.
        Handle(App.frmECreq, "cmdNotify_Click", EventArgs.Empty)
        Assert.Contains(vbTab & "Bo Boss" & vbTab, Read("ECR/ABC_1001.DAT"))
        Assert.Contains("Done in the next revision.", Read("ECR/ABC_1001.DAT"))
        Assert.EndsWith(vbTab & "Ann Author" & vbTab & "RESPONSE" & vbLf, Read("CONFIG/notifs/AUTHOR.DAT"))
    End Sub

    <Fact>
    Public Sub AllEcrReportAndClipboardCopy()
        RaiseEcr()
        ' ALL opens the form on the list of every request instead of a new request.
        PDM1.currentECR = "ALL"
        App.frmECreq.Show()
        App.frmECreq.GridECR.Rows(0).Selected = True
        ' A left click on row 0 makes it the row the copy menu reads, and the copy puts only the
        ' request text on the clipboard.
        Handle(App.frmECreq, "GridECR_CellMouseClick", New DataGridViewCellMouseEventArgs(0, 0, 0, 0, Click))
        App.frmECreq.mnuCopyClip.PerformClick()
        Assert.Equal("Stronger bracket please", Clipboard.GetText())
        ' The answerer types this name into the file dialog, and the queued No replaces the
        ' default Yes for the next message box.
        saveAs = dir & "ALLECRS.TXT"
        answers.Enqueue(DialogResult.No)
        App.frmECreq.mnuAll.PerformClick()
        Assert.Contains("ABC-1001-A" & vbTab, Read("ALLECRS.TXT"))
    End Sub

    ' ---- C. Begin an ECO (frmECOChoice) ----

    <Fact>
    Public Sub DesignChangeBeginsOnTheWhereUsedTreesOfTheChosenScope()
        AddPart("ABC-3001-A", "Frame")
        AddPart("ABC-4001-A", "Stand")
        ' Two assemblies use ABC-1001-A, but only ABC-3001-A is listed in the current category,
        ' FRAMES.
        PDM1.WriteBOMFileList("ABC-3001-A", ListOf("ABC-1001-A" & vbTab & "1" & vbTab & ""), False)
        PDM1.WriteBOMFileList("ABC-4001-A", ListOf("ABC-1001-A" & vbTab & "2" & vbTab & ""), False)
        PDM1.WriteFileList(PDM1.NetworkDrive & "CONFIG\CAT.CFG", ListOf("FRAMES"), False)
        PDM1.WriteFileList(PDM1.NetworkDrive & "CONFIG\Categories\FRAMES.TXT", ListOf("ABC_3001_A"), False)
        PDM1.CurrentCategory = "FRAMES"
        ' With Check2 as scope, the where-used trees are limited to the current category. Only
        ' ABC-3001-A's tree appears, with the changed part indented under it and marked ~-B, its
        ' next revision.
        BeginEco(App.frmECOChoice.chkDesign, App.frmECOChoice.Check2)
        Assert.Equal("Design Change ECO", App.frmECO.Text)
        Assert.Equal("ABC-1001-B", App.frmECO.lblNewPart.Text)
        Assert.Equal({"ABC-3001-A", "  ABC-1001-A~-B"}, App.frmECO.lstChgAfcts.Items.Cast(Of String))
        Assert.True(App.frmECO.cmdSaveECO.Visible And App.frmECO.mnuCommit.Enabled)
    End Sub

    <Fact>
    Public Sub SecondAuthorMustWriteEcosAndNotBeTheAuthor()
        ' With a second author required, the choice window checks the name typed in. AUTHOR is
        ' refused for being the ECO's author, QA for lacking the write-ECO bit, and only WRITER is
        ' accepted.
        PDM1.ECOSecAuthReq = 1
        App.frmECOChoice.Show()
        App.frmECOChoice.chkDesign.Checked = True
        For Each name As String In {"AUTHOR", "QA"}
            App.frmECOChoice.txtName.Text = name : App.frmECOChoice.lblPass.Text = "pw"
            Handle(App.frmECOChoice, "cmdExit_Click", EventArgs.Empty)
            Assert.False(App.frmECO.Visible)
        Next
        App.frmECOChoice.txtName.Text = "WRITER" : App.frmECOChoice.lblPass.Text = "pw"
        Handle(App.frmECOChoice, "cmdExit_Click", EventArgs.Empty)
        Assert.Equal({"Approver can't be same person as author of ECO.", "Approver not authorized to write ECOs."}, messages)
        Assert.Equal("AUTHOR/WRITER", App.frmECO.lblOpenBy.Text)
    End Sub

    ' ---- D. The ECO form ----

    <Fact>
    Public Sub DetailsChangeOnlyInEditMode()
        ' MFG opens the saved ECO without edit mode, so the MouseUp handler clears the box that
        ' was just ticked.
        SaveDesignChange()
        OpenAs("MFG", 256, False)
        App.frmECO.Check3D12.Checked = True
        Handle(App.frmECO, "Check3D12_MouseUp", Click)
        Assert.False(App.frmECO.Check3D12.Checked)
        ' In edit mode the tick stays, and Check3D11, ticked by the save, is cleared by it.
        OpenAs("AUTHOR", Author, True)
        App.frmECO.Check3D12.Checked = True
        Handle(App.frmECO, "Check3D12_MouseUp", Click)
        Assert.True(App.frmECO.Check3D12.Checked)
        Assert.False(App.frmECO.Check3D11.Checked)
        Assert.Equal("Save and &Exit", App.frmECO.mnuSave.Text)
    End Sub

    <Fact>
    Public Sub SavedDesignChangeRecordsTheEcoNewRevisionsAndNotices()
        AddPart("ABC-3001-A", "Frame")
        PDM1.WriteBOMFileList("ABC-3001-A", ListOf("ABC-1001-A" & vbTab & "1" & vbTab & ""), False)
        ' The save writes one record for ABC-1001-A and one for ABC-3001-A up the tree, taking
        ' references 001 and 002 of the day. The next reference asked for is therefore 003.
        SaveDesignChange()
        ' The changed part's record lists its new revision, its description and the tree it
        ' applies to, with each affected P/N marked ~-B.
        Assert.Contains("-NEWREV-ABC-1001-B" & vbLf & "-NEWDSC-Bracket assembly, stiffer" & vbLf & "-APLDTO-" & vbLf & "ABC-3001-A~-B" & vbLf & "  ABC-1001-A~-B", Read("ECO/ABC_1001.ECO"))
        ' The assembly up the tree gets its own record, with the description frmNewDesc asked for.
        Assert.Contains("-NEWREV-ABC-3001-B" & vbLf & "-NEWDSC-New Frame", Read("ECO/ABC_3001.ECO"))
        ' OPEN.ECO has one line per open record: a leading space, the P/N with its new revision,
        ' the description and D.
        Assert.Equal(" ABC-1001-A~-B" & vbTab & "Bracket assembly, stiffer" & vbTab & "D" & vbLf & " ABC-3001-A~-B" & vbTab & "New Frame" & vbTab & "D" & vbLf, Read("ECO/OPEN.ECO"))
        ' The new revision is added to the prefix's part file with the status ECO pending.
        Assert.Contains("ABC_1001_B" & vbTab & "Bracket assembly, stiffer" & vbTab & vbTab & vbTab & "N" & vbTab & "ECO pending", Read("parts/ABC.DAT"))
        ' Group 1 learns of the new ECO through its notice file.
        Assert.Contains("(NEW/EDIT)", Read("CONFIG/notifs/ECO1NOTFILE.DAT"))
        ' Each record took the next reference number.
        Assert.Equal(Format(Today, "yyyyMMdd") & "003", PDM1.GetECORef())
    End Sub

    <Fact>
    Public Sub BomIsTransferredToTheNewRevisionThenDoneIsShown()
        SaveDesignChange()
        ' The transfer button shows while the new revision still lacks its BOM, and a No replaces
        ' the default Yes for the box the transfer shows.
        OpenAs("AUTHOR", Author, True)
        Assert.True(App.frmECO.cmdTransferDocs.Visible And App.frmECO.cmdTransferDocs.Enabled)
        answers.Enqueue(DialogResult.No)
        Handle(App.frmECO, "cmdTransferDocs_Click", EventArgs.Empty)
        ' The BOM is copied line by line in stored form.
        Assert.Equal("ABC_2001_A" & vbTab & "4" & vbTab & "S1" & vbLf, Read("boms/ABC_1001_B.BOM"))
        Assert.True(App.frmECO.cmdDocDone.Visible And Not App.frmECO.cmdTransferDocs.Visible)
        ' A document added to the old revision afterwards is found again from the done mark.
        File.Delete(dir & "boms/ABC_1001_B.BOM")
        Handle(App.frmECO, "cmdDocDone_Click", EventArgs.Empty)
        Assert.True(App.frmECO.cmdTransferDocs.Visible And Not App.frmECO.cmdDocDone.Visible)
    End Sub

    <Fact>
    Public Sub DocumentIsCopiedToTheNewRevision()
        ' One document type, a text file per P/N, as the documents tab writes DOCS.CFG.
        PDM1.WriteFileList(PDM1.NetworkDrive & "CONFIG\DOCS.CFG", ListOf("1button type=A", "1default label=Spec", "1primary label=Spec",
            "1primary path=" & PDM1.NetworkDrive & "SPECS\", "1primary filetype=FPNfile", "1primary extension1=.TXT"), False)
        ' Loading that file and counting one document type makes the transfer include the Spec.
        PDM1.LoadDocArray()
        PDM1.NumberOfDocuments = 1
        Dim spec As String = PDM1.makenewtarget(0, 0, "ABC-1001-A", ".TXT")
        ' makenewtarget gives a Windows path, and with backslashes turned into slashes it works
        ' for the Unix file calls.
        Directory.CreateDirectory(Path.GetDirectoryName(spec.Replace("\", "/")))
        File.WriteAllText(spec.Replace("\", "/"), "spec A")
        SaveDesignChange()
        OpenAs("AUTHOR", Author, True)
        ' The BOM is transferred first. The second transfer copies the Spec, and its question
        ' whether to edit the copy is answered No.
        TransferBom()
        answers.Enqueue(DialogResult.No)
        Handle(App.frmECO, "cmdTransferDocs_Click", EventArgs.Empty)
        Assert.Equal("spec A", File.ReadAllText(PDM1.makenewtarget(0, 0, "ABC-1001-B", ".TXT").Replace("\", "/")))
        Assert.Equal("Spec for 'ABC-1001-A' has been copied to 'ABC-1001-B'.  EDIT new revision Spec?", messages.Last())
        Assert.True(App.frmECO.cmdDocDone.Visible)
    End Sub

    <Fact>
    Public Sub EachGroupApprovesWithItsBitAndOthersAreRefused()
        SaveDesignChange()
        ' QA's bit 512 belongs to group 2, so group 1 is refused. MFG's 256 then approves group 1,
        ' and ADMIN at level 16 approves group 2.
        OpenAs("QA", 512, False)
        Handle(App.frmECO, "optAprvl1_MouseDown", Click)
        Assert.Equal("You do not have the authority to Approve ECO for: Manufacturing", messages.Last())
        OpenAs("MFG", 256, False)
        Handle(App.frmECO, "optAprvl1_MouseDown", Click)
        OpenAs("ADMIN", 16, False)
        Handle(App.frmECO, "optAprvl2_MouseDown", Click)
        ' Checks the first three lines of the approval file: one entry for each approver, then the
        ' ***** separator.
        Assert.Equal({"F ADMIN", "M MFG", "*****"}, Read("ECO/APRVLS/ABC_1001_B.APR").Split(CChar(vbLf)).Take(3))
        ' OLE colours are BGR, so &H8000 is the green of approved group 1 and &HFF the red of
        ' group 5, which has not approved.
        Assert.Equal(&H8000, Drawing.ColorTranslator.ToOle(App.frmECO.optAprvl1.ForeColor))
        Assert.Equal(&HFF, Drawing.ColorTranslator.ToOle(App.frmECO.optAprvl5.ForeColor))
    End Sub

    <Fact>
    Public Sub ResponseCodesAreTheOnesTheApprovalFileIsReadBy()
        SaveDesignChange()
        OpenAs("MFG", 256, False)
        ' A right-click opens the response window, where the answerer types a response and presses
        ' Approve, and the approval list records code 1.
        responses.Enqueue("cmdApprove")
        Handle(App.frmECO, "optAprvl1_MouseDown", RightClick)
        Assert.Equal("M MFG" & vbTab & "1", App.frmECO.lstApprovals.Items(0))
        Assert.Equal(("discuss-grn6.jpg", &H8000), (App.frmECO.optAprvl1.ImageKey, Drawing.ColorTranslator.ToOle(App.frmECO.optAprvl1.ForeColor)))
        ' An edit of the ECO takes back approvals given with a response.
        OpenAs("AUTHOR", Author, True)
        ' Resetting after an edit clears the approver and sets code 2, and the icon and colour
        ' turn red again.
        App.frmECO.ResetApprovalFile()
        Assert.Equal("M " & vbTab & "2", App.frmECO.lstApprovals.Items(0))
        Assert.Equal(("discuss-red6.jpg", &HFF), (App.frmECO.optAprvl1.ImageKey, Drawing.ColorTranslator.ToOle(App.frmECO.optAprvl1.ForeColor)))
        OpenAs("MFG", 256, False)
        ' A Disapprove response records code 3, leaves group 1 red, and is logged with the group's
        ' name.
        responses.Enqueue("cmdDisapprove")
        Handle(App.frmECO, "optAprvl1_MouseDown", Click)
        Assert.Equal("M MFG" & vbTab & "3", App.frmECO.lstApprovals.Items(0))
        Assert.Equal(("discuss-red6.jpg", &HFF), (App.frmECO.optAprvl1.ImageKey, Drawing.ColorTranslator.ToOle(App.frmECO.optAprvl1.ForeColor)))
        Assert.Contains("MFG, Manufacturing, Disapprove, ", Read("ECO/APRVLS/ABC_1001_B.APR"))
    End Sub

    <Fact>
    Public Sub WorkDoneIsSignedOffOnlyAfterTransfersAndCanBeUndone()
        SaveDesignChange()
        OpenAs("AUTHOR", Author, False)
        ' Work done is refused while the new revision still lacks its BOM.
        SignWorkDone()
        Assert.Equal("Document/s still need to be transferred.", messages.Last())
        Assert.False(App.frmECO.chkDone.Checked)
        ' Reopened: the refusal's rescan leaves the transfer to a second click.
        OpenAs("AUTHOR", Author, False)
        TransferBom()
        ' After the transfer the sign-off is accepted and listed as W with the user. A second
        ' sign-off takes it back and logs WORK UNDONE.
        SignWorkDone()
        Assert.True(App.frmECO.chkDone.Checked)
        Assert.Equal("W AUTHOR", App.frmECO.lstApprovals.Items(0))
        SignWorkDone()
        Assert.False(App.frmECO.chkDone.Checked)
        Assert.Contains("AUTHOR, WORK UNDONE, ", Read("ECO/APRVLS/ABC_1001_B.APR"))
        OpenAs("QA", 512, False)
        ' QA has none of the author, Eng Mgr or admin rights, so it is refused.
        SignWorkDone()
        Assert.Equal("Only an ECO author, Engineering Manager, or Administrator can signoff work done.", messages.Last())
    End Sub

    <Fact>
    Public Sub EcoClosesOnlyWhenAllGroupsApprovedAndWorkIsDone()
        SaveDesignChange()
        OpenAs("AUTHOR", Author, False)
        TransferBom()
        ' All three required groups approve, yet the ECO stays visible and listed as open until
        ' work done is signed.
        For Each approver As (String, Integer, String) In {("MFG", 256, "optAprvl1"), ("QA", 512, "optAprvl2"), ("BOSS", 4096, "optAprvl5")}
            OpenAs(approver.Item1, approver.Item2, False)
            Handle(App.frmECO, approver.Item3 & "_MouseDown", Click)
        Next
        Assert.True(App.frmECO.Visible)
        Assert.Contains(" ABC-1001-A~-B", Read("ECO/OPEN.ECO"))
        OpenAs("AUTHOR", Author, False)
        ' Signing work done last closes the ECO. After the confirming message the form hides,
        ' OPEN.ECO empties, and the record ends with close date, approver and *****. The part
        ' takes DefaultStatus ACTIVE, and the author gets a COMPLETE notice.
        SignWorkDone()
        Assert.Equal("This action closes out ECO for 'ABC-1001-A'.", messages.Last())
        Assert.False(App.frmECO.Visible)
        Assert.Equal("", Read("ECO/OPEN.ECO"))
        Assert.Matches("-CLSDAT-.+" & vbLf & "-APPRVD-AUTHOR" & vbLf & "\*\*\*\*\*" & vbLf & "$", Read("ECO/ABC_1001.ECO"))
        Assert.Contains("ABC_1001_B" & vbTab & "Bracket assembly, stiffer" & vbTab & vbTab & vbTab & "N" & vbTab & "ACTIVE", Read("parts/ABC.DAT"))
        Assert.Contains("(COMPLETE)", Read("CONFIG/notifs/AUTHOR.DAT"))
    End Sub

    <Fact>
    Public Sub EcoIsUndoneStepByStepOrClosedAsUnimplemented()
        SaveDesignChange()
        OpenAs("AUTHOR", Author, True)
        ' Closing as unimplemented opens the undo window and drops the new revision from the part
        ' file and the open list. It also renames the revision in the record with
        ' ~Un-Implemented-1.
        Handle(App.frmECO, "mnuUnimpl_Click", EventArgs.Empty)
        Assert.True(App.frmUndoECO.Command1.Enabled)
        Assert.True(App.frmUndoECO.Picture1(1).Visible)
        Assert.DoesNotContain("ABC_1001_B", Read("parts/ABC.DAT"))
        Assert.Equal("", Read("ECO/OPEN.ECO"))
        Assert.Contains("-NEWREV-ABC-1001-B~Un-Implemented-1", Read("ECO/ABC_1001.ECO"))
        App.frmUndoECO.Command1.PerformClick()
        ' A second ECO on the same part is undone without a trace.
        SaveDesignChange()
        ' With B gone from the part file, the latest revision is A again, so OpenAs finds the
        ' second ECO. Undoing it removes its NEWREV entry and its open line.
        OpenAs("AUTHOR", Author, True)
        Handle(App.frmECO, "mnuUndo_Click", EventArgs.Empty)
        Assert.DoesNotContain("-NEWREV-ABC-1001-B" & vbLf, Read("ECO/ABC_1001.ECO"))
        Assert.Equal("", Read("ECO/OPEN.ECO"))
    End Sub

    <Fact>
    Public Sub ImplementationDateAndReferenceAreEditedInPlace()
        SaveDesignChange()
        OpenAs("AUTHOR", Author, False)
        ' Double-clicking a label shows its text box, and closing the form writes both values into
        ' the record.
        Handle(App.frmECO, "lblImpDate_DoubleClick", EventArgs.Empty)
        Assert.True(App.frmECO.txtImpDate.Visible)
        App.frmECO.txtImpDate.Text = "1/2/2027"
        Handle(App.frmECO, "lblImpRef_DoubleClick", EventArgs.Empty)
        App.frmECO.txtImpRef.Text = "SN 100"
        App.frmECO.Close()
        Assert.Contains("-IMPDAT-1/2/2027" & vbLf & "-IMPREF-SN 100" & vbLf, Read("ECO/ABC_1001.ECO"))
    End Sub

    <Fact>
    Public Sub HistoryIsBrowsedRecordByRecord()
        ' The design change to B is closed first, so the correction on ABC-1001-B becomes the
        ' part's second record.
        CloseDesignChange()
        PDM1.UserName = "WRITER" : PDM1.level = 8192
        BeginEco(App.frmECOChoice.chkCorrection, key:="ABC-1001-B")
        FillAndSave()
        App.frmECO.Close()
        OpenAs("WRITER", 8192, False)
        Assert.Equal("Document Correction ECO", App.frmECO.Text)
        ' The newest record shows only Previous. Previous shows the closed design change with
        ' AUTHOR as its closer, and Next returns to the correction, which can still be undone.
        Assert.True(App.frmECO.cmdPrevECO.Visible And Not App.frmECO.cmdNextECO.Visible)
        Handle(App.frmECO, "cmdPrevECO_Click", EventArgs.Empty)
        Assert.Equal(("Design Change ECO", "ABC-1001-A", "AUTHOR"), (App.frmECO.Text, App.frmECO.lblOldPart.Text, App.frmECO.lblClose.Text))
        Assert.True(App.frmECO.cmdNextECO.Visible And Not App.frmECO.cmdPrevECO.Visible)
        Handle(App.frmECO, "cmdNextECO_Click", EventArgs.Empty)
        Assert.Equal("ABC-1001-B", App.frmECO.lblOldPart.Text)
        Assert.True(App.frmECO.mnuUndo.Enabled)
    End Sub

    <Fact>
    Public Sub EcoAndApprovalReportsGoToTheScreen()
        SaveDesignChange()
        OpenAs("MFG", 256, False)
        Handle(App.frmECO, "optAprvl1_MouseDown", Click)
        ' Sent to the screen, the report is written as UTF-16 to ECORPT.TXT in LocalDataPath, and
        ' its approval part ends with the group name and approver.
        App.frmECO.mnuToScreen.Checked = True : App.frmECO.mnuToPrinter.Checked = False
        Handle(App.frmECO, "mnuECOReport_Click", EventArgs.Empty)
        Dim report As String = File.ReadAllText(PDM1.LocalDataPath.Replace("\", "/") & "ECORPT.TXT", Text.Encoding.Unicode)
        Assert.Contains("Thicker plate.", report)
        Assert.Matches("Manufacturing: MFG\s*$", report)
        ' The approval report overwrites the same file with the approval log.
        Handle(App.frmECO, "ApprovalReportToolStripMenuItem_Click", EventArgs.Empty)
        report = File.ReadAllText(PDM1.LocalDataPath.Replace("\", "/") & "ECORPT.TXT", Text.Encoding.Unicode)
        Assert.Contains("MFG, Manufacturing, Approve, ", report)
    End Sub

    <Fact>
    Public Sub CancelledEcoLeavesNothingBehind()
        BeginEco(App.frmECOChoice.chkDesign)
        Handle(App.frmECO, "mnuExit_Click", EventArgs.Empty)
        Assert.False(File.Exists(dir & "ECO/ABC_1001.ECO"))
        Assert.DoesNotContain("ABC_1001_B", Read("parts/ABC.DAT"))
    End Sub

    ' ---- E. ECO lists (frmMyECOs) ----

    <Fact>
    Public Sub OpenEcosAreListedAndOpenedFromTheList()
        SaveDesignChange()
        PDM1.UserName = "AUTHOR" : PDM1.level = Author
        ' Fills the list window with open ECOs, and the first row shows the new revision,
        ' ABC-1001-B.
        PDM1.MakeECOList(True, False, False)
        Assert.Equal("ABC-1001-B", App.frmMyECOs.Grid.Rows(0).Cells(0).Value)
        App.frmMyECOs.Grid.Rows(0).Selected = True
        ' The No answers the question whether to edit, so the ECO opens for viewing on its old
        ' P/N.
        answers.Enqueue(DialogResult.No)
        Handle(App.frmMyECOs, "Grid_CellContentDoubleClick", New DataGridViewCellEventArgs(0, 0))
        Assert.False(PDM1.ECOeditMode)
        Assert.True(App.frmECO.Visible)
        Assert.Equal("ABC-1001-A", App.frmECO.lblOldPart.Text)
    End Sub

    <Fact>
    Public Sub OpenEcosListFromTheEcoIsForViewingOnly()
        SaveDesignChange()
        OpenAs("MFG", 256, False)
        ' Opened from an ECO, the list is for viewing only, so a double-click opens the ECO
        ' without a question.
        App.frmECO.mnuOpenECO.PerformClick()
        Application.DoEvents()
        Assert.EndsWith(" - Open ECOs", App.frmMyECOs.Text)
        App.frmMyECOs.Grid.Rows(0).Selected = True
        Handle(App.frmMyECOs, "Grid_CellContentDoubleClick", New DataGridViewCellEventArgs(0, 0))
        Assert.Empty(messages)
        Assert.True(App.frmECO.Visible)
    End Sub

    <Fact>
    Public Sub EcoListIsReportedAndFiltered()
        SaveDesignChange()
        PDM1.UserName = "AUTHOR" : PDM1.level = Author
        PDM1.MakeECOList(True, True, False)
        ' A second row is added by hand and deleted through the selection, so the report shows the
        ' grid as it stands.
        App.frmMyECOs.Grid.Rows.Add("ABC-9999-A", Now, "", "Other", "AUTHOR", "DESIGN CHANGE")
        App.frmMyECOs.Grid.ClearSelection()
        App.frmMyECOs.Grid.Rows(1).Selected = True
        App.frmMyECOs.DeleteSelectedRowsToolStripMenuItem.PerformClick()
        Assert.Equal(1, App.frmMyECOs.Grid.Rows.Count)
        saveAs = dir & "MYECOS.TXT"
        answers.Enqueue(DialogResult.No)
        ' The file report writes each row with user and ECO type separated by tabs, and the screen
        ' report goes to TEMPLOG.TXT in LocalDataPath.
        App.frmMyECOs.mnuReportFile.PerformClick()
        Assert.Contains("ABC-1001-B", Read("MYECOS.TXT"))
        Assert.Contains("AUTHOR" & vbTab & "DESIGN CHANGE", Read("MYECOS.TXT"))
        Assert.DoesNotContain("ABC-9999-A", Read("MYECOS.TXT"))
        App.frmMyECOs.mnuReportScreen.PerformClick()
        Assert.Contains("ABC-1001-B", File.ReadAllText(PDM1.LocalDataPath.Replace("\", "/") & "TEMPLOG.TXT", Text.Encoding.Unicode))
    End Sub

    <Fact>
    Public Sub BomDifferencesAreShownOnceBothRevisionsHaveABom()
        SaveDesignChange()
        OpenAs("AUTHOR", Author, True)
        ' The difference button appears only when both revisions have a BOM. After the transfer,
        ' the new BOM is rewritten with 6 screws.
        Assert.False(App.frmECO.cmdBOMDiff.Visible)
        TransferBom()
        Assert.True(App.frmECO.cmdBOMDiff.Visible)
        PDM1.WriteBOMFileList("ABC-1001-B", ListOf("ABC-2001-A" & vbTab & "6" & vbTab & "S1"), False)
        App.frmECO.cmdBOMDiff.PerformClick()
        Dim html As String = File.ReadAllText(PDM1.LocalDataPath.Replace("\", "/") & "TEMPBOM.HTM")
        ' The old quantity is struck through and the new one is shown in green.
        Assert.Contains("<s>4</s></font><font color=""#00CC00"">6</font>", html)
    End Sub

    <Fact>
    Public Sub EcoReportGoesToThePrinterOrAFile()
        SaveDesignChange()
        OpenAs("MFG", 256, False)
        ' Printing goes through the print dialog, which the answerer confirms with OK, and the
        ' printer output file in the temp folder is then checked.
        App.frmECO.mnuECOReport.PerformClick()
        Assert.Contains("Thicker plate.", File.ReadAllText(Path.GetTempPath() & "printer-output.txt"))
        ' Sent to a file, the report goes through the save dialog under the name in saveAs.
        App.frmECO.mnuToFile.Checked = True : App.frmECO.mnuToPrinter.Checked = False
        saveAs = dir & "ECO1001.TXT"
        App.frmECO.mnuECOReport.PerformClick()
        Assert.Contains("Thicker plate.", Read("ECO1001.TXT"))
    End Sub

    ' ---- Rules ----

    <Fact>
    Public Sub EcoRecordReadsBackAsWritten()
        SaveDesignChange()
        OpenAs("AUTHOR", Author, False)
        Dim f As frmECO = App.frmECO
        ' Each ticked box adds a coded line to the record, and the codes are compared exactly as
        ' the program writes them.
        f.lstChgAfcts.Items.Clear()
        f.Check3D13.Checked = True : f.Check3D5.Checked = True : f.Check3D15.Checked = True : f.Check1.Checked = True : f.Check3.Checked = True
        f.Text1.Text = "Line one" & vbCrLf & "Line two"
        f.MakeECOsaveList()
        Dim record As String = String.Join("|", f.lstAllECO.Items.Cast(Of String))
        Assert.Contains("-PRICLS-CR|-ACRQBY-P|-EFOFCG-DA|-ORDISP-N|", record)
        ' Check5 is cleared before the second save, so the reload must show it off. Check3D11 from
        ' the saved ECO stays on, and the two-line text keeps its CRLF.
        f.Check5.Checked = False
        f.MakeECOsaveList()
        f.GetType().GetMethod("LoadECOForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {1})
        Assert.Equal("Line one" & vbCrLf & "Line two", f.Text1.Text)
        Assert.True(f.Check3D11.Checked And f.Check3D13.Checked And f.Check3D5.Checked And f.Check3D15.Checked And f.Check1.Checked And f.Check3.Checked)
        Assert.False(f.Check3D12.Checked Or f.Check5.Checked Or f.chkNoAction.Checked)
    End Sub

    ' ---- Helpers ----

    ''' <summary>A request for ABC-1001-A by the author to group 1 and the Eng Mgr, for rework.</summary>
    Private Sub RaiseEcr()
        ' Sets the requester's full name and department, which the ECR line records.
        PDM1.UserName = "AUTHOR" : PDM1.level = Author : PDM1.UserFullName = "Ann Author" : PDM1.UserDept = "ENG"
        PDM1.CurrentKey = "ABC-1001-A"
        PDM1.currentECR = ""
        App.frmECreq.Show()
        App.frmECreq.txtReq.Text = "Stronger bracket please"
        App.frmECreq.chkECO1.Checked = True : App.frmECreq.chkRework.Checked = True
        ' Closing offers to take back the requester's own notice: No.
        answers.Enqueue(DialogResult.No)
        Handle(App.frmECreq, "cmdSubmit_Click", EventArgs.Empty)
    End Sub

    ''' <summary>Begins an ECO of a type (and scope) on ABC-1001-A through frmECOChoice.</summary>
    Private Sub BeginEco(ByVal type As CheckBox, Optional ByVal scope As CheckBox = Nothing, Optional ByVal key As String = "ABC-1001-A")
        PDM1.CurrentKey = key
        App.frmECOChoice.Show()
        ' Setting Checked raises no mouse event, so the box's MouseUp handler is run by name
        ' afterwards.
        type.Checked = True
        Handle(App.frmECOChoice, type.Name & "_MouseUp", Click)
        ' Check4 is cleared so that the chosen scope box is the only one ticked.
        If scope IsNot Nothing Then App.frmECOChoice.Check4.Checked = False : scope.Checked = True
        ' cmdExit begins the ECO and shows frmECO.
        Handle(App.frmECOChoice, "cmdExit_Click", EventArgs.Empty)
    End Sub

    Private Sub FillAndSave()
        App.frmECO.txtNewDesc.Text = "Bracket assembly, stiffer"
        App.frmECO.Text1.Text = "Thicker plate."
        App.frmECO.Check3D11.Checked = True : App.frmECO.Check3D6.Checked = True : App.frmECO.Check5.Checked = True
        ' Saving asks frmNewDesc for each assembly up the tree, and the answerer fills it in.
        App.frmECO.cmdSaveECO.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>A design change on ABC-1001-A, begun and saved by its author.</summary>
    Private Sub SaveDesignChange()
        PDM1.UserName = "AUTHOR" : PDM1.level = Author
        BeginEco(App.frmECOChoice.chkDesign)
        FillAndSave()
        ' Closed so that OpenAs can show the ECO again as another user.
        App.frmECO.Close()
    End Sub

    Private Sub CloseDesignChange()
        SaveDesignChange()
        OpenAs("AUTHOR", Author, False)
        TransferBom()
        SignWorkDone()
        For Each approver As (String, Integer, String) In {("MFG", 256, "optAprvl1"), ("QA", 512, "optAprvl2"), ("BOSS", 4096, "optAprvl5")}
            OpenAs(approver.Item1, approver.Item2, False)
            Handle(App.frmECO, approver.Item3 & "_MouseDown", Click)
        Next
    End Sub

    Private Sub TransferBom()
        ' A No replaces the default Yes for the message box the transfer shows.
        answers.Enqueue(DialogResult.No)
        Handle(App.frmECO, "cmdTransferDocs_Click", EventArgs.Empty)
    End Sub

    Private Sub SignWorkDone()
        ' Down then up, in the order a real click raises them.
        Handle(App.frmECO, "chkDone_MouseDown", Click)
        Handle(App.frmECO, "chkDone_MouseUp", Click)
    End Sub

    ''' <summary>Opens the part's ECO as a notification does, for a user with the rights bits.</summary>
    Private Sub OpenAs(ByVal user As String, ByVal bits As Integer, ByVal edit As Boolean)
        ' A visible form is closed first, so Show loads it again for the new user and mode.
        If App.frmECO.Visible Then App.frmECO.Close()
        PDM1.UserName = user : PDM1.level = bits
        PDM1.NewECO = False : PDM1.ECOeditMode = edit
        ' After a saved design change the latest revision is ABC-1001-B, so the ECO opened is the
        ' one on the new revision.
        PDM1.CurrentKey = PDM1.GetLatestRevPN("ABC-1001")
        App.frmECO.Show()
        Application.DoEvents()
    End Sub

    Private Shared ReadOnly Click As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
    Private Shared ReadOnly RightClick As New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)

    ''' <summary>Runs a form's event handler, as its control's event would.</summary>
    Private Shared Sub Handle(ByVal form As Form, ByVal handler As String, ByVal e As EventArgs)
        ' The handler is looked up among public and non-public instance methods and called with
        ' the form as sender; DoEvents runs whatever the handler posted.
        form.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(form, {form, e})
        Application.DoEvents()
    End Sub

    Private Function Read(ByVal file As String) As String
        ' Files are read as UTF-16 with CRLF turned into LF, so expected texts use vbLf. A missing
        ' file throws.
        Return IO.File.ReadAllText(dir & file, Text.Encoding.Unicode).Replace(vbCrLf, vbLf)
    End Function

    ''' <summary>Answers message boxes, frmNewDesc and frmECOresp as a user would.</summary>
    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' frmNewDesc gets New plus its label, so ABC-3001-A becomes New Frame; Check5 is
            ' ticked and the form closed.
            If TypeOf f Is frmNewDesc Then
                CType(f, frmNewDesc).Text1.Text = "New " & CType(f, frmNewDesc).Label3.Text
                CType(f, frmNewDesc).Check5.Checked = True
                f.Close()
            ElseIf TypeOf f Is frmECOresp AndAlso f.Modal AndAlso responses.Count > 0 Then
                CType(f, frmECOresp).txtResp.Text = "Checked."
                CType(CallByName(f, responses.Dequeue(), CallType.Get), Button).PerformClick()
            ElseIf f.GetType().Name = "DialogForm" AndAlso saveAs <> "" Then
                ' A file dialog: the name typed in, then Save.
                AllControls(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = saveAs
                AllControls(f).OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                ' Cleared so that the next dialog is treated as a print dialog.
                saveAs = ""
            ElseIf f.GetType().Name = "DialogForm" Then
                ' The print dialog: OK.
                AllControls(f).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
            ElseIf f.GetType().Name = "MessageBoxForm" Then
                ' Message boxes are found by type name, with their text in a private field.
                ' Setting DialogResult ends the modal box.
                messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.Yes)
            End If
        Next
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        ' Walks depth-first, each control before its children, so nested buttons and combo boxes
        ' are found.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Sub AddUsers(ByVal ParamArray lines() As String)
        ' The first user as the first-time setup writes it, the others as the users tab does.
        PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", lines(0), False)
        PDM1.WritePassFileList(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", ListOf(lines), False)
        PDM1.LoadPassfile(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", App.frmNull.lstPass)
    End Sub

    Private Sub AddPart(ByVal pn As String, ByVal desc As String)
        ' Attributes this helper does not set keep whatever GetPartAttribs returned for the P/N.
        Dim p As PDM1.PARTATTRIB = PDM1.GetPartAttribs(pn)
        p.pn = pn : p.desc = desc : p.status = "ACTIVE" : p.statby = "AUTHOR"
        PDM1.SetPartAttribs(p, "")
    End Sub

    Private Shared Function ListOf(ByVal ParamArray lines() As String) As ListBox
        Dim l As New ListBox()
        l.Items.AddRange(lines)
        Return l
    End Function
End Class
