Option Explicit On
Option Strict On

Imports System.IO

Partial Friend Class frmPDM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Double-clicking a notification reads its first tab-separated field as the action and
    ''' dispatches on it. Each branch ends with Exit Sub, and an unrecognised action does nothing.
    ''' Under On Error Resume Next a failing statement is skipped and the next one runs, so a
    ''' failure inside a branch does not stop that branch.
    ''' </summary>
    Private Sub GridNotif_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridNotif.DoubleClick
        On Error Resume Next

        Dim action, argument, reply As String
        Dim multi, path, title, progname As String
        Dim item, saveECO As String
        Dim first As Short = 1
        Dim second As Short = 2
        Dim third As Short = 3
        Dim fourth As Short = 4
        Dim fifth As Short = 5
        Dim sixth As Short = 6
        Dim abool As Boolean
        Dim item1 As String

        ' Only the first selected row is used, even when several rows are selected.
        item1 = PDM1.GridLineToString(GridNotif.SelectedRows(0))
        action = PDM1.GetLineArg(item1, first)
        If action = "UPDATE" Then 'Update Cycle
            path = PDM1.NetworkDrive & "CONFIG\" & "NVCURRENT\rennenia.hst"
            title = Me.ProductName & " - " & PDM1.CmpnyNm & " - " & "Revision History RENNENIA"
            PDM1.FiletoTextViewer(path, title)
            Exit Sub
        ElseIf action = "ECO" Then 'launch an ECO
            ' The part number may carry a '+' or ',' suffix. Each separator found is passed to
            ' GetLeftOf, '+' first and then ','. The result is reduced with GetPNRoot before the
            ' files are checked.
            argument = PDM1.GetLineArg(item1, second)
            If InStr(argument, "+") > 0 Then
                item = "+"
                argument = PDM1.GetLeftOf(argument, item)
            End If
            If InStr(argument, ",") > 0 Then
                item = ","
                argument = PDM1.GetLeftOf(argument, item)
            End If
            argument = PDM1.GetPNRoot(argument)
            ' OPEN.ECO must exist on the network drive before anything else is tried. If the
            ' per-part .ECO file is missing, the notification is removed with True as its flag
            ' instead of opening a form.
            If File.Exists(PDM1.NetworkDrive & "ECO\OPEN.ECO") = False Then
                MsgBox("Can't find " & PDM1.NetworkDrive & "ECO\OPEN.ECO")
                Exit Sub
            End If
            If File.Exists(PDM1.NetworkDrive & "ECO\" & PDM1.ConverToDocPN(argument) & ".ECO") = False Then
                MsgBox(PDM1.CmpnyECOname & " not found.  Removing notification.")
                abool = True
                PDM1.removenotificationline(item1, abool)
                Exit Sub
            End If
            argument = PDM1.GetLatestRevPN(argument)
            PDM1.GetDescription(argument)
            PDM1.NewECO = False
            If PDM1.CurrentKey <> argument Then
                PDM1.CurrentKey = argument
            End If
            ' The key is saved here and written back to CurrentKey after frmDocs is shown and
            ' again after the dialog. This keeps CurrentKey holding the ECO key whatever those
            ' steps leave in it.
            saveECO = PDM1.CurrentKey
            If PDM1.isecoauthor(argument) Then 'edit mode
                PDM1.ECOeditMode = True
            Else 'view mode
                PDM1.ECOeditMode = False
            End If
            Cursor.Current = Cursors.WaitCursor
            ' frmDocs is opened first when no documents are loaded. DoEvents lets it paint before
            ' the modal ECO dialog starts.
            If PDM1.NumberOfDocuments = 0 Then
                frmDocs.Show()
                frmDocs.WindowState = FormWindowState.Normal
                Application.DoEvents()
            End If
            PDM1.CurrentKey = saveECO
            ' A form that is already visible cannot be shown modally, so a visible frmECO is
            ' closed before ShowDialog.
            If frmECO.Visible Then
                frmECO.Close()
            End If
            frmECO.ShowDialog()
            RemoveOwnedForm(frmECO)
            frmECO.Close()
            abool = False
            PDM1.removenotificationline(item1, abool)
            PDM1.CurrentKey = saveECO
            Exit Sub

        ElseIf action = "ECR" Then 'launch an ECR
            PDM1.ECRarchive = ""
            ' currentECR is rebuilt from fields 2, 3, 5, 4 and 6 in that order, joined by TB.
            ' Fields 4 and 5 are swapped relative to their order in the line.
            PDM1.currentECR = PDM1.GetLineArg(item1, second) & PDM1.TB & PDM1.GetLineArg(item1, third) & PDM1.TB & PDM1.GetLineArg(item1, fifth) & PDM1.TB & PDM1.GetLineArg(item1, fourth) & PDM1.TB & PDM1.GetLineArg(item1, sixth)
            frmECreq.Show()
            Exit Sub

        ElseIf action = "RMA" Then 'launch RMA filter
            PDM1.RMASearch = PDM1.GetLineArg(item1, sixth) 'find RMA#
            ' The action text is lowercased and matched by substring to a short code. Text that
            ' matches none of the four phrases is passed through as lowercased text. For example,
            ' a third field of "RMA to be priced" with RMA field "1234" gives the command line:
            ' quoted exe path, then S/1234 A/price.
            PDM1.RMAAction = LCase(PDM1.GetLineArg(item1, third)) 'find action
            If InStr(PDM1.RMAAction, "rma to be priced") > 0 Then
                PDM1.RMAAction = "price"
            ElseIf InStr(PDM1.RMAAction, "rma to be invoiced") > 0 Then
                PDM1.RMAAction = "invoice"
            ElseIf InStr(PDM1.RMAAction, "possible engineering corrective action") > 0 Then
                PDM1.RMAAction = "engcoract"
            ElseIf InStr(PDM1.RMAAction, "possible production corrective action") > 0 Then
                PDM1.RMAAction = "prodcoract"
            End If
            ' fdir is given a wildcard pattern. An empty result means no matching tracker
            ' executable was found in LocalAppPath.
            progname = PDM1.LocalAppPath & "NVtrk*.exe"
            multi = PDM1.fdir(progname)
            If multi <> "" Then 'found a trk exe in the path
                reply = PDM1.QT & PDM1.LocalAppPath & multi & PDM1.QT & " S/" & PDM1.RMASearch & " A/" & PDM1.RMAAction 'add the S/rma# and A/action to the command line
                If PDM1.debugmode Then MsgBox(reply)
                Shell(reply, AppWinStyle.NormalFocus) 'run it
            Else
                MsgBox("Can't find " & progname)
            End If
            Exit Sub
        ElseIf action = "PN WATCH" Then
            PDM1.WatchKey = PDM1.GetLineArg(item1, second)
            ' The watch dialog is modal, so the notification is only removed after it closes.
            frmWatch.ShowDialog()
            abool = False
            PDM1.removenotificationline(item1, abool)
            Exit Sub
        ElseIf action = "TESTLOG" Then
            progname = PDM1.LocalAppPath & "NVtst*.exe"
            multi = PDM1.fdir(progname)
            If multi <> "" Then 'found a tst exe in the path
                ' The executable path is wrapped in QT so that spaces in it survive Shell. Fields
                ' 2 and 6 follow, each prefixed with '+'.
                reply = PDM1.QT & PDM1.LocalAppPath & multi & PDM1.QT & " +" & PDM1.GetLineArg(item1, second) & " +" & PDM1.GetLineArg(item1, sixth) 'add the +serialnumber & +testdate to the command line
                If PDM1.debugmode Then MsgBox(reply)
                Shell(reply, AppWinStyle.NormalFocus) 'run it
            Else
                If Not File.Exists(PDM1.LocalAppPath & multi) Then
                    MsgBox("Can't find " & PDM1.LocalAppPath & multi)
                End If
            End If
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' F1 opens help. Every other key except keycode 46 is ignored. For keycode 46, each selected
    ''' row is removed, except the UPDATE, DB CHANGE and TESTLOG rows, which only show a message.
    ''' </summary>
    Private Sub GridNotif_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridNotif.KeyUp
        Dim line As String
        Dim action As String
        Dim abool As Boolean

        Dim keycode As Integer = CInt(e.KeyCode)
        On Error Resume Next
        If keycode = Keys.F1 Then
            PDM1.LaunchUserHelp()
            Exit Sub
        End If
        If keycode <> 46 Then Exit Sub
        ' The notification timer is stopped while rows are removed. After the loop, Timer1_Tick is
        ' run once directly and the timer is restarted.
        TimerNotifs.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        For Each el As DataGridViewRow In GridNotif.SelectedRows
            line = PDM1.GridLineToString(el)
            Dim arg As Short = 1
            action = PDM1.GetLineArg(line, arg)

            If action = "UPDATE" Or action = "DB CHANGE" Then 'UPDATE cycle or a declaration of a new database
                MsgBox("Restart " & ProductName & " to clear this notification.")
            ElseIf action = "TESTLOG" Then 'testlog
                MsgBox("This notification can anly be cleared through the Testlog program.  Double-click this notification or navigate directly to the Testlog program for this part number.")
            ElseIf action = "ECR" Then 'ecr comment
                Dim arg2 As Short = 2
                Dim arg3 As Short = 3
                Dim arg4 As Short = 4
                Dim arg5 As Short = 5
                Dim arg6 As Short = 6
                ' The ECR line is rebuilt as "ECR" followed by fields 2 to 6, each preceded by TB.
                ' That string, not the raw grid text, is what gets removed.
                Dim args(10) As String
                args(0) = "ECR"
                args(1) = PDM1.TB
                args(2) = PDM1.GetLineArg(line, arg2) 'user
                args(3) = PDM1.TB
                args(4) = PDM1.GetLineArg(line, arg3) ' ecr#
                args(5) = PDM1.TB
                args(6) = PDM1.GetLineArg(line, arg4) 'date/time
                args(7) = PDM1.TB
                args(8) = PDM1.GetLineArg(line, arg5) 'fromuser
                args(9) = PDM1.TB
                args(10) = PDM1.GetLineArg(line, arg6) 'cmt
                line = String.Concat(args)
                abool = True
                PDM1.removenotificationline(line, abool)
            Else
                abool = True
                PDM1.removenotificationline(line, abool)
            End If
        Next
        Timer1_Tick(Nothing, New System.EventArgs())
        TimerNotifs.Enabled = True
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    Private Sub GridNotif_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridNotif.MouseMove
        On Error Resume Next
        ' The notification window's help id is recorded whenever the pointer moves over the grid.
        PDM1.HelpID = "NoficationWindow"
    End Sub
    Private Sub GridNotif_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridNotif.Sorted

        On Error Resume Next
        ' The sort is packed as column index times 10 plus SortOrder. For example, column 3
        ' descending (SortOrder 2) gives 32. Trim strips the leading space that Str puts before a
        ' positive number, so "32" is stored.
        PDM1.NotifSortVal = Trim(Str(GridNotif.SortedColumn.Index * 10 + GridNotif.SortOrder))
        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NotifSort", PDM1.NotifSortVal)
        ' The selection is cleared after sorting, so no rows stay selected in their new positions.
        For Each el As DataGridViewRow In GridNotif.SelectedRows
            el.Selected = False
        Next
    End Sub

    Private Sub GridNotif_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridNotif.CellContentClick

    End Sub

End Class ' frmPDM
