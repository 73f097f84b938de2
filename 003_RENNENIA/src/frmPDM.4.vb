' Keeps two grids on the main form up to date from shared files under NetworkDrive and handles a
' hover-style folder button. The notification timer rebuilds GridNotif in place from several
' sources: an update notice, a database reroute notice, the user's part-number watch list and the
' shared notification files for each permitted role. AddNotifFileLines takes the next free row
' index and returns it, so the sources fill the rows in turn before the grid is trimmed and
' sorted. The same tick can also enforce one workstation per user through a login file. A second
' timer matches this user's document reservations against the open windows and shows or hides
' GridInUse through ShowGridInUse and hideGridInUse.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.ComponentModel


Partial Friend Class frmPDM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the notification grid in place on each tick. recentcount is the next row to write,
    ''' each source writes from there upward, and rows past the final count are deleted at the end,
    ''' so rows are overwritten rather than cleared first. Under On Error Resume Next any failing
    ''' statement is skipped and the tick carries on.
    ''' </summary>
    Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerNotifs.Tick

        Dim recentcount As Integer
        Dim EnoID() As Object
        Dim i As Integer
        ' EnoID holds seven empty or Nothing values and serves only as the cell values of a blank
        ' row passed to Rows.Add.
        ReDim EnoID(6)
        On Error Resume Next
        ' The interval is reset to 15 seconds on every tick, so any other starting interval
        ' applies only to the first tick.
        TimerNotifs.Interval = 15000
        frmLogin.Visible = False
        ' While a search runs the whole refresh is skipped, and the next tick tries again.
        If searchinprogress = True Then Exit Sub
        Application.DoEvents()
        UpdateOpenECOList()
        UpdateDocByRefArrays()
        recentcount = 0
        EnoID(0) = ""
        EnoID(1) = ""
        EnoID(2) = ""
        EnoID(3) = ""
        EnoID(4) = ""
        EnoID(5) = ""
        ' The update scan runs only when NVCURRENT holds no exe with this program's own assembly
        ' name.
        If File.Exists(NetworkDrive & "CONFIG\NVCURRENT\" & My.Application.Info.AssemblyName & ".exe") = False Then
            Dim revNo As Integer
            Dim fline As String
            Dim msg As String
            For Each fline In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\NVCURRENT\", FileIO.SearchOption.SearchTopLevelOnly, "RENNENIA*.EXE")
                Dim fname As String = GETFILEFROMPATH(fline)
                ' The revision is read from characters 9 to 11 of the file name, after "RENNENIA".
                ' Names of 7 characters or fewer count as 0. Only a value above 799 posts the
                ' notice, and only once per tick.
                If Len(fname) > 7 Then
                    revNo = Val(Mid(fname, 9, 3))
                Else
                    revNo = 0
                End If
                If revNo > 799 Then
                    If File.Exists(NetworkDrive & "CONFIG\NVCURRENT\rennenia.hst") = True Then
                        msg = "D'click to view changes, restart " & Me.ProductName & " to update."
                    Else
                        msg = "Restart " & Me.ProductName & " to update."
                    End If
                    ' Row recentcount is reused when the grid already has more than recentcount +
                    ' 1 rows; otherwise a row is added. For example, with recentcount 0 and a
                    ' one-row grid, 1 - 1 <= 0 holds, so a row is added and row 0 is written; the
                    ' spare row is removed by the trim loop at the end.
                    If GridNotif.Rows.Count - 1 <= recentcount Then
                        GridNotif.Rows.Add(EnoID)
                    End If
                    GridNotif.Rows(recentcount).Cells(0).Value = "UPDATE"
                    GridNotif.Rows(recentcount).Cells(1).Value = ""
                    GridNotif.Rows(recentcount).Cells(2).Value = msg
                    ' The date always comes from rennenia.hst, even for the message used when that
                    ' file is absent; if the conversion fails, the assignment is skipped.
                    GridNotif.Rows(recentcount).Cells(3).Value = CDate(GetFileDateCreated(NetworkDrive & "CONFIG\NVCURRENT\rennenia.hst"))
                    GridNotif.Rows(recentcount).Cells(4).Value = "PDM Administrator"
                    GridNotif.Rows(recentcount).Cells(5).Value = "Restart"
                    GridNotif.Rows(recentcount).Selected = False
                    recentcount = recentcount + 1
                    Exit For
                End If
            Next fline
        End If

        ' See if a REROUTE.ini file is present which indicates that the database
        ' has been moved to another network location.  Add a notif to the
        ' grid and delete the REROUTE.INI file.
        If File.Exists(NetworkDrive & "CONFIG\REROUTE.INI") = True Then
            ' Only the first line is read, trimmed and upper-cased, so the comparison with
            ' NetworkDrive ignores case and surrounding spaces.
            Dim nwloc As String = UCase(Trim(getfirstline(NetworkDrive & "CONFIG\REROUTE.INI")))
            'Don't do anything unless a different location is given.
            If nwloc <> UCase(NetworkDrive) Then
                If File.Exists(nwloc & "CONFIG\REROUTE.INI") Then
                    ' Only a REROUTE.INI under the new location is deleted. The one under
                    ' NetworkDrive stays, so this notice is posted again on every tick while it
                    ' exists.
                    DeleteFile(nwloc & "CONFIG\REROUTE.INI", False)
                End If
                'This is the only thing that makes sense.  Leave rennenia.ini alone so they know where to look.
                If GridNotif.Rows.Count - 1 <= recentcount Then
                    GridNotif.Rows.Add(EnoID)
                End If
                GridNotif.Rows(recentcount).Cells(0).Value = "DB CHANGE"
                GridNotif.Rows(recentcount).Cells(1).Value = ""
                GridNotif.Rows(recentcount).Cells(2).Value = Me.ProductName & " data Base directory has been moved.  Restart."
                GridNotif.Rows(recentcount).Cells(3).Value = CDate(GetFileDateCreated(NetworkDrive & "CONFIG\REROUTE.INI"))
                GridNotif.Rows(recentcount).Cells(4).Value = "PDM Administrator"
                GridNotif.Rows(recentcount).Cells(5).Value = "Restart"
                GridNotif.Rows(recentcount).Selected = False
                recentcount = recentcount + 1
            End If
        End If

        Dim emailsent As Boolean
        Dim partno As String
        Dim watchdescrip As String
        Dim notifline As String
        Dim watchdate As Date
        'PN WATCH file
        LoadNotifFile(UserName, lstWatch)
        ' emailsent also marks that any line of lstWatch was rewritten, so the list is written
        ' back after the loop.
        emailsent = False
        For i = 0 To lstWatch.Items.Count - 1
            notifline = lstWatch.Items(i).ToString
            partno = GetLineArg(notifline, 2)
            watchdescrip = GetLineArg(notifline, 3)
            ' A blank description is looked up for display only; it is saved only if this line is
            ' rewritten below.
            If watchdescrip = "" Then watchdescrip = ReturnDescription(partno)
            If IsDate(GetLineArg(notifline, 4)) Then
                watchdate = CDate(GetLineArg(notifline, 4))
            Else
                ' A missing or invalid date becomes today, and the line is rewritten with its type
                ' forced to "PN WATCH", so later ticks read a fixed date.
                watchdate = Today
                lstWatch.Items(i) = "PN WATCH" & TB & partno & TB & watchdescrip & TB & CStr(watchdate) & TB & GetLineArg(notifline, 5) & TB & GetLineArg(notifline, 6)
                emailsent = True
            End If
            ' The test reads the original line, but the rewrite takes its date from
            ' lstWatch.Items(i), so a date just filled in is kept. Marking the line "Email Sent"
            ' before sending means each watch line mails once, provided the list is saved.
            If GetLineArg(notifline, 1) = "PN WATCH" And EmailEnabled = True And GetLineArg(notifline, 6) <> "Email Sent" Then
                lstWatch.Items(i) = "PN WATCH" & TB & partno & TB & watchdescrip & TB & GetLineArg(lstWatch.Items(i).ToString, 4) & TB & GetLineArg(notifline, 5) & TB & "Email Sent"
                ' The header is put in front of whatever EmailBodyText already holds.
                EmailBodyText = "(" & Me.ProductName & " auto-generated Email notification)" & Enewline & EmailBodyText
                Send_Email("Watch Alarm for: " & partno & ", " & ReturnDescription(partno), "Watch Alarm Notification", GetUserEmail(UserName), EmailFrom)
                emailsent = True
            End If
            If GridNotif.Rows.Count - 1 <= recentcount Then
                GridNotif.Rows.Add(EnoID)
            End If
            GridNotif.Rows(recentcount).Cells(0).Value = GetLineArg(notifline, 1)
            GridNotif.Rows(recentcount).Cells(1).Value = partno
            GridNotif.Rows(recentcount).Cells(2).Value = watchdescrip
            GridNotif.Rows(recentcount).Cells(3).Value = watchdate
            GridNotif.Rows(recentcount).Cells(4).Value = GetLineArg(notifline, 5)
            ' Status is read from the possibly rewritten list item, so "Email Sent" shows at once,
            ' while the other cells come from the original line.
            GridNotif.Rows(recentcount).Cells(5).Value = GetLineArg(lstWatch.Items(i).ToString, 6)
            GridNotif.Rows(recentcount).Selected = False
            recentcount = recentcount + 1
        Next
        If emailsent = True Then WriteNotifFile(UserName, lstWatch, False)
        'ensure that each file is not already in the Gridview before adding.
        If IsUserAllowed(ECO1_SIGNOFF) = True Then recentcount = AddNotifFileLines("ECO1NOTFILE", recentcount)
        If IsUserAllowed(ECO2_SIGNOFF) = True Then recentcount = AddNotifFileLines("ECO2NOTFILE", recentcount)
        If IsUserAllowed(ECO3_SIGNOFF) = True Then recentcount = AddNotifFileLines("ECO3NOTFILE", recentcount)
        If IsUserAllowed(ECO4_SIGNOFF) = True Then recentcount = AddNotifFileLines("ECO4NOTFILE", recentcount)
        If IsUserAllowed(ENG_MGR) = True Then recentcount = AddNotifFileLines("ENGMGR", recentcount)
        If IsUserAllowed(EDIT_ECOS) = True Then recentcount = AddNotifFileLines("ENGS", recentcount)
        If IsUserAllowed(RMA_INVOICES) = True Then recentcount = AddNotifFileLines("INVOICE", recentcount)
        ' Deletes every row from recentcount upward, including rows left from the previous tick
        ' and the spare row.
        While GridNotif.Rows.Count > recentcount
            GridNotif.Rows.RemoveAt(recentcount)
        End While
        Dim selrow As DataGridViewRow
        For Each selrow In GridNotif.SelectedRows
            selrow.Selected = False
        Next
        'Sort the Gridview
        Dim SortOrder As System.ComponentModel.ListSortDirection
        ' The last digit of NotifSortVal picks the direction and the value divided by 10 picks the
        ' column. For example, "31" gives 3.1, CInt makes 3, so column 3 is sorted ascending; "40"
        ' sorts column 4 descending.
        If VB.Right(NotifSortVal, 1) = "1" Then
            SortOrder = ComponentModel.ListSortDirection.Ascending
        Else
            SortOrder = ComponentModel.ListSortDirection.Descending
        End If
        GridNotif.Sort(GridNotif.Columns(CInt(Val(NotifSortVal) / 10)), SortOrder)
        ' The single-workstation check is skipped while a new ECO is being made.
        If NewECOinProgress = True Then Exit Sub
        'This next section prevents more than one rennenia user per workstation
        If SingleUserPerWkstn <> True Then Exit Sub
        Dim workstation As String
        Dim macdata As String
        Dim loggedmac As String
        Dim msgresponse As MsgBoxResult
        ' The login file holds one line, this machine's macident and computername separated by TB.
        ' The first workstation to tick writes it, and a workstation that finds a different
        ' macident asks whether to keep its session.
        If File.Exists(NetworkDrive & "CONFIG\logins\" & UserName & ".DAT") = True Then
            macdata = getfirstline(NetworkDrive & "CONFIG\logins\" & UserName & ".DAT")
            loggedmac = GetLineArg(macdata, 1)
            workstation = GetLineArg(macdata, 2)
            If loggedmac <> macident Then
                'Throw this error but if user chooses to keep running RENNENIA on the present machine: reset FILENAME.DAT.
                msgresponse = VB.MsgBox("User '" & UserName & "' has just logged on to or chosen not to relinquish their session on workstation '" & workstation & "'.  Keep this existing session going on workstation '" & computername & "'?  (NO to relinquish)", MsgBoxStyle.YesNo)
                ' Yes rewrites the file with this machine's identity, so the other workstation
                ' finds a mismatch on its own next tick and gets the same question; No ends the
                ' whole program at once.
                If msgresponse = vbYes Then
                    DeleteFile(NetworkDrive & "CONFIG\logins\" & UserName & ".DAT", False)
                    WriteFileLine(NetworkDrive & "CONFIG\logins\" & UserName & ".DAT", macident & TB & computername, False)
                Else
                    End
                End If
            End If
        Else
            WriteFileLine(NetworkDrive & "CONFIG\logins\" & UserName & ".DAT", macident & TB & computername, False)
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Returns stindex unchanged when CONFIG\notifs\&lt;infile&gt;.DAT is absent; otherwise it
    ''' returns the index after the last row written or kept. Although both arguments are ByRef,
    ''' neither is changed.
    ''' </summary>
    Function AddNotifFileLines(ByRef infile As String, ByRef stindex As Integer) As Integer
        AddNotifFileLines = stindex
        Dim notifline As String
        Dim EnoID() As Object
        Dim j As Integer
        ReDim EnoID(6)
        On Error Resume Next
        EnoID(0) = ""
        EnoID(1) = ""
        EnoID(2) = ""
        EnoID(3) = ""
        EnoID(4) = ""
        EnoID(5) = ""
        If File.Exists(NetworkDrive & "CONFIG\notifs\" & infile & ".DAT") = False Then Exit Function
        LoadNotifFile(infile, lstNotifs)
        Dim i As Integer
        For i = 0 To lstNotifs.Items.Count - 1
            notifline = lstNotifs.Items(i).ToString
            'Only add line to Gridview if it isn't there-Also push existing notifs down a line.
            For j = 0 To AddNotifFileLines
                If j < GridNotif.Rows.Count Then
                    If notifline = GridLineToString(GridNotif.Rows(j)) Then
                        If j = AddNotifFileLines Then AddNotifFileLines = AddNotifFileLines + 1
                        Exit For
                    End If
                End If
            Next
            If j = AddNotifFileLines + 1 Then
                If GridNotif.Rows.Count - 1 <= AddNotifFileLines Then
                    GridNotif.Rows.Add(EnoID)
                End If
                GridNotif.Rows(AddNotifFileLines).Cells(0).Value = GetLineArg(notifline, 1)
                GridNotif.Rows(AddNotifFileLines).Cells(1).Value = GetLineArg(notifline, 2)
                GridNotif.Rows(AddNotifFileLines).Cells(2).Value = GetLineArg(notifline, 3)
                If IsDate(GetLineArg(notifline, 4)) Then
                    GridNotif.Rows(AddNotifFileLines).Cells(3).Value = CDate(GetLineArg(notifline, 4))
                Else
                    ' A field that is not a date shows as 1/1/1900, so the date column holds only
                    ' dates for sorting.
                    GridNotif.Rows(AddNotifFileLines).Cells(3).Value = CDate("1/1/1900")
                End If
                GridNotif.Rows(AddNotifFileLines).Cells(4).Value = GetLineArg(notifline, 5)
                GridNotif.Rows(AddNotifFileLines).Cells(5).Value = GetLineArg(notifline, 6)
                GridNotif.Rows(AddNotifFileLines).Selected = False
                AddNotifFileLines = AddNotifFileLines + 1
            End If
        Next


    End Function

    ''' <summary>
    ''' Shows frmInput modally with an administrative-password prompt, then displays the entered
    ''' text in a message box.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        frmInput.Label1.Text = "WARNING - " & Me.ProductName & " password security file found in chosen database folder.  Proceeding with this setup option will overwrite existing password file.  Enter an existing administrative password to continue."
        frmInput.ShowDialog()
        MsgBox(frmInput.TextBox1.Text)
    End Sub

    Private Sub txt1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt1.KeyPress
        ' Shows the character code of each key typed in txt1, for example 65 for "A".
        MsgBox(Str(AscW(e.KeyChar)))
    End Sub

    Private Sub cmdOrg2_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOrg2.CheckStateChanged
        On Error Resume Next
        ' Setting CheckState back to Unchecked raises this event again, and on that pass the Else
        ' branch flattens the button and opens EngGuideline2 in Explorer. The path is wrapped in
        ' QT so paths with spaces work. So one click opens the guideline once, and the button does
        ' not stay checked.
        If cmdOrg2.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdOrg2.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            FlattenButton(cmdOrg2)
            Shell("explorer " & QT & EngGuideline2 & QT, AppWinStyle.NormalFocus)
        End If
    End Sub

    Private Sub cmdOrg2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmdOrg2.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        On Error Resume Next
        ' Keys.Enter is 13, the carriage-return code KeyPress gives for Enter; calling the handler
        ' while unchecked runs its Else branch directly.
        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            Call cmdOrg2_CheckStateChanged(cmdOrg2, New System.EventArgs())
        End If
        ' The key character passes through unchanged, and only a zero code marks the key as
        ' handled.
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub cmdOrg2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmdOrg2.KeyUp
        Dim KeyCode As Integer = e.KeyCode
        On Error Resume Next
        If KeyCode <> System.Windows.Forms.Keys.F1 Then Exit Sub
        LaunchUserHelp() : Exit Sub
    End Sub

    Private Sub cmdOrg2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdOrg2.MouseMove
        ' MouseButtons.Left is &H100000, so the left button gives 1 and the right gives 2.
        Dim Button As Integer = e.Button \ &H100000
        Dim X As Single = CSng(e.X)
        Dim Y As Single = CSng(e.Y)
        On Error Resume Next
        HelpID = "RefDocsFldrBtn"
        ' Mouse capture keeps moves coming after the pointer leaves, so coordinates outside the
        ' bounds mean it has left: capture is released and the button flattened. Inside, capture
        ' is taken and the button raised only when not already held, so this is not repeated on
        ' every move.
        If X < 0 Or Y < 0 Or X > cmdOrg2.Width Or Y > cmdOrg2.Height Then
            ReleaseCapture()
            FlattenButton(cmdOrg2)
        Else
            If GetCapture() <> cmdOrg2.Handle.ToInt32 Then
                SetCapture(cmdOrg2.Handle.ToInt32)
                RaiseButton(cmdOrg2)
            End If
        End If
    End Sub

    Sub ShowGridInUse()
        Dim e As New System.EventArgs
        On Error Resume Next
        GridInUse.Left = 10
        GridInUse.Top = 84
        cmdRelease.Left = 429
        Panel1.Top = GridInUse.Top
        ' The frame fills the height left below the reservation label and GridInUse, using
        ' GridInUse.Height as it stands before the next lines resize it.
        frameNotif.Height = Me.Height - (104 + lblReserve.Height + GridInUse.Height)
        GridNotif.Height = frameNotif.Height - 28
        ' The height is a 25-pixel header plus 34 pixels per row, so 3 rows give 127.
        GridInUse.Height = 25 + 34 * GridInUse.Rows.Count
        frameNotif.Top = GridInUse.Top + GridInUse.Height
        ' cmdRelease stays hidden until a row is clicked and the row-click handler places it.
        cmdRelease.Enabled = False
        cmdRelease.Visible = False
        lblReserve.Top = 68
        lblReserve.Left = 11
        lblReserve.Visible = True
        ' Showing the grid resets timercount and stops Timer3.
        timercount = 0
        Timer3.Enabled = False
        GridInUse.Visible = True
        If GridInUse.SelectedRows.Count > 0 Then GridInUse.SelectedRows.Item(0).Selected = False
        ' Runs the form's resize handler with a fresh EventArgs to lay out the rest of the form.
        frmPDM_Resize(Me, e)

    End Sub

    Sub hideGridInUse()
        Dim e As New System.EventArgs
        On Error Resume Next
        frameNotif.Left = 8
        frameNotif.Top = 64
        ' With GridInUse hidden, the notification frame takes the space above the form's bottom
        ' edge.
        frameNotif.Height = Me.Height - 97
        GridNotif.Height = frameNotif.Height - 28
        Panel1.Visible = False
        cmdRelease.Visible = False
        ' After the rows are cleared, the reservation timer finds a row count different from the
        ' grid's, so the next reservation triggers RefreshGridInUse.
        GridInUse.Rows.Clear()
        GridInUse.Visible = False
        lblReserve.Visible = False
        frmPDM_Resize(Me, e)
    End Sub

    Private Sub GridInUse_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridInUse.CellClick
        On Error Resume Next
        ' Places the button beside the clicked row. For example, row 2 sits at Top + 23 + 68.
        cmdRelease.Top = GridInUse.Top + 23 + 34 * e.RowIndex
        cmdRelease.Left = 430
        cmdRelease.Enabled = True
        cmdRelease.Visible = True
    End Sub

    Private Sub GridInUse_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridInUse.CellContentDoubleClick
        On Error Resume Next
        ' Passes the text of column 8 of the selected row to AppToForeground, the same call form
        ' the reservation timer uses with this form's handle string. With no selected row the
        ' error is skipped.
        AppToForeground(CStr(GridInUse.SelectedRows.Item(0).Cells(8).Value), 1)

    End Sub
    ''' <summary>
    ''' Compares the reservations in the shared docinuse.dat against the windows open now, dropping
    ''' stale ones and showing this user's reservations.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles TimerDocRes.Tick
        Dim winlist As String
        Dim pt As String

        'Populate the lstWindow list.
        On Error Resume Next
        ' lstWindows holds each open window's handle as decimal text, the form a reservation's
        ' session field must match.
        lstWindows.Items.Clear()
        Dim WinS As List(Of ManagedWindow) = GetWindows()
        For Each w As ManagedWindow In WinS
            lstWindows.Items.Add(Trim(CStr(CInt(w.Handle))))
        Next
        LoadfiletoListTrim(NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse)
        ' An empty reservation file hides the grid and ends the tick.
        If frmNull.lstInUse.Items.Count = 0 Then
            If GridInUse.Visible = True Then hideGridInUse()
            Exit Sub
        End If
        Dim datarow As String
        Dim indexnum As String
        Dim readlockflag As String
        Dim usern As String
        Dim rowcount As Integer
        Dim session As String
        Dim partno As String
        Dim j As Integer
' Reservation fields: 1 part number, 2 user, 4 index and 5 type passed to doc for the document
' name, 6 computer, 7 session window handle, 8 flag. Only rows for this user and computername are
' counted.
To103:
        rowcount = 0
        For j = 0 To frmNull.lstInUse.Items.Count - 1
            datarow = frmNull.lstInUse.Items(j).ToString
            usern = GetLineArg(datarow, 2)
            winlist = GetLineArg(datarow, 6)
            If usern = UserName And winlist = computername Then
                rowcount = rowcount + 1
                partno = GetLineArg(datarow, 1)
                indexnum = GetLineArg(datarow, 4)
                pt = GetLineArg(datarow, 5)
                readlockflag = GetLineArg(datarow, 8)
                session = Trim(GetLineArg(datarow, 7))
                ' A KILL or WARN flag raises the panel only while it is hidden. Exit For leaves
                ' rowcount counting only the rows up to this one.
                If Panel1.Visible = False Then
                    If readlockflag = "KILL" Then
                        Panel1.Visible = True
                        Timer3.Enabled = True
                        lblAutoClose.Text = "Your current reservation for viewing '" & doc(Val(indexnum), Val(pt), 2) & "' for P/N '" & DisplayPN(partno) & "' needs to be removed, as it is required for editing by another user."
                        Dim appHandle As IntPtr = Me.Handle
                        AppToForeground(appHandle.ToString, 1)
                        Exit For
                    ElseIf readlockflag = "WARN" Then
                        Panel1.Visible = True
                        Timer3.Enabled = True
                        lblAutoClose.Text = "Your current reservation for editing '" & doc(Val(indexnum), Val(pt), 2) & "' for P/N '" & DisplayPN(partno) & "' has been removed by an ENG MGR or ADMIN user.  Save your work then close the application or click 'OK'."
                        Dim appHandle As IntPtr = Me.Handle
                        AppToForeground(appHandle.ToString, 1)
                        Exit For
                    End If
                End If
                ' A session of "0" is not tied to a window. Otherwise, when the handle is missing
                ' from lstWindows (StringInList returns -1), the reservation is dropped and the
                ' file rewritten. The scan then restarts at To103 with rowcount reset, because
                ' RemoveAt shifts later items while the For bound stays fixed. For example,
                ' session 1234 with no window 1234 open is removed.
                If session <> "0" Then
                    If StringInList(lstWindows, session, True, 0) = -1 Then
                        frmNull.lstInUse.Items.RemoveAt(j)
                        WriteFileList(NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse, False)
                        GoTo To103
                    End If
                End If
            End If
        Next

        If rowcount > 0 Then
            ' The grid is refreshed only when the number of this user's reservations differs from
            ' its row count.
            If rowcount <> GridInUse.Rows.Count Then
                RefreshGridInUse()
            End If
            If GridInUse.Visible = False Then ShowGridInUse()
        Else
            If GridInUse.Visible = True Then hideGridInUse()

        End If

    End Sub

End Class
