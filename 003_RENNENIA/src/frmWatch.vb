' Lets the current user view, add, replace and remove stock-watch requests for parts, and ask for
' a part's live status. Each part keeps a shared watch file under the network "parts\watches"
' folder, with one line per user made of the user name, the PDM1.TB separator and a payload.
' UpdateWatchList rebuilds the "My Watches" list from every watch file. Selecting an entry sets
' WatchKey and ShowWatch turns the stored payload back into checkbox states. The Submit and Delete
' handlers rewrite that user's line. "Get Status" writes a trigger file, then Timer1 and Timer3
' wait for a matching reply file and load it into List1.
Imports System.IO

Partial Friend Class frmWatch
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by Timer1's tick and cleared before each status request; Timer3's wait loop reads it to
    ''' tell a timeout from an arriving reply.
    ''' </summary>
    Dim timeout As Boolean
    ' Key the form last loaded, so that reactivation for the same key keeps the current view.
    Dim activeKey As String

    ''' <summary>
    ''' Any change to the watch type marks the form as edited so Submit can be pressed, and clears
    ''' any stale minimum-stock quantity.
    ''' </summary>
    Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
        On Error Resume Next

        cmdSubmit.Enabled = True
        cmdSubmit.Text = "Submit"
        txtMinStock.Text = ""

    End Sub

    ''' <summary>
    ''' F1 on any control opens user help for the topic last stored in PDM1.HelpID by the MouseMove
    ''' handlers.
    ''' </summary>
    Private Sub Check1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        Select Case KeyCode
            Case System.Windows.Forms.Keys.F1
                Call PDM1.LaunchUserHelp()
        End Select
    End Sub

    ''' <summary>
    ''' Hovering only picks the help topic that a later F1 press will open.
    ''' </summary>
    Private Sub Check1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check1.MouseMove
        On Error Resume Next
        PDM1.HelpID = "WatchPart"
    End Sub

    ''' <summary>
    ''' Keeps at least one of the two watch options ticked: if the click left both Check1 and Check2
    ''' clear, Check1 is ticked again. The date and in-stock options exclude the minimum-stock
    ''' option, so that one is cleared.
    ''' </summary>
    Private Sub Check1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check1.MouseUp
        On Error Resume Next
        If Check1.CheckState = System.Windows.Forms.CheckState.Unchecked And Check2.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Check1.CheckState = System.Windows.Forms.CheckState.Checked
        End If
        chkMinStock.CheckState = CheckState.Unchecked
        txtMinStock.Enabled = False
    End Sub

    ''' <summary>
    ''' Check2 adds a date to the watch. Ticking it widens the form from 321 to 507 pixels to show
    ''' the calendar and starts the calendar on today. Clearing it hides the calendar and drops the
    ''' chosen date from Label2, so Submit writes no date.
    ''' </summary>
    Private Sub Check2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check2.CheckStateChanged
        On Error Resume Next
        cmdSubmit.Enabled = True
        cmdSubmit.Text = "Submit"
        txtMinStock.Text = ""

        If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
            Me.Width = 507
            Calendar1.SetDate(Today)
        Else
            Label2.Text = ""
            Me.Width = 321
        End If

    End Sub

    Private Sub Check2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check2.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        Select Case KeyCode
            Case System.Windows.Forms.Keys.F1
                Call PDM1.LaunchUserHelp()
        End Select
    End Sub

    Private Sub Check2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check2.MouseMove
        On Error Resume Next
        PDM1.HelpID = "WatchPart"
    End Sub

    Private Sub Check2_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check2.MouseUp
        On Error Resume Next
        If Check1.CheckState = System.Windows.Forms.CheckState.Unchecked And Check2.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Check1.CheckState = System.Windows.Forms.CheckState.Checked
        End If
        chkMinStock.CheckState = CheckState.Unchecked
        txtMinStock.Enabled = False
    End Sub


    ''' <summary>
    ''' Same F1 help pattern as the other KeyUp handlers.
    ''' </summary>
    Private Sub cmdChkStat_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdChkStat.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        Select Case KeyCode
            Case System.Windows.Forms.Keys.F1
                Call PDM1.LaunchUserHelp()
        End Select
    End Sub

    Private Sub cmdChkStat_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdChkStat.MouseMove
        On Error Resume Next
        PDM1.HelpID = "PNstatus"
    End Sub

    ''' <summary>
    ''' These checkbox-style buttons act on the release. When the box becomes Checked, the handler
    ''' sets it back to Unchecked and returns. That reset raises this event again, and the delete
    ''' runs on that second call, so one click deletes once.
    ''' </summary>
    Private Sub cmdDelete_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.CheckStateChanged
        On Error Resume Next
        Dim i As Integer
        Dim tempstring As String
        Dim saveDir As String

        If cmdDelete.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdDelete.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Relies on lstFile holding the lines of the selected watch file as loaded by ShowWatch.
        ' With a single line the whole watch file is deleted instead of being rewritten empty.
        If lstFile.Items.Count = 1 Then
            saveDir = PDM1.NetworkDrive & "parts\watches\" & PDM1.WatchKey & ".WCH"
            Call PDM1.DeleteFile(saveDir, False)
        Else
            ' Finds the first line whose name before the TB separator equals UserName, removes it,
            ' and writes the remaining lines back over the watch file. Exit For stops the loop
            ' because RemoveAt shifts the later indexes down.
            For i = 0 To lstFile.Items.Count - 1
                tempstring = lstFile.Items(i).ToString
                tempstring = Microsoft.VisualBasic.Left(tempstring, InStr(tempstring, PDM1.TB) - 1)
                If UserName = tempstring Then
                    lstFile.Items.RemoveAt(i)
                    saveDir = PDM1.NetworkDrive & "parts\watches\" & PDM1.WatchKey & ".WCH"
                    Call PDM1.WriteFileList(saveDir, lstFile, False)
                    Exit For
                End If
            Next i
        End If

        ' Rebuilding the list disables and clears the option boxes. The lines below then re-enable
        ' them so a new watch can be entered for the same part.
        Call UpdateWatchList()

        cmdExit.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check1.Enabled = True
        Check2.Enabled = True
        chkMinStock.Enabled = True
        Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkMinStock.CheckState = CheckState.Unchecked
        txtMinStock.Text = ""
        cmdSubmit.Enabled = False

    End Sub

    Private Sub cmdDelete_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdDelete.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        Select Case KeyCode
            Case System.Windows.Forms.Keys.F1
                Call PDM1.LaunchUserHelp()
        End Select
    End Sub

    Private Sub cmdDelete_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdDelete.MouseMove
        On Error Resume Next
        PDM1.HelpID = "EditWatch"
    End Sub
    Private Sub cmdExit_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdExit.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        Select Case KeyCode
            Case System.Windows.Forms.Keys.F1
                Call PDM1.LaunchUserHelp()
        End Select
    End Sub

    Private Sub cmdExit_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdExit.MouseMove
        On Error Resume Next
        PDM1.HelpID = "WatchPart"
    End Sub

    Private Sub cmdSubmit_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdSubmit.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        Select Case KeyCode
            Case System.Windows.Forms.Keys.F1
                Call PDM1.LaunchUserHelp()
        End Select
    End Sub

    Private Sub cmdSubmit_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdSubmit.MouseMove
        On Error Resume Next
        PDM1.HelpID = "AddWatch"
    End Sub

    ''' <summary>
    ''' Reactivating the form for the key it already shows returns at once, which keeps the user's
    ''' current selection and edits. A new key resets the size, disables the action buttons and
    ''' reloads the list.
    ''' </summary>
    Private Sub frmWatch_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        On Error Resume Next
        Dim i As Integer
        If activeKey IsNot Nothing AndAlso activeKey = WatchKey Then Exit Sub
        activeKey = WatchKey
        Me.Width = 321
        Me.Height = 276

        cmdSubmit.Enabled = False
        cmdChkStat.Enabled = False
        cmdDelete.Enabled = False

        Call UpdateWatchList()

        'check to see if a watch is selected
        For i = 0 To List1.Items.Count - 1
            ' Matches the key plus a colon, so key "K1" selects "K1: Notify when in stock" but not
            ' "K10: ...". Setting SelectedIndex raises List1_SelectedIndexChanged, which loads
            ' that watch, so the blank-form setup below is skipped.
            If Microsoft.VisualBasic.Left(List1.Items(i).ToString, Len(WatchKey) + 1) = WatchKey & ":" Then
                List1.SelectedIndex = i
                Exit Sub
            End If
        Next i

        ' No watch exists yet for this key and user, so the form is left blank and ready for a new
        ' request.
        Me.Text = "Watch for: " & WatchKey
        Check1.Enabled = True
        Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check2.Enabled = True
        Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkMinStock.Enabled = True
        chkMinStock.CheckState = CheckState.Unchecked
        cmdExit.CheckState = System.Windows.Forms.CheckState.Unchecked

    End Sub

    ''' <summary>
    ''' Loads the watch file for WatchKey into lstFile and decodes the current user's payload into
    ''' the option controls. An empty payload means "in stock" only, giving Check1. A leading "*"
    ''' means "not in stock by a date", giving Check2 only. A leading "MIN" means a quantity
    ''' threshold. Any other payload is a date for "in stock by", giving both boxes.
    ''' </summary>
    Private Sub ShowWatch()
        On Error Resume Next
        Dim i As Integer
        Dim tempstring As String

        Me.Text = "Watch for: " & WatchKey

        ' With no watch file the controls keep their previous states, and only the calendar reset
        ' at the end applies.
        If System.IO.File.Exists(NetworkDrive & "parts\watches\" & WatchKey & ".WCH") Then

            Call PDM1.LoadfiletoList(NetworkDrive & "parts\watches\" & WatchKey & ".WCH", lstFile)

            For i = 0 To lstFile.Items.Count - 1
                tempstring = lstFile.Items(i).ToString
                ' The user name is the text before the first TB. For a line "alice" & TB & "MIN5",
                ' InStr finds TB at position 6, and Left(…, 5) gives "alice".
                tempstring = Microsoft.VisualBasic.Left(tempstring, InStr(tempstring, PDM1.TB) - 1)
                If UserName = tempstring Then
                    tempstring = lstFile.Items(i).ToString
                    ' The payload is everything after the first TB. Continuing the example, Len is
                    ' 10 and InStr is 6, so Right(…, 4) gives "MIN5".
                    tempstring = Microsoft.VisualBasic.Right(tempstring, Len(tempstring) - InStr(tempstring, PDM1.TB))
                    If Len(tempstring) = 0 Then
                        Check1.CheckState = System.Windows.Forms.CheckState.Checked
                        Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkMinStock.CheckState = System.Windows.Forms.CheckState.Unchecked
                        txtMinStock.Text = ""
                        txtMinStock.Enabled = False
                        Label2.Text = ""
                    ElseIf Microsoft.VisualBasic.Left(tempstring, 1) = "*" Then
                        Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
                        Check2.CheckState = System.Windows.Forms.CheckState.Checked
                        chkMinStock.CheckState = CheckState.Unchecked
                        txtMinStock.Enabled = False
                        Label2.Text = Microsoft.VisualBasic.Right(tempstring, Len(tempstring) - 1)
                        txtMinStock.Text = ""
                        Call Calendar1.SetDate(CDate(Label2.Text))
                    ElseIf Microsoft.VisualBasic.Left(tempstring, 3) = "MIN" Then
                        Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
                        Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
                        chkMinStock.CheckState = CheckState.Checked
                        txtMinStock.Enabled = True
                        txtMinStock.Text = Microsoft.VisualBasic.Right(tempstring, Len(tempstring) - 3)
                        Label2.Text = ""
                    Else
                        Check1.CheckState = System.Windows.Forms.CheckState.Checked
                        Check2.CheckState = System.Windows.Forms.CheckState.Checked
                        chkMinStock.CheckState = CheckState.Unchecked
                        txtMinStock.Enabled = False
                        Label2.Text = tempstring
                        txtMinStock.Text = ""
                        Call Calendar1.SetDate(CDate(Label2.Text))
                    End If
                    Exit For
                End If
            Next i
        End If

        ' When no date option is set, the calendar starts on today instead of a stale date.
        If Check1.CheckState = System.Windows.Forms.CheckState.Unchecked And Check2.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Call Calendar1.SetDate(Today)
        End If

        ' The watch is shown as saved, so Submit stays off until an option or date changes.
        cmdSubmit.Enabled = False
        Label1.Enabled = False
    End Sub

    ''' <summary>
    ''' txtMinStock starts disabled and is enabled only when the minimum-stock option is ticked.
    ''' </summary>
    Private Sub frmWatch_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error Resume Next
        Call PDM1.initializeform(Me)
        txtMinStock.Enabled = False

    End Sub

    Private Sub frmWatch_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error Resume Next
        ' Removes any status reply file left for this key, so a later status request cannot read
        ' an old reply.
        If System.IO.File.Exists(NetworkDrive & "Alliance6\" & WatchKey & ".TXT") Then Call PDM1.DeleteFile(NetworkDrive & "Alliance6\" & WatchKey & ".TXT", False)
        ' Clearing activeKey makes the next Activated event reload the form even for the same key.
        activeKey = Nothing
    End Sub

    Private Sub Label1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
        On Error Resume Next
        PDM1.HelpID = "WatchPart"
    End Sub

    ''' <summary>
    ''' List1 holds either the user's watches or imported status lines, and Label1's caption tells
    ''' which. Only watch entries carry a "key:" prefix, so selection is ignored in status mode.
    ''' </summary>
    Private Sub List1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.SelectedIndexChanged
        On Error Resume Next

        If Label1.Text <> "My Watches:" Then Exit Sub

        WatchKey = List1.Items(List1.SelectedIndex).ToString
        ' Keeps the text before the first colon. For "K100: Notify when stock qty <= 5", InStr
        ' returns 5 and the key becomes "K100".
        WatchKey = Microsoft.VisualBasic.Left(WatchKey, InStr(WatchKey, ":") - 1)
        ' Stored as activeKey so the Activated event that may follow does not reset the form for
        ' the same key.
        activeKey = WatchKey

        Call ShowWatch()
        Check1.Enabled = True
        Check2.Enabled = True
        cmdSubmit.Enabled = False
        cmdChkStat.Enabled = True
        cmdDelete.Enabled = True

        ' Sizes the form to the loaded state: wide with the calendar for a dated watch, narrow
        ' otherwise.
        If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
            Me.Width = 507
        Else
            Label2.Text = ""
            Me.Width = 321
        End If

    End Sub

    ''' <summary>
    ''' Toggles between requesting status ("Get Status") and returning to the watch list ("All
    ''' Watches"). It uses the same reset-then-act pattern as the other buttons, so the work runs
    ''' when the box returns to Unchecked.
    ''' </summary>
    Private Sub cmdChkStat_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChkStat.CheckStateChanged
        On Error Resume Next
        If cmdChkStat.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdChkStat.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If

        cmdExit.CheckState = System.Windows.Forms.CheckState.Unchecked

        ' A wait cursor means a request is still pending, so a second request is not started on
        ' top of it.
        If System.Windows.Forms.Cursor.Current.Equals(System.Windows.Forms.Cursors.WaitCursor) Then Exit Sub

        If cmdChkStat.Text = "Get Status" Then

            Label1.Text = "Part Status:"
            Label1.Enabled = True

            ' The old reply is deleted before the trigger is written, so Timer3 waits only for a
            ' fresh ".TXT".
            Call PDM1.DeleteFile(NetworkDrive & "Alliance6\" & WatchKey & ".TXT", False)
            timeout = False
            System.Windows.Forms.Application.DoEvents()
            List1.Items.Clear()

            'Start the timer
            Timer1.Enabled = True
            ' Timer1 sets the timeout flag when it ticks. Timer3 starts the wait loop on its first
            ' tick, which lets this handler finish and the UI update first.
            Timer3.Enabled = True

            'make trigger file
            Call PDM1.WriteFileLine(NetworkDrive & "Alliance6\" & WatchKey & ".alk", "", False)

            'Set the mouse pointer to busy.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Check1.Enabled = False
            Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check2.Enabled = False
            Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
            cmdSubmit.Enabled = False
            cmdChkStat.Enabled = True
            cmdDelete.Enabled = False
            ' The caption doubles as the mode flag checked on the next click.
            cmdChkStat.Text = "All Watches"

        Else
            ' Stopping Timer1 also ends any running Timer3 wait loop, because the loop checks
            ' Timer1.Enabled.
            Timer1.Enabled = False
            Timer3.Enabled = False
            Call UpdateWatchList()
            cmdChkStat.Text = "Get Status"
        End If

    End Sub

    ''' <summary>
    ''' Closes on any change to cmdExit's state. The other handlers only set it to Unchecked, which
    ''' changes nothing when it is already clear.
    ''' </summary>
    Private Sub cmdExit_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.CheckStateChanged
        On Error Resume Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the chosen watch as this user's single line in the part's watch file. Any earlier line
    ''' by the same user is removed first, and then the new line is appended.
    ''' </summary>
    Private Sub cmdSubmit_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSubmit.CheckStateChanged
        On Error Resume Next
        Dim i As Integer
        Dim saveDir As String
        Dim tempstring As String

        If cmdSubmit.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdSubmit.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If

        ' A date watch needs a date picked on the calendar, because Label2 is filled only by
        ' Calendar1_MouseUp.
        If Check2.CheckState = System.Windows.Forms.CheckState.Checked And Label2.Text = "" Then
            MsgBox("Select no-arrival alarm date...")
            Exit Sub
        End If

        cmdExit.CheckState = System.Windows.Forms.CheckState.Unchecked
        List1.Items.Clear()
        Label1.Text = "Part Status:"
        Label1.Enabled = False

        'Delete all previous requests by this username
        If System.IO.File.Exists(NetworkDrive & "parts\watches\" & WatchKey & ".WCH") Then

            ' The first line whose user name matches is dropped. If it was the file's only line,
            ' the file is deleted instead.
            Call PDM1.LoadfiletoList(NetworkDrive & "parts\watches\" & WatchKey & ".WCH", lstFile)

            For i = 0 To lstFile.Items.Count - 1
                tempstring = lstFile.Items(i).ToString
                tempstring = Microsoft.VisualBasic.Left(tempstring, InStr(tempstring, PDM1.TB) - 1)
                If UserName = tempstring Then
                    If lstFile.Items.Count = 1 Then
                        saveDir = PDM1.NetworkDrive & "parts\watches\" & PDM1.WatchKey & ".WCH"
                        Call PDM1.DeleteFile(saveDir, False)
                    Else
                        lstFile.Items.RemoveAt(i)
                        saveDir = PDM1.NetworkDrive & "parts\watches\" & PDM1.WatchKey & ".WCH"
                        Call PDM1.WriteFileList(saveDir, lstFile, False)
                    End If
                    Exit For
                End If
            Next i
        End If

        'type the watch file
        If Check1.CheckState = System.Windows.Forms.CheckState.Unchecked And Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' Check2 alone stores "*" plus the date, meaning notify if the part is not in stock by
            ' that date.
            Call PDM1.WriteFileLine(NetworkDrive & "parts\watches\" & WatchKey & ".WCH", UserName & PDM1.TB & "*" & Label2.Text, True)
        ElseIf Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' With Check1 ticked, Label2 is either empty (plain "in stock") or holds a date when
            ' Check2 is also ticked. ShowWatch reads these back as Check1 alone or both boxes.
            Call PDM1.WriteFileLine(NetworkDrive & "parts\watches\" & WatchKey & ".WCH", UserName & PDM1.TB & Label2.Text, True)
        ElseIf chkMinStock.CheckState = CheckState.Checked Then
            ' Empty or non-numeric text gives Val = 0, so "abc" is stored as "MIN0".
            If Val(txtMinStock.Text) = 0 Then txtMinStock.Text = "0"
            Call PDM1.WriteFileLine(NetworkDrive & "parts\watches\" & WatchKey & ".WCH", UserName & PDM1.TB & "MIN" & Trim(txtMinStock.Text), True)
        End If

        cmdSubmit.Enabled = False
        Call UpdateWatchList()

    End Sub

    ''' <summary>
    ''' Resets the form to list mode and fills List1 with one readable line per watch that the
    ''' current user holds in any watch file. Each entry is prefixed with the file name without its
    ''' extension plus a colon, which the selection handler later splits back out.
    ''' </summary>
    Private Sub UpdateWatchList()
        On Error Resume Next
        Dim i, j As Integer
        Dim tempstring1, tempstring2, tempstring3, tempstring4, tempstring5 As String

        Check1.Enabled = False
        Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check2.Enabled = False
        Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
        cmdSubmit.Enabled = False
        cmdChkStat.Enabled = False
        cmdDelete.Enabled = False

        lstFile.Items.Clear()
        List1.Items.Clear()
        Label2.Text = ""
        ' The calendar is hidden, and no watch is selected after a rebuild.
        Me.Width = 321

        Label1.Text = "My Watches:"

        'save file list, one at a time
        tempstring1 = PDM1.fdir(NetworkDrive & "parts\watches\*.WCH")
        ' PDM1.fdir returns the first matching file name and PDM1.ndir returns each next one. An
        ' empty string ends the scan.
        Do Until tempstring1 = ""
            lstFile.Items.Add(tempstring1)
            tempstring1 = PDM1.ndir()
        Loop

        For i = 0 To lstFile.Items.Count - 1

            ' lstData is reused for every file, and each file's lines are scanned for the current
            ' user.
            Call PDM1.LoadfiletoList(NetworkDrive & "parts\watches\" & lstFile.Items(i).ToString, lstData)

            tempstring5 = lstFile.Items(i).ToString
            tempstring5 = PDM1.GetFileWithoutExtension(tempstring5)

            For j = 0 To lstData.Items.Count - 1
                tempstring2 = lstData.Items(j).ToString
                ' A line counts only if the text before its first TB equals UserName exactly.
                tempstring3 = Microsoft.VisualBasic.Left(tempstring2, InStr(tempstring2, PDM1.TB) - 1)
                If tempstring3 = UserName Then
                    tempstring1 = Microsoft.VisualBasic.Right(tempstring2, Len(tempstring2) - InStr(tempstring2, PDM1.TB))
                    ' The payload decoding follows ShowWatch: "*" gives the not-in-stock-by
                    ' wording, "MIN" gives the quantity threshold, other text is a date to be in
                    ' stock by, and an empty payload is a plain in-stock watch.
                    If Microsoft.VisualBasic.Left(tempstring1, 1) = "*" Then
                        tempstring1 = Microsoft.VisualBasic.Right(tempstring1, Len(tempstring1) - 1)
                        List1.Items.Add(tempstring5 & ": Notify if not in stock by " & tempstring1)
                    ElseIf tempstring1 <> "" Then
                        If Microsoft.VisualBasic.Left(tempstring1, 3) = "MIN" Then
                            tempstring1 = Microsoft.VisualBasic.Right(tempstring1, Len(tempstring1) - 3)
                            List1.Items.Add(tempstring5 & ": Notify when stock qty <= " & tempstring1)
                        Else
                            List1.Items.Add(tempstring5 & ": Notify when in stock by " & tempstring1)
                        End If
                    Else
                        List1.Items.Add(tempstring5 & ": Notify when in stock")
                    End If
                End If
            Next j

        Next i

        ' Clears the wait cursor set by the Delete handler, which also ends cmdChkStat's busy
        ' guard.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub List1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles List1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        Select Case KeyCode
            Case System.Windows.Forms.Keys.F1
                Call PDM1.LaunchUserHelp()
        End Select
    End Sub

    Private Sub List1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles List1.MouseMove
        On Error Resume Next
        PDM1.HelpID = "WatchPart"
    End Sub

    ''' <summary>
    ''' Acts as the status-request timeout. Its tick only sets the flag and restores the cursor, and
    ''' Timer3's loop reacts to it.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        timeout = True

    End Sub

    ''' <summary>
    ''' Replaces List1's contents with the reply file for the current WatchKey. Called once Timer3
    ''' sees that file.
    ''' </summary>
    Public Sub LoadImportInfo()
        On Error Resume Next
        'replace list with import data

        Call PDM1.LoadfiletoList(NetworkDrive & "Alliance6\" & WatchKey & ".TXT", List1)

    End Sub

    ''' <summary>
    ''' Closes the form when this timer fires.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer2.Tick
        Me.Close()
    End Sub

    Private Sub Timer3_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer3.Tick
        On Error Resume Next
        ' Runs once per request. The loop pumps messages with DoEvents, so Timer1 can still tick
        ' and the user can still click "All Watches" while it polls for the reply file.
        Timer3.Enabled = False
        'Wait
        Do Until timeout Or Not Timer1.Enabled Or System.IO.File.Exists(NetworkDrive & "Alliance6\" & WatchKey & ".TXT")
            System.Windows.Forms.Application.DoEvents()
        Loop
        ' Timer1 was switched off by the "All Watches" click, so this request was cancelled and
        ' the result is ignored.
        If Not Timer1.Enabled Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' On timeout the trigger file is removed, if still present, and the form closes. Otherwise
        ' both timers stop and the reply is shown.
        If timeout Then
            MsgBox("Import access timeout.")
            If System.IO.File.Exists(NetworkDrive & "Alliance6\" & WatchKey & ".alk") Then Call PDM1.DeleteFile(NetworkDrive & "Alliance6\" & WatchKey & ".alk", False)
            Me.Close()
        Else
            Timer1.Enabled = False
            Timer3.Enabled = False
            Call LoadImportInfo()
            Check1.Enabled = True
            Check2.Enabled = True
        End If
    End Sub

    Private Sub Calendar1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Calendar1.KeyUp
        On Error Resume Next
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.F1
                Call PDM1.LaunchUserHelp()
        End Select
    End Sub

    ''' <summary>
    ''' A click on the calendar sets the watch date and marks the form as edited. Label2 keeps the
    ''' date in DateTime's default text form, which ShowWatch later parses with CDate.
    ''' </summary>
    Private Sub Calendar1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Calendar1.MouseUp
        On Error Resume Next
        PDM1.HelpID = "WatchPart"
        cmdSubmit.Enabled = True
        cmdSubmit.Text = "Submit"
        Label2.Text = Calendar1.SelectionRange.Start.ToString()
    End Sub

    ''' <summary>
    ''' Like the Check2 handler, this shows or hides the calendar based on Check2. Toggling minimum
    ''' stock also clears the quantity and enables Submit.
    ''' </summary>
    Private Sub chkMinStock_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMinStock.CheckStateChanged
        On Error Resume Next
        cmdSubmit.Enabled = True
        cmdSubmit.Text = "Submit"
        txtMinStock.Text = ""

        If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
            Me.Width = 507
            Calendar1.SetDate(Today)
        Else
            Label2.Text = ""
            Me.Width = 321
        End If

    End Sub

    ''' <summary>
    ''' Minimum stock excludes the other options. Unticking it falls back to a plain in-stock watch
    ''' via Check1. Ticking it clears both other boxes and moves focus to the quantity box.
    ''' </summary>
    Private Sub chkMinStock_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkMinStock.MouseUp
        On Error Resume Next
        If chkMinStock.CheckState = CheckState.Unchecked Then
            Check1.CheckState = System.Windows.Forms.CheckState.Checked
            txtMinStock.Enabled = False
            Exit Sub
        End If
        Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtMinStock.Enabled = True
        txtMinStock.Focus()
    End Sub
End Class
