Imports System.Reflection
Imports System.Windows.Forms
Imports RENNENIA

''' <summary>
''' E-mail notifications through MailMod.Send_Email to the SMTP server on 127.0.0.1 that README and
''' .ci/run start (port RENNENIASMTP, 8025 by default; it saves each message in the maildir
''' RENNENIAMAIL, /tmp/rennenia-mail by default). The administration tab's e-mail settings point
''' the program at it.
''' </summary>
Public Class MailTests
    Implements IDisposable

    Private Shared ReadOnly Port As String = If(Environment.GetEnvironmentVariable("RENNENIASMTP"), "8025")
    Private Shared ReadOnly MailDir As String = If(Environment.GetEnvironmentVariable("RENNENIAMAIL"), "/tmp/rennenia-mail") & "/new/"
    ''' <summary>
    ''' Rights bits given to the AUTHOR user. Their value is 8206. The first user line adds 64 to
    ''' them, and the ECO test adds 16 before approving in view mode.
    ''' </summary>
    Private Const Author As Integer = 8192 Or 2 Or 4 Or 8
    Private ReadOnly App As RENNENIA.My.MyProject.MyForms = RENNENIA.My.MyProject.Forms
    ''' <summary>
    ''' Text of every message box the answerer closes. The e-mail tab test asserts that this list
    ''' stays empty.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' This timer ticks on the UI message loop, so it also fires while a modal message box runs its
    ''' own loop. That lets answerer_Tick close boxes that would otherwise block a test.
    ''' </summary>
    Private WithEvents answerer As New Timer With {.Interval = 100}
    ''' <summary>
    ''' Full paths of maildir files already counted, so that NewMails returns each message once.
    ''' </summary>
    Private ReadOnly seen As New HashSet(Of String)

    Public Sub New()
        NewDataFolder("MAIL", Author)
        PDM1.UserName = "AUTHOR" : PDM1.debugmode = False
        PDM1.prfxcharlen = 3 : PDM1.prfxlen = 4 : PDM1.prfxsepform = "-" : PDM1.revsepform = "-" : PDM1.revcharlen = 1
        PDM1.minpnlen = 6 : PDM1.revrel = "L" : PDM1.IncludeRev = True : PDM1.AllowManrev = True : PDM1.AllowDownrev = True
        PDM1.InitPNglobals(1, 1)
        PDM1.StdPrfxSepChar = "_" : PDM1.StdRevSepChar = "_"
        PDM1.CmpnyECOname = "ECO" : PDM1.DefaultStatus = "ACTIVE"
        ' Groups 1, 2 and 5 are named and required, while groups 3 and 4 stay empty. The NEW/EDIT
        ' mail in EcoMailsGoOutAtEachStep expects exactly the members of 1, 2 and 5 that have
        ' addresses.
        PDM1.ECOaprv1 = "Manufacturing" : PDM1.ECOaprv2 = "Quality" : PDM1.ECOaprv3 = "" : PDM1.ECOaprv4 = "" : PDM1.ECOaprv5 = "Engineering Mgr."
        PDM1.ECOaprv1req = 1 : PDM1.ECOaprv2req = 1 : PDM1.ECOaprv5req = 1
        PDM1.ECOSecAuthReq = 0 : PDM1.ECOAutoGenRefs = 0 : PDM1.ECOReqImpDate = 0 : PDM1.NumberOfDocuments = 0
        ' The first user as the first-time setup writes it, the others as the users tab does.
        Dim users As ListBox = ListOf("AUTHOR" & vbTab & "pw" & vbTab & (Author Or 64) & vbTab & "Ann Author" & vbTab & "ENG" & vbTab & "author@example.org",
                                      "MFG" & vbTab & "pw" & vbTab & (256 Or 1024) & vbTab & "Max Mfg" & vbTab & "MFG" & vbTab & "mfg@example.org",
                                      "QA" & vbTab & "pw" & vbTab & "512" & vbTab & "Quinn QA" & vbTab & "QA" & vbTab & "qa@example.org",
                                      "QA2" & vbTab & "pw" & vbTab & "512" & vbTab & "No Mail" & vbTab & "QA" & vbTab & "",
                                      "BOSS" & vbTab & "pw" & vbTab & (4096 Or 2 Or 64) & vbTab & "Bo Boss" & vbTab & "ENG" & vbTab & "boss@example.org")
        PDM1.WritePassFileLine(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", users.Items(0).ToString, False)
        PDM1.WritePassFileList(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", users, False)
        ' Reads the written file back into frmNull.lstPass, so the in-memory user list matches
        ' what was just written.
        PDM1.LoadPassfile(PDM1.NetworkDrive & "CONFIG\PCHECK2.PSW", App.frmNull.lstPass)
        AddPart("ABC-1001-A", "Bracket assembly")
        ' Gives ABC-1001-A a BOM with one child line before any test opens it.
        PDM1.WriteBOMFileList("ABC-1001-A", ListOf("ABC-2001-A" & vbTab & "4" & vbTab & "S1"), False)
        PDM1.UpdateOpenECOList()
        ' The e-mail tab: the local server, no account, a return address, notifications on.
        Using cfg As New frmConfig()
            cfg.txtServer.Text = "127.0.0.1" : cfg.txtPort.Text = Port : cfg.txtFrom.Text = "pdm@example.org"
            ' Check2 is set before Apply, so the handler stores it together with the server
            ' fields.
            cfg.Check2.Checked = True
            ' The handler is private, so it is called through reflection, with the form itself as
            ' sender.
            cfg.GetType().GetMethod("cmdEmailApply_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cfg, {cfg, EventArgs.Empty})
        End Using
        ' The return address as the start-up reads it back from EMAIL2.CFG.
        PDM1.LoadPassfile(PDM1.NetworkDrive & "CONFIG\EMAIL2.CFG", App.frmNull.lstFile)
        ' PDM1.EmailFrom comes from the "From=" line of the reloaded file. The ECR test still
        ' expects the requester's own address as sender.
        PDM1.EmailFrom = PDM1.LoadStrParam("From=", App.frmNull.lstFile)
        ' Files left by earlier runs are marked seen, so only messages sent by this test are
        ' counted.
        If Directory.Exists(MailDir) Then seen.UnionWith(Directory.GetFiles(MailDir))
        ' From here on, any message box is answered within about one timer interval of 100 ms.
        answerer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Settle runs while the timer is still going, so boxes raised during it still get
        ' answered.
        Settle()
        answerer.Stop()
        ' ToList copies the collection first, because closing forms changes Application.OpenForms
        ' while it is being enumerated.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        ' Lets the close messages be processed before the shared PDM1 state is changed.
        Application.DoEvents()
        ' PDM1 state outlives this instance, so notifications are switched off for whatever runs
        ' next.
        PDM1.EmailEnabled = False
    End Sub

    <Fact>
    Public Sub TestMailOfTheEmailTabReachesTheUser()
        Using cfg As New frmConfig()
            cfg.txtFrom.Text = "pdm@example.org"
            ' A click on the check box drawn as a button.
            cfg.cmdEmailTest.CheckState = CheckState.Checked
        End Using
        ' Single fails on zero or several new messages, so exactly one send is required.
        Dim mail As String = NewMails().Single()
        Assert.Contains("X-RcptTo: author@example.org", mail)
        Assert.Contains("From: pdm@example.org", mail)
        Assert.Contains("Subject: RENNENIA test email.", mail)
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub EcrMailGoesToTheCheckedGroupAndTheRequester()
        PDM1.UserFullName = "Ann Author" : PDM1.UserDept = "ENG"
        PDM1.CurrentKey = "ABC-1001-A"
        PDM1.currentECR = ""
        App.frmECreq.Show()
        App.frmECreq.txtReq.Text = "Stronger bracket please"
        ' Group 5 is cleared and group 2 is checked. QA2 in group 2 has no address, so the
        ' expected recipients are QA and the requester.
        App.frmECreq.chkECO5.Checked = False : App.frmECreq.chkECO2.Checked = True
        ' Unlike Handle, this call passes Nothing as sender.
        App.frmECreq.GetType().GetMethod("cmdSubmit_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(App.frmECreq, {Nothing, EventArgs.Empty})
        Dim mails As List(Of String) = NewMails()
        ' Sorting makes the check independent of the order in which the messages were sent.
        Assert.Equal({"X-RcptTo: author@example.org", "X-RcptTo: qa@example.org"}, mails.Select(Function(m) Header(m, "X-RcptTo")).OrderBy(Function(h) h))
        Assert.All(mails, Sub(m) Assert.Contains("From: author@example.org", m))
        Assert.All(mails, Sub(m) Assert.Contains("Request:  Stronger bracket please", m))
        Assert.All(mails, Sub(m) Assert.StartsWith("Subject: ECR", Header(m, "Subject")))
    End Sub

    <Fact>
    Public Sub EcoMailsGoOutAtEachStep()
        PDM1.CurrentKey = "ABC-1001-A"
        App.frmECOChoice.Show()
        App.frmECOChoice.chkDesign.Checked = True
        ' With chkDesign checked, the test expects this handler to lead on to frmECO, which it
        ' fills next.
        Handle(App.frmECOChoice, "cmdExit_Click", EventArgs.Empty)
        App.frmECO.txtNewDesc.Text = "Bracket assembly, stiffer"
        App.frmECO.Text1.Text = "Thicker plate."
        App.frmECO.Check3D11.Checked = True : App.frmECO.Check3D6.Checked = True : App.frmECO.Check5.Checked = True
        ' PerformClick runs the Save handler. DoEvents then processes queued messages before the
        ' maildir is read.
        App.frmECO.cmdSaveECO.PerformClick()
        Application.DoEvents()
        ' New: the groups still to approve.
        Assert.Equal({"boss@example.org", "mfg@example.org", "qa@example.org"}, Recipients(NewMails(), "(NEW/EDIT)"))
        Handle(App.frmECO, "cmdTransferDocs_Click", EventArgs.Empty)
        ' The author, also an administrator, approves two groups in view mode and signs off.
        PDM1.ECOeditMode = False : PDM1.level = Author Or 16
        Handle(App.frmECO, "optAprvl1_MouseDown", Click)
        Handle(App.frmECO, "optAprvl5_MouseDown", Click)
        ' A mouse-down followed by a mouse-up on chkDone stands for one click on the done box.
        Handle(App.frmECO, "chkDone_MouseDown", Click)
        Handle(App.frmECO, "chkDone_MouseUp", Click)
        ' Work done: the group still to approve.
        Assert.Equal({"qa@example.org"}, Recipients(NewMails(), "(WORK DONE)"))
        ' Complete: the users with bit 64, the author among them.
        Handle(App.frmECO, "optAprvl2_MouseDown", Click)
        Dim mails As List(Of String) = NewMails()
        ' Only AUTHOR (rights Author Or 64) and BOSS (4096 Or 2 Or 64) carry bit 64.
        Assert.Equal({"author@example.org", "boss@example.org"}, Recipients(mails, "(COMPLETE)"))
        ' Every mail of this last batch must carry the change text entered in Text1.
        Assert.All(mails, Sub(m) Assert.Contains("Thicker plate.", m))
    End Sub

    <Fact>
    Public Sub WatchAlarmMailsTheWatcherOnce()
        ' The watch line is dated today and belongs to AUTHOR, whose address is the expected
        ' recipient.
        PDM1.WriteNotifLine("AUTHOR", "PN WATCH" & vbTab & "ABC-1001-A" & vbTab & "Bracket assembly" & vbTab & CStr(Today) & vbTab & "PDM Server", False)
        App.frmPDM.Timer1_Tick(Nothing, EventArgs.Empty)
        ' A second tick must not mail again; the Single below enforces that.
        App.frmPDM.Timer1_Tick(Nothing, EventArgs.Empty)
        Dim mail As String = NewMails().Single()
        Assert.Equal("X-RcptTo: author@example.org", Header(mail, "X-RcptTo"))
        Assert.Equal("Subject: Watch Alarm Notification", Header(mail, "Subject"))
        Assert.Contains("Watch Alarm for: ABC-1001-A, Bracket assembly", mail)
    End Sub

    <Fact>
    Public Sub StatusChangeNoticeGoesToGroupsOneAndFour()
        PDM1.PNstatusChangeNotify("ABC-1001-A")
        Dim mails As List(Of String) = NewMails()
        ' Group 4 has no members, so only the group 1 member MFG is expected.
        Assert.Equal({"X-RcptTo: mfg@example.org"}, mails.Select(Function(m) Header(m, "X-RcptTo")))
        Assert.Contains("P/N status for: ABC-1001-A, Bracket assembly, has been released from 'ON HOLD'.", mails(0))
    End Sub

    <Fact>
    Public Sub NotificationAddressesFollowTheRightsBits()
        ' MFG's rights 256 Or 1024 put that user in both the group 1 and group 3 lists.
        Assert.Equal({"mfg@example.org"}, Emails(PDM1.ECO1NOTFILE))
        Assert.Equal({"mfg@example.org"}, Emails(PDM1.ECO3NOTFILE))
        ' A group member without an address gets no mail.
        Assert.Equal({"qa@example.org"}, Emails(PDM1.ECO2NOTFILE))
        Assert.Empty(Emails(PDM1.ECO4NOTFILE))
        Assert.Equal({"boss@example.org"}, Emails(PDM1.ECO5NOTFILE))
        Assert.Equal({"author@example.org", "boss@example.org"}, Emails(PDM1.ALLENGSFILE))
        ' Any other name is one user.
        Assert.Equal({"qa@example.org"}, Emails("QA"))
        ' An unknown name yields an empty list rather than an error.
        Assert.Empty(Emails("NOBODY"))
    End Sub

    Private Function Emails(ByVal notiffile As String) As IEnumerable(Of String)
        ' GetNotifEmails fills the shared frmNull.lstTemp. ToList copies its items, so a later
        ' call does not change an earlier result.
        PDM1.GetNotifEmails(notiffile, App.frmNull.lstTemp)
        Return App.frmNull.lstTemp.Items.Cast(Of String).ToList()
    End Function

    ''' <summary>The messages the server saved since the last call.</summary>
    Private Function NewMails() As List(Of String)
        ' HashSet.Add returns False for a path already seen, which filters out old files. ToArray
        ' evaluates the filter once, so each path is added exactly once.
        Dim files As String() = Directory.GetFiles(MailDir).Where(Function(f) seen.Add(f)).ToArray()
        ' Line ends are turned into LF so that Header can split on LF alone.
        Return files.Select(Function(f) File.ReadAllText(f).Replace(vbCrLf, vbLf)).ToList()
    End Function

    Private Shared Function Recipients(ByVal mails As IEnumerable(Of String), ByVal stage As String) As IEnumerable(Of String)
        Return mails.Where(Function(m) Header(m, "Subject").EndsWith(stage)).Select(Function(m) Header(m, "X-RcptTo").Substring(10)).OrderBy(Function(r) r)
    End Function

    Private Shared Function Header(ByVal mail As String, ByVal name As String) As String
        ' Returns the whole header line, name included. First throws if no line has that header.
        Return mail.Split(CChar(vbLf)).First(Function(l) l.StartsWith(name & ": "))
    End Function

    ''' <summary>
    ''' A single left-button click at 0,0 with no wheel movement.
    ''' </summary>
    Private Shared ReadOnly Click As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)

    Private Shared Sub Handle(ByVal form As Form, ByVal handler As String, ByVal e As EventArgs)
        ' Both public and non-public handlers are searched, and the form itself is passed as
        ' sender. DoEvents lets effects of the handler that were queued as messages run before the
        ' test checks them.
        form.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(form, {form, e})
        Application.DoEvents()
    End Sub

    ''' <summary>Answers message boxes with Yes, noting their text; a BOM is not edited.</summary>
    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                ' The message text is read from the private field msgbox_text of that form type.
                Dim text As String = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                messages.Add(text)
                ' Setting DialogResult closes the modal box. The answer is No for the new-revision
                ' BOM prompt and for "Remove ..." prompts, and Yes for everything else.
                f.DialogResult = If(text.Contains("EDIT new revision BOM?") Or text.StartsWith("Remove "), DialogResult.No, DialogResult.Yes)
            End If
        Next
    End Sub

    Private Sub AddPart(ByVal pn As String, ByVal desc As String)
        ' Starts from the attributes GetPartAttribs returns for the number, then overwrites
        ' number, description, status and status owner.
        Dim p As PDM1.PARTATTRIB = PDM1.GetPartAttribs(pn)
        p.pn = pn : p.desc = desc : p.status = "ACTIVE" : p.statby = "AUTHOR"
        PDM1.SetPartAttribs(p, "")
    End Sub

    Private Shared Function ListOf(ByVal ParamArray lines() As String) As ListBox
        ' A ListBox is built because the PDM1 write methods take their lines from one.
        Dim l As New ListBox()
        l.Items.AddRange(lines)
        Return l
    End Function
End Class
