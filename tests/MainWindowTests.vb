Imports System.Reflection
Imports System.Windows.Forms
Imports RENNENIA
Imports Microsoft.Win32

''' <summary>The main window's jobs (frmPDM): module buttons, companion programs, notifications, session.</summary>
Public Class MainWindowTests
    Implements IDisposable

    Private ReadOnly T As String = PDM1.TB
    ''' <summary>
    ''' Read once, before the constructor changes PATH, so Dispose can put the original search path
    ''' back after every test.
    ''' </summary>
    Private ReadOnly SearchPath As String = Environment.GetEnvironmentVariable("PATH")

    Public Sub New()
        ' xUnit builds a new instance for each test, so every test starts from a new MAINWIN data
        ' folder; the assertions below read its CONFIG subfolders through AppDir.
        NewDataFolder("MAINWIN", ORDER_ENTRY)
        ' The program's folder as GlobalAssign gives it, the part-number format and settings as it
        ' reads them from PN.CFG and ECOS.CFG, and the licence features a full licence enables.
        PDM1.LocalAppPath = AppDir.TrimEnd("/"c) & "\"
        PDM1.prfxcharlen = 3 : PDM1.prfxlen = 4 : PDM1.prfxsepform = "-" : PDM1.minpnlen = 6
        ' The first approver set here is the name the ECO removal question shows in the
        ' double-click test.
        PDM1.ECOaprv1 = "Manufacturing" : PDM1.CmpnyECOname = "ECO"
        ' With one session per workstation off, the login check stays quiet except in the test
        ' that turns it on; both licence features are on so the Orders and Backlog buttons can
        ' appear, and the limited-time licence test turns them off.
        PDM1.SALES_ENTRY = True : PDM1.BACKLOG_VIEW = True : PDM1.IncludeSupply = True : PDM1.SingleUserPerWkstn = False
        ' The configuration files the main window checks for at start.
        For Each cfg As String In {"PN.CFG", "DOCS.CFG", "ORG.CFG", "ECOS.CFG", "Categories\MAIN.TXT"}
            ' Each file only needs to exist here; True is the argument the tests pass when adding
            ' a line to a file that already has some.
            PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\" & cfg, "", False)
        Next
        ' Outside programs the main window starts, found on PATH: each writes its arguments.
        Environment.SetEnvironmentVariable("PATH", AppDir.TrimEnd("/"c) & ":" & SearchPath)
        For Each program As String In {"IExplore.exe", "explorer"}
            ' Started later reads back what each fake recorded: IExplore.exe serves the backlog
            ' test, explorer the reference-folder test.
            OutsideProgram(program)
        Next
    End Sub

    ''' <summary>A shown main window for a user with these rights.</summary>
    Private Shared Function MainWindow(ByVal userLevel As Integer) As frmPDM
        ' The level has to be set before the window is built, because the buttons it shows are
        ' decided when it loads, as the rights-bit theory checks.
        PDM1.level = userLevel
        Dim f As New frmPDM()
        f.Show()
        ' Stopped right after Show so the grid changes only when a test calls Notifications;
        ' otherwise a tick during a DoEvents loop could refresh it mid-assertion.
        f.TimerNotifs.Enabled = False
        Return f
    End Function

    ''' <summary>The main window the program's routines refer to, with the notifications of one tick.</summary>
    Private Function Notifications() As frmPDM
        ' The program's default instance, not one made by MainWindow, is ticked by calling
        ' Timer1_Tick directly; callers set PDM1.level themselves first, since nothing here does.
        Dim f As frmPDM = Global.RENNENIA.My.MyProject.Forms.frmPDM
        f.Timer1_Tick(Nothing, EventArgs.Empty)
        Return f
    End Function

    ''' <summary>The program's own instance of a window, as its code refers to it by name.</summary>
    Private Shared Function Window(ByVal name As String) As Form
        Dim forms As Object = Global.RENNENIA.My.MyProject.Forms
        ' Each My.Forms property returns the program's default instance of that window, creating
        ' it when none exists, so an unopened window reads as not visible rather than missing; an
        ' unknown name leaves GetProperty with Nothing and the call fails.
        Return DirectCast(forms.GetType().GetProperty(name).GetValue(forms), Form)
    End Function

    Private Shared Function Rows(ByVal f As frmPDM) As String()
        ' Each row is turned back into one separated line so it can be compared with the lines the
        ' tests wrote; the grid's row order is kept.
        Return f.GridNotif.Rows.Cast(Of DataGridViewRow)().Select(Function(r) PDM1.GridLineToString(r)).ToArray()
    End Function

    Private Shared Sub SelectRow(ByVal f As frmPDM, ByVal type As String)
        f.GridNotif.ClearSelection()
        ' First throws when no row has that type in its first cell, failing the test;
        ' ClearSelection beforehand keeps the chosen row the only selected one, since double-click
        ' and Delete act on the selection.
        f.GridNotif.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = type).Selected = True
    End Sub

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On... method.</summary>
    Friend Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        ' The method is looked up on Control, but Invoke dispatches virtually, so an override in
        ' the control's own class still runs, as it would for a real event.
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Settle()
        Environment.SetEnvironmentVariable("PATH", SearchPath)
        ' Closing the main window ends the program and closing the others asks questions, so all are disposed of unclosed.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
    End Sub

    <Theory>
    <InlineData("cmdParts", "frmParts")>
    <InlineData("cmdBOMs", "frmMakeEdit")>
    <InlineData("cmdDocs", "frmDocs")>
    <InlineData("cmdSupply", "frmSupply")>
    <InlineData("cmdGuide", "frmConfig")>
    <InlineData("cmdOrders", "frmOrderEntry")>
    Public Sub ModuleButtonsOpenTheirWindows(ByVal button As String, ByVal windowName As String)
        Dim f As frmPDM = MainWindow(&H3FFFF)
        Using a As New Answers()
            ' The button arrives as a string, so its WithEvents backing field, which VB names with
            ' a leading underscore, is read by reflection; checking the box is what starts the
            ' module.
            DirectCast(f.GetType().GetField("_" & button, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), CheckBox).CheckState = CheckState.Checked
            ' The window's own start-up questions are answered as they come.
            For i As Integer = 1 To 20
                Threading.Thread.Sleep(50)
                Application.DoEvents()
            Next
        End Using
        Assert.True(Window(windowName).Visible)
    End Sub

    <Theory>
    <InlineData(0, "cmdDocs")>
    <InlineData(EDIT_PARTS, "cmdDocs cmdParts")>
    <InlineData(EDIT_BOMS, "cmdDocs cmdBOMs")>
    <InlineData(EDIT_SUPPLY, "cmdDocs cmdSupply")>
    <InlineData(ADMINISTER, "cmdDocs cmdGuide cmdSupply cmdParts cmdBOMs")>
    <InlineData(ENG_MGR, "cmdDocs cmdGuide cmdParts cmdBOMs")>
    <InlineData(VIEW_BACKLOG, "cmdDocs cmdBacklog")>
    Public Sub ModuleButtonsShowOnlyForTheirRightsBits(ByVal userLevel As Integer, ByVal shown As String)
        Dim f As frmPDM = MainWindow(userLevel)
        Dim visible = {f.cmdGuide, f.cmdSupply, f.cmdParts, f.cmdBOMs, f.cmdDocs, f.cmdBacklog}.Where(Function(b) b.Visible).Select(Function(b) b.Name)
        ' Both sides are sorted, so only the set of visible buttons matters; level 0 still shows
        ' cmdDocs, so documents need no rights bit, and cmdOrders is not among the candidates.
        Assert.Equal(shown.Split(" "c).OrderBy(Function(n) n), visible.OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub LimitedTimeLicenceHidesOrdersAndBacklogAndOrdersOpenOnlyWithTheirBit()
        ' The limited-time licence enables neither feature.
        PDM1.SALES_ENTRY = False : PDM1.BACKLOG_VIEW = False
        Dim f As frmPDM = MainWindow(&H3FFFF)
        Assert.False(f.cmdOrders.Visible Or f.cmdBacklog.Visible)
        ' With the feature, Orders shows for every user but opens only with the order-entry bit.
        PDM1.SALES_ENTRY = True
        f = MainWindow(EDIT_PARTS)
        Assert.True(f.cmdOrders.Visible)
        f.cmdOrders.CheckState = CheckState.Checked
        ' EDIT_PARTS lacks the order-entry bit, so checking Orders leaves the order window,
        ' reached through its default instance, hidden.
        Assert.False(Window("frmOrderEntry").Visible)
    End Sub

    <Fact>
    Public Sub CompanionProgramsAreFoundByWildcardOrReportedMissing()
        OutsideProgram("NVtrk2.exe")
        File.Delete(AppDir & "NVcpk*.exe")
        Dim f As frmPDM = MainWindow(ORDER_ENTRY)
        f.cmdService.CheckState = CheckState.Checked
        Assert.Equal("", Started("NVtrk2.exe"))
        Using a As New Answers()
            f.cmdShip.CheckState = CheckState.Checked
            ' The shipping companion is missing, so one message names the unmatched wildcard path
            ' under LocalAppPath, and the empty Answers clears it with its first button.
            Assert.Equal({"Can't find '" & PDM1.LocalAppPath & "NVcpk*.exe'."}, a.Asked)
        End Using
        ' The user and rights are handed to the companion program through the registry.
        Assert.Equal("ADMIN", Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentUser", ""))
    End Sub

    <Fact>
    Public Sub BacklogButtonOpensTheReportInTheBrowser()
        MainWindow(VIEW_BACKLOG).cmdBacklog.CheckState = CheckState.Checked
        ' The report address reaches the fake browser as its single argument, with the report path
        ' form-encoded.
        Assert.Equal("http://reports.example/Reports/Pages/Report.aspx?ItemPath=%2fCompany+Reports%2fBacklog1", Started("IExplore.exe"))
    End Sub

    <Fact>
    Public Sub ReferenceButtonsOpenTheirFoldersInExplorer()
        ' Set before the window is built, as the folder the engineering reference button opens; at
        ' level 0 only that first reference button shows, and explorer receives the path exactly
        ' as written.
        PDM1.EngGuideline = "\GUIDES\ENG"
        Dim f As frmPDM = MainWindow(0)
        Assert.True(f.cmdOrg.Visible And Not f.cmdOrg2.Visible)
        f.cmdOrg.CheckState = CheckState.Checked
        Assert.Equal(PDM1.EngGuideline, Started("explorer"))
    End Sub

    ''' <summary>Notifications as the program's jobs write them, and by hand those outside programs write.</summary>
    Private Sub WriteNotifications()
        ' A notification sent to a group name is seen only by users holding that group's rights,
        ' while ADMIN receives user notifications; WriteNotifLine with True appends directly, as
        ' outside programs do.
        PDM1.SendOutNotification("ECO1NOTFILE", "ECO" & T & "ABC-1234" & T & "CABLE" & T & "12/03/2025" & T & "BOB" & T & "(NEW/EDIT)")
        PDM1.SendOutNotification("ADMIN", "ECR" & T & "ABC-1235" & T & "PLUG" & T & "12/01/2025" & T & "BOB" & T & "10:00:00")
        ' This PN WATCH line has five fields; the grid shows it with an empty sixth field.
        PDM1.WriteNotifLine("ADMIN", "PN WATCH" & T & "ABC-1236" & T & "SOCKET" & T & "12/02/2025" & T & "PDM Server", True)
        PDM1.WriteNotifLine("ADMIN", "RMA" & T & T & "RMA to be priced" & T & "12/04/2025" & T & T & "R77", True)
        PDM1.WriteNotifLine("ADMIN", "TESTLOG" & T & "ABC-1237" & T & "UNIT" & T & "12/05/2025" & T & T & "12/05/2025", True)
        ' A program file in NVCURRENT with a history file beside it makes the window add an UPDATE
        ' row dated by the history file's creation; the history text is what the viewer shows when
        ' that row is double-clicked.
        File.WriteAllText(AppDir & "MAINWIN/CONFIG/NVCURRENT/RENNENIA850.EXE", "")
        File.WriteAllText(AppDir & "MAINWIN/CONFIG/NVCURRENT/rennenia.hst", "850: notifications")
    End Sub

    <Fact>
    Public Sub NotificationGridShowsTheUserAndGroupFilesEveryTick()
        PDM1.level = ECO1_SIGNOFF
        WriteNotifications()
        Dim f As frmPDM = Notifications()
        ' UPDATE comes first, then the user file's lines newest first (written ECR, PN WATCH, RMA,
        ' TESTLOG, shown reversed), then the group file's ECO line; the UPDATE date is the
        ' creation time cut at its first space, dropping the time of day.
        Assert.Equal(New String() {
            "UPDATE" & T & T & "D'click to view changes, restart RENNENIA to update." & T & PDM1.GetLeftOf(File.GetCreationTime(AppDir & "MAINWIN/CONFIG/NVCURRENT/rennenia.hst").ToString(), " ") & T & "PDM Administrator" & T & "Restart",
            "TESTLOG" & T & "ABC-1237" & T & "UNIT" & T & "12/05/2025" & T & T & "12/05/2025",
            "RMA" & T & T & "RMA to be priced" & T & "12/04/2025" & T & T & "R77",
            "PN WATCH" & T & "ABC-1236" & T & "SOCKET" & T & "12/02/2025" & T & "PDM Server" & T,
            "ECR" & T & "ABC-1235" & T & "PLUG" & T & "12/01/2025" & T & "BOB" & T & "10:00:00",
            "ECO" & T & "ABC-1234" & T & "CABLE" & T & "12/03/2025" & T & "BOB" & T & "(NEW/EDIT)"}, Rows(f))
        ' The tick sets a 15000 ms (15 s) interval even though the test keeps the timer stopped.
        Assert.Equal(15000, f.TimerNotifs.Interval)
    End Sub

    <Fact>
    Public Sub GroupNotificationsShowOnlyForTheirRightsBit()
        PDM1.level = 0
        WriteNotifications()
        ' At level 0 the group file ECO1NOTFILE is not shown, so no row starts with ECO.
        Assert.DoesNotContain(Rows(Notifications()), Function(r) r.StartsWith("ECO"))
    End Sub

    <Fact>
    Public Sub UserLinesWithoutADateAreStampedTodayOnce()
        ' "soon" sits in the date field; GetLineArg counts from 1 with the type as field 1, so the
        ' date is field 4, the one the assertion reads.
        PDM1.WriteNotifLine("ADMIN", "PN WATCH" & T & "ABC-1236" & T & "SOCKET" & T & "soon" & T & "PDM Server", True)
        Notifications()
        ' A second tick finds a valid date in place and must leave it as it is.
        Notifications()
        Assert.Equal(CStr(Today), PDM1.GetLineArg(File.ReadAllLines(AppDir & "MAINWIN/CONFIG/notifs/ADMIN.DAT")(0), 4))
    End Sub

    <Fact>
    Public Sub DoubleClickOpensTheWindowForTheNotification()
        PDM1.level = ECO1_SIGNOFF
        WriteNotifications()
        ' The ECR row opens frmECreq from this data file, named through ConverToDocPN; OPEN.ECO
        ' and the ECO file let the ECO row open frmECO.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "ECR\" & PDM1.ConverToDocPN("ABC-1235") & ".DAT", "ABC-1235" & T & "BOB" & T & "12/01/2025" & T & "10:00:00" & T & T & T & "SMALLER" & T & T & T & T & T & "ENG" & T, False)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "ECO\OPEN.ECO", "ABC-1234", False)
        PDM1.WriteFileLine(PDM1.NetworkDrive & "ECO\" & PDM1.ConverToDocPN("ABC-1234") & ".ECO", "-WHOOPN-BOB", False)
        Dim f As frmPDM = Notifications()
        SelectRow(f, "UPDATE")
        Raise(f.GridNotif, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal({"850: notifications"}, Global.RENNENIA.My.MyProject.Forms.frmViewer.lstView.Items.Cast(Of String)().ToArray())
        SelectRow(f, "ECR")
        Raise(f.GridNotif, "OnDoubleClick", EventArgs.Empty)
        Assert.True(Window("frmECreq").Visible)
        ' Tracing Answers: "Yes" is dequeued for frmWatch, the first modal window, which is closed
        ' if it has no such button; the removal question then finds the queue empty and gets its
        ' first button.
        Using a As New Answers("Yes")
            SelectRow(f, "PN WATCH")
            Raise(f.GridNotif, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal({"frmWatch", "Remove PN WATCH notification for 'ADMIN'?"}, a.Asked)
            Assert.Equal("ABC-1236", PDM1.WatchKey)
        End Using
        ' With no answers queued, frmECO gets "" and is closed, and the removal question gets its
        ' first button.
        Using a As New Answers()
            SelectRow(f, "ECO")
            Raise(f.GridNotif, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal({"frmECO", "Remove ECO notification for 'Manufacturing'?"}, a.Asked)
        End Using
        ' Both removals went through: PN WATCH and ECO are gone, and the remaining rows keep their
        ' order.
        Assert.Equal({"UPDATE", "TESTLOG", "RMA", "ECR"}, Rows(f).Select(Function(r) PDM1.GetLineArg(r, 1)))
    End Sub

    <Fact>
    Public Sub DelRemovesNotificationsButNotUpdatesOrTestLogs()
        PDM1.level = ECO1_SIGNOFF
        WriteNotifications()
        Dim f As frmPDM = Notifications()
        Using a As New Answers()
            For Each type As String In {"UPDATE", "TESTLOG", "ECO", "RMA"}
                SelectRow(f, type)
                Raise(f.GridNotif, "OnKeyUp", New KeyEventArgs(Keys.Delete))
            Next
            Assert.Equal({"Restart RENNENIA to clear this notification.", "This notification can anly be cleared through the Testlog program.  Double-click this notification or navigate directly to the Testlog program for this part number."}, a.Asked)
        End Using
        ' UPDATE and TESTLOG each refuse with a message, while ECO and RMA are removed without any
        ' question, so Asked holds just two entries.
        Assert.Equal({"UPDATE", "TESTLOG", "PN WATCH", "ECR"}, Rows(f).Select(Function(r) PDM1.GetLineArg(r, 1)))
        ' Removing the ECO row also empties the group file it came from.
        Assert.Empty(File.ReadAllLines(AppDir & "MAINWIN/CONFIG/notifs/ECO1NOTFILE.DAT"))
    End Sub

    <Fact>
    Public Sub OnlyOneSessionPerUser()
        PDM1.SingleUserPerWkstn = True
        ' A login file for ADMIN naming another workstation makes the next tick ask whether to
        ' keep this session.
        PDM1.WriteFileLine(PDM1.NetworkDrive & "CONFIG\logins\ADMIN.DAT", "0A0B0C0D0E0F" & T & "OTHERPC", False)
        Using a As New Answers("Yes")
            Notifications()
            Assert.Equal({"User 'ADMIN' has just logged on to or chosen not to relinquish their session on workstation 'OTHERPC'.  Keep this existing session going on workstation '" & PDM1.computername & "'?  (NO to relinquish)"}, a.Asked)
        End Using
        ' Answering Yes keeps the session here, so the login file is rewritten with this machine's
        ' identity and name.
        Assert.Equal(PDM1.macident & T & PDM1.computername, File.ReadAllLines(AppDir & "MAINWIN/CONFIG/logins/ADMIN.DAT")(0))
    End Sub

    <Fact>
    Public Sub SessionStartIsLoggedAndClosingSavesTheLayout()
        Dim f As frmPDM = MainWindow(ORDER_ENTRY)
        ' Opening the window logs the session start; only the text up to the date and its '/' is
        ' checked.
        Assert.StartsWith("'ADMIN' logged IN workstation '" & PDM1.computername & "' on " & Today & "/", File.ReadAllLines(AppDir & "MAINWIN/CONFIG/logs/usr.DAT")(0))
        Assert.Equal(PDM1.macident & T & PDM1.computername, File.ReadAllLines(AppDir & "MAINWIN/CONFIG/logins/ADMIN.DAT")(0))
        f.SetBounds(30, 40, 700, 500)
        ' Closing would end the program after the layout is saved, so the close is cancelled here.
        AddHandler f.FormClosing, Sub(s, e) e.Cancel = True
        f.Close()
        ' The layout is stored in twips through the VB6 conversions; at 96 dpi, 15 twips to a
        ' pixel, width 700 becomes 10500 and top 40 becomes 600.
        Assert.Equal(CStr(Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(700)), Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMFormWidth", ""))
        Assert.Equal(CStr(Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(40)), Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia\forms", "PDMFormTop", ""))
    End Sub

    <Fact>
    Public Sub F1OpensTheShippedUserHelpAtTheTopicUnderThePointer()
        OutsideProgram("browser")
        ' Help is opened through the .htm file association, which these two values point at the
        ' fake browser with the page as its %1 argument.
        Registry.SetValue("HKEY_CLASSES_ROOT\.htm", "", "htmlfile")
        Registry.SetValue("HKEY_CLASSES_ROOT\htmlfile\shell\open\command", "", """" & AppDir & "browser"" %1")
        Dim f As frmPDM = MainWindow(EDIT_BOMS)
        ' Moving the pointer over the BOMs button chooses the topic F1 will open.
        Raise(f.cmdBOMs, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
        ' With no help file nothing opens.
        Raise(f.cmdBOMs, "OnKeyUp", New KeyEventArgs(Keys.F1))
        ' Half a second gives a wrongly started browser time to write its record before its
        ' absence is checked.
        Threading.Thread.Sleep(500)
        Assert.False(File.Exists(AppDir & "browser.txt"))
        ' The first start copies the install folder's help into the local data folder (GlobalAssign).
        Dim install As String = WinPath(AppDomain.CurrentDomain.BaseDirectory)
        ' If the install folder ships no help, nothing is copied and the remaining assertions
        ' fail.
        If Directory.Exists(install & "help") Then PDM1.CopyDir(install & "help", PDM1.LocalDataPath & "help")
        Raise(f.cmdBOMs, "OnKeyUp", New KeyEventArgs(Keys.F1))
        ' The page opens as a file URL ending in the button's anchor, which the next assertion
        ' finds in the copied page.
        Assert.Equal("file:///" & AppDir & "MAINWINLOCAL/help/nvpdmhlpusr.htm#BOMsMgrBtn", Started("browser"))
        Assert.Contains("<a name=""BOMsMgrBtn"">", File.ReadAllText(AppDir & "MAINWINLOCAL/help/nvpdmhlpusr.htm"))
    End Sub
End Class

''' <summary>
''' Answers the modal windows the program opens, in turn, by pressing the button of the caption
''' given (the first button of a message box when none is left), or by typing into a prompt the
''' text after "=" and pressing Enter; a window without that button is closed. Asked records each message box's text or each window's name.
''' </summary>
Friend NotInheritable Class Answers
    Implements IDisposable
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread and keeps ticking inside a modal dialog's own
    ''' message loop, which is how a dialog gets answered while the test's call that opened it is
    ''' still blocked.
    ''' </summary>
    Private WithEvents Clock As New Timer With {.Interval = 100}
    Private ReadOnly Pending As Queue(Of String)
    Public ReadOnly Asked As New List(Of String)
    ''' <summary>
    ''' Set while an answer is queued, so the next tick doesn't record and answer the same dialog
    ''' twice.
    ''' </summary>
    Private answering As Boolean

    Public Sub New(ParamArray buttons() As String)
        Pending = New Queue(Of String)(buttons)
        Clock.Start()
    End Sub

    Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If dialog Is Nothing Or answering Then Return
        ' The program's message box form keeps its text in this private field; a form without it
        ' is recorded by its Name instead.
        Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Asked.Add(If(text Is Nothing, dialog.Name, CStr(text?.GetValue(dialog))))
        ' With the queue empty, a message box gets "*" (its first button) and any other window ""
        ' (it is closed).
        Dim answer As String = If(Pending.Count > 0, Pending.Dequeue(), If(text Is Nothing, "", "*"))
        ' Mnemonic ampersands are dropped before comparing, so "&Yes" matches "Yes"; an "=" answer
        ' matches no button and takes the prompt branch below.
        Dim button As Button = dialog.Controls.OfType(Of Button)().FirstOrDefault(Function(b) answer = "*" OrElse (answer <> "" AndAlso b.Text.Replace("&", "") = answer))
        ' The answer is given after this tick, so that a window it opens is answered in turn.
        answering = True
        dialog.BeginInvoke(New MethodInvoker(
            Sub()
                ' Cleared before answering, because a click that opens another modal window blocks
                ' here until that window closes; left set, the nested window would never be
                ' answered.
                answering = False
                If answer.StartsWith("=") Then
                    ' A prompt: the text is typed over the selection and Enter pressed.
                    Dim box As TextBox = dialog.Controls.OfType(Of TextBox)().First()
                    box.SelectedText = answer.Substring(1)
                    MainWindowTests.Raise(box, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                ElseIf button Is Nothing Then
                    dialog.Close()
                Else
                    button.PerformClick()
                End If
            End Sub))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the timer ends answering; a dialog still open afterwards stays unanswered.
        Clock.Dispose()
    End Sub
End Class
