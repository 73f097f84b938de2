' Tracks the documents this user has reserved on this workstation and lets the user return them.
' RefreshGridInUse rebuilds GridInUse from the lines in frmNull.lstInUse. cmdRelease_Click and
' KillDoc reload the shared CONFIG\docinuse.dat file into that list, remove matching lines, and
' write the list back. The release path then refreshes the grid. Timer3 flashes the auto-close
' panel and eventually calls KillDoc. Closing the form warns about open reservations and saves the
' column widths and window bounds through saveini.
Imports Microsoft.Win32
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmPDM
    Inherits System.Windows.Forms.Form

#Region "In Use Data Gridview"
    ''' <summary>
    ''' Rebuilds the grid from frmNull.lstInUse, keeping only lines whose field 2 matches UserName
    ''' and field 6 matches computername. Columns 5 to 8 keep raw fields 4, 5, 1 and 7 so that
    ''' cmdRelease_Click and the double-click handler can match and act on a row later.
    ''' </summary>
    Public Sub RefreshGridInUse()
        Dim r As Integer
        Dim cuser As String
        Dim dline(9) As Object
        Dim chost As String
        Dim icx As Icon
        Dim tstr As String
        Dim ptarget As String
        Dim e As New EventArgs
        On Error Resume Next

        ' With nothing in the list, the grid is hidden rather than emptied, and the layout code
        ' below is skipped.
        If frmNull.lstInUse.Items.Count = 0 Then
            hideGridInUse()
            Exit Sub
        End If
        GridInUse.Rows.Clear()
        For r = 0 To frmNull.lstInUse.Items.Count - 1
            tstr = frmNull.lstInUse.Items(r).ToString
            cuser = GetLineArg(tstr, 2)
            chost = GetLineArg(tstr, 6)

            If cuser = UserName And chost = computername Then
                dline(0) = DisplayPN(GetLineArg(tstr, 1))
                icx = Nothing
                ' A target ending in a backslash is treated as a folder, so no icon is extracted
                ' and ImageList3 image 15 is used instead.
                ptarget = getanytarget(Val(GetLineArg(tstr, 4)), Val(GetLineArg(tstr, 5)), GetLineArg(tstr, 1))
                If Not Microsoft.VisualBasic.Right(ptarget, 1) = "\" Then icx = Icon.ExtractAssociatedIcon(ptarget)
                If icx Is Nothing Then
                    dline(1) = frmDocs.ImageList3.Images(15)
                Else
                    dline(1) = icx.ToBitmap
                End If

                dline(2) = doc(Val(GetLineArg(tstr, 4)), Val(GetLineArg(tstr, 5)), 2)
                dline(3) = GetLineArg(tstr, 3)
                dline(4) = GetLineArg(tstr, 8)
                dline(5) = GetLineArg(tstr, 4)
                dline(6) = GetLineArg(tstr, 5)
                dline(7) = GetLineArg(tstr, 1)
                ' Field 7 holds a window handle as text; it goes into column 8 for AppToForeground
                ' on double-click.
                dline(8) = GetLineArg(tstr, 7)
                GridInUse.Rows.Add(dline)
            End If
        Next r
        If GridInUse.SelectedRows.Count > 0 Then GridInUse.SelectedRows(0).Selected = False
        ' Each row adds 34 pixels on top of a 25-pixel header; for example, 3 rows give 25 + 102 =
        ' 127. The notification frame is then moved to sit directly under the grid.
        GridInUse.Height = 25 + (34 * GridInUse.Rows.Count)
        frameNotif.Top = GridInUse.Top + GridInUse.Height
        cmdRelease.Visible = False
        frmPDM_Resize(Me, e)
    End Sub
    ''' <summary>
    ''' Returns the reservation for the selected row. Every line in docinuse.dat whose fields 1, 4
    ''' and 5 match the row's columns 7, 5 and 6, and whose user is UserName, is removed. If its
    ''' window is still open, that window is asked to close.
    ''' </summary>
    Private Sub cmdRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRelease.Click
        ' Kept across calls so that a click arriving while a confirmation box is open is ignored.
        Static skipevent As Boolean
        Dim oper As String
        Dim docid As String
        Dim userid As String
        Dim computerid As String

        Dim if1 As Integer
        Dim if2 As Integer
        Dim wtick As IntPtr
        Dim wtick1 As String
        Dim tstr As String
        Dim retit As MsgBoxResult
        On Error Resume Next
        cmdRelease.Visible = False
        If skipevent Then Exit Sub
        If GridInUse.SelectedRows.Count < 1 Then
            MsgBox("No document selected.")
            Exit Sub
        End If
        tstr = NetworkDrive & "CONFIG\docinuse.dat"
        ' Reloading the file first means the removal works on the current shared contents, not on
        ' the grid's snapshot.
        LoadfiletoListTrim(tstr, frmNull.lstInUse)
        if2 = GridInUse.SelectedRows(0).Index
incont:
        ' After each removal the scan restarts from the top, because RemoveAt shifts the later
        ' indices. The loop ends only after a pass finds no match, so duplicate lines are removed
        ' too.
        For if1 = 0 To frmNull.lstInUse.Items.Count - 1
            tstr = frmNull.lstInUse.Items(if1).ToString

            oper = GetLineArg(tstr, 1)
            userid = GetLineArg(tstr, 2)
            docid = GetLineArg(tstr, 4)
            computerid = GetLineArg(tstr, 5)
            wtick1 = Trim(GetLineArg(tstr, 7))

            If oper = GridInUse.Rows(if2).Cells(7).Value.ToString And userid = UserName And docid = GridInUse.Rows(if2).Cells(5).Value.ToString And computerid = GridInUse.Rows(if2).Cells(6).Value.ToString Then
                skipevent = True
                ' A handle of "0" means no window was recorded. Otherwise WindowPresent decides
                ' whether a running application must be warned about and closed.
                If Not wtick1 = "0" And WindowPresent(wtick1) Then
                    wtick = New IntPtr(CLng(wtick1))
                    If GridInUse.Rows(if2).Cells(4).Value.ToString = "VIEW" Then
                        retit = MsgBox("Returning this document will also close your viewing application.  Continue?", MsgBoxStyle.YesNo)
                    Else
                        retit = MsgBox("WARNING!  Your editing application for this document is still open.  Save your work before completing this action.  Continue?", MsgBoxStyle.YesNo)
                    End If
                    ' Answering No leaves without writing the file. Any lines already removed in
                    ' this call therefore stay only in the in-memory list.
                    If retit = MsgBoxResult.No Then
                        skipevent = False
                        Exit Sub
                    End If
                    frmNull.lstInUse.Items.RemoveAt(if1)
                    ' WM_CLOSE is posted rather than sent, so this handler does not wait for the
                    ' application to close.
                    PostMessage(wtick, WM_CLOSE, IntPtr.Zero, IntPtr.Zero)
                Else
                    frmNull.lstInUse.Items.RemoveAt(if1)
                End If
                skipevent = False
                GoTo incont
            End If
        Next if1
        tstr = NetworkDrive & "CONFIG\docinuse.dat"
        WriteFileList(tstr, frmNull.lstInUse, False)
        RefreshGridInUse()
        If GridInUse.SelectedRows.Count > 0 Then GridInUse.SelectedRows(0).Selected = False
    End Sub
#End Region
    ''' <summary>
    ''' Closes the auto-close panel after returning the document and closing its application.
    ''' timercount is reset so a later countdown starts from zero.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error Resume Next
        KillDoc(True)
        Timer3.Enabled = False
        Panel1.Visible = False
        timercount = 0
    End Sub
    ''' <summary>
    ''' Removes the first docinuse.dat line that belongs to this user and host, is marked KILL or
    ''' WARN, and whose description and displayed part number both appear in lblAutoClose.Text. When
    ''' closeapp is True, it also posts WM_CLOSE to the recorded window.
    ''' </summary>
    Sub KillDoc(ByVal closeapp As Boolean)
        Dim r As Integer

        Dim chost As String
        Dim cuser As String
        Dim docppno As String
        Dim docid As String
        Dim computerid As String

        Dim wtick As IntPtr
        Dim oper As String
        Dim wtick1 As String
        Dim tstr As String
        Dim tstr1 As String
        Dim tstr2 As String
        Dim w As ManagedWindow
        Dim winlist As List(Of ManagedWindow)
        Dim foundone As Boolean
        On Error Resume Next
        timercount = 0
        ' With no file there is nothing to match, so the in-memory list is left as it was.
        If Not System.IO.File.Exists(NetworkDrive & "CONFIG\docinuse.dat") Then Exit Sub
        LoadfiletoListTrim(NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse)
        lstWindows.Items.Clear()
        winlist = GetWindows()

        ' Fills lstWindows with the handle of each window returned by GetWindows, as plain integer
        ' text.
        For Each w In winlist
            lstWindows.Items.Add(Trim(CStr(CInt(w.Handle))))
        Next
        foundone = False
        For r = 0 To frmNull.lstInUse.Items.Count - 1
            tstr = frmNull.lstInUse.Items(r).ToString

            docppno = GetLineArg(tstr, 1)
            cuser = GetLineArg(tstr, 2)
            docid = GetLineArg(tstr, 4)
            computerid = GetLineArg(tstr, 5)
            chost = GetLineArg(tstr, 6)
            wtick1 = Trim(GetLineArg(tstr, 7))
            oper = GetLineArg(tstr, 8)
            tstr1 = GetLineArg(tstr, 9)
            tstr2 = GetLineArg(tstr, 10)

            ' Matching is by text containment in the label, so both strings only need to occur
            ' somewhere in its message.
            If cuser = UserName And chost = computername And (InStr(lblAutoClose.Text, doc(Val(docid), Val(computerid), 2)) > 0) And (InStr(lblAutoClose.Text, DisplayPN(docppno)) > 0) Then
                foundone = True
                If oper = "KILL" Or oper = "WARN" Then
                    ' The file is rewritten at once, and the loop then exits. Continuing would
                    ' read shifted indices after RemoveAt.
                    frmNull.lstInUse.Items.RemoveAt(r)
                    WriteFileList(NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse, False)
                    If closeapp Then
                        If Not wtick1 = "0" Then
                            wtick = New IntPtr(CLng(wtick1))
                            PostMessage(wtick, WM_CLOSE, IntPtr.Zero, IntPtr.Zero)
                        Else
                            MsgBox(Me.ProductName & " could not locate the listed document to auto-close it.  If it is still open close it now.", MsgBoxStyle.MsgBoxSetForeground)
                        End If
                    End If
                    Exit For
                End If
            End If
        Next r
    End Sub

    ''' <summary>
    ''' Column 8 holds the window handle text copied from field 7, which brings that application to
    ''' the front.
    ''' </summary>
    Private Sub GridInUse_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridInUse.CellMouseDoubleClick
        On Error Resume Next
        AppToForeground(GridInUse.SelectedRows(0).Cells(8).Value, 1)
    End Sub

    ''' <summary>
    ''' Alternates the panel between LightPink and LightGray on each tick while it is visible. On
    ''' the 16th tick it either returns a viewing reservation or brings this form forward and starts
    ''' counting again.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Dim wtk3 As IntPtr
        On Error Resume Next
        ' Hiding the panel from elsewhere stops the timer on its next tick.
        If Not Panel1.Visible Then
            Timer3.Enabled = False
            Exit Sub
        End If
        timercount = timercount + 1
        If Panel1.BackColor = Color.LightPink Then
            Panel1.BackColor = Color.LightGray
        Else
            Panel1.BackColor = Color.LightPink
        End If
        If timercount > 15 Then
            ' Only the viewing-reservation message triggers the automatic return. Other messages
            ' just raise the window again every 16 ticks.
            If InStr(lblAutoClose.Text, "Your current reservation for viewing") > 0 Then
                KillDoc(True)
                Timer3.Enabled = False
                Panel1.Visible = False
                timercount = 0
            Else
                timercount = 0
                wtk3 = Me.Handle
                AppToForeground(wtk3.ToString, 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Warns when reservations are still listed and cancels the close if the user chooses Yes.
    ''' Sizes are saved on every call, even when the close is cancelled.
    ''' </summary>
    Private Sub frmPDM_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim rs As Integer
        Dim ress As MsgBoxResult
        On Error Resume Next
        If GridInUse.Visible = True Then
            ' The loop always exits after its first pass, so only row 0's mode (EDIT or otherwise)
            ' selects the wording.
            For rs = 0 To GridInUse.Rows.Count - 1
                If GridInUse.Rows(rs).Cells(4).Value.ToString = "EDIT" Then
                    ress = MsgBox("There are still reserved documents open for editing on this workstation.  It is advised that these documents be first closed and their reservations returned before ending " & Me.ProductName & " so that others may open the documents for viewing.  KEEP " & Me.ProductName & " RUNNING TO RETURN RESERVED DOCUMENTS?", MsgBoxStyle.YesNo)
                Else
                    ress = MsgBox("There are still reserved documents open for viewing on this workstation.  It is advised that these documents be first closed and their reservations returned before ending " & Me.ProductName & " so that others may open the documents for editing.  KEEP " & Me.ProductName & " RUNNING TO RETURN RESERVED DOCUMENTS?", MsgBoxStyle.YesNo)
                End If
                If ress = MsgBoxResult.Yes Then
                    e.Cancel = True
                End If
                Exit For
            Next rs
        End If
        ' Column widths and form bounds are converted from pixels to twips before saveini stores
        ' them.
        PDMNcol0 = PixelsToTwipsX(colType.Width)
        PDMNcol1 = PixelsToTwipsX(colPN.Width)
        PDMNcol2 = PixelsToTwipsX(colDesc.Width)
        PDMNcol3 = PixelsToTwipsX(colDate.Width)
        PDMNcol4 = PixelsToTwipsX(colWho.Width)
        PDMHeight = PixelsToTwipsY(Me.Height)
        PDMWidth = PixelsToTwipsX(Me.Width)
        PDMTop = PixelsToTwipsY(Me.Top)
        PDMLeft = PixelsToTwipsX(Me.Left)
        saveini()
    End Sub
    ''' <summary>
    ''' Shows each entry of the PATH environment variable in its own message box. The variable is
    ''' split on semicolons, so an empty entry gives an empty box.
    ''' </summary>
    Private Sub Command1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles Command1.CheckedChanged
        Dim myproc As Process()
        Dim r1 As String
        Dim ostra As String()
        On Error Resume Next
        ' Get the list of processes.
        myproc = Process.GetProcesses()
        ostra = Microsoft.VisualBasic.Split(Environment.GetEnvironmentVariable("PATH"), ";")
        For Each r1 In ostra
            MsgBox(r1)
        Next
    End Sub


    Private Sub GridNotif_CellPainting( _
     ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles GridNotif.CellPainting
        ' For the column headers we will paint the sort direction cues, if
        ' sorting has been requested.
        Dim r As New StringFormat
        On Error Resume Next
        ' A row index below zero marks a column header cell. Data cells fall through to default
        ' painting.
        If e.ColumnIndex >= 0 And e.RowIndex < 0 Then
            ' This is a header cell - see if we need to paint sort
            ' direction information on it.
            Dim h As DataGridViewColumnHeaderCell = _
             GridNotif.Columns(e.ColumnIndex).HeaderCell
            Dim res As SortOrder
            res = h.SortGlyphDirection
            If res <> SortOrder.None Then
                ' Everything but the default sort glyph is painted first, and the text arrow is
                ' then drawn right-aligned and vertically centred over it.
                e.Paint(e.CellBounds, _
                  DataGridViewPaintParts.Background Or _
                  DataGridViewPaintParts.Border Or _
                  DataGridViewPaintParts.ContentForeground Or _
                  DataGridViewPaintParts.Focus)
                r.Alignment = StringAlignment.Far
                r.LineAlignment = StringAlignment.Center

                ' We know that there is just one glyph that we must draw.
                If res = SortOrder.Ascending Then
                    e.Graphics.DrawString("/\", Me.GridNotif.Font, _
                      Brushes.Navy, e.CellBounds, r)
                Else
                    e.Graphics.DrawString("\/", Me.GridNotif.Font, _
                      Brushes.Navy, e.CellBounds, r)
                End If

                ' Signal that we handled the painting of this cell.
                e.Handled = True
            End If
        End If
        ' Disposed on every path, including cells that were not custom-painted.
        r.Dispose()
    End Sub

    ''' <summary>
    ''' Disabling and then re-enabling restarts the 15-second countdown, so each click postpones the
    ''' next notification tick.
    ''' </summary>
    Private Sub GridNotif_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridNotif.Click
        On Error Resume Next
        TimerNotifs.Interval = 15000
        TimerNotifs.Enabled = False
        TimerNotifs.Enabled = True
    End Sub

    ''' <summary>
    ''' Keeps the columns filling the grid width. One column absorbs the difference: resizing column
    ''' 0 or 1 adjusts Desc, column 2 adjusts Date, column 3 adjusts Who, and column 4 adjusts Det.
    ''' For example, in an 800-pixel grid whose other five columns total 500, the absorbing column
    ''' becomes 300.
    ''' </summary>
    Private Sub GridNotif_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles GridNotif.ColumnWidthChanged
        On Error Resume Next
        ' Setting a width here raises this event again, and OKtoResize stops that nested call from
        ' recomputing.
        If OKtoResize = False Then Exit Sub
        OKtoResize = False
        If e.Column.Index < 2 Then
            colDesc.Width = GridNotif.Width - colType.Width - colPN.Width - colDate.Width - colWho.Width - colDet.Width
        Else
            If e.Column.Index = 2 Then
                colDate.Width = GridNotif.Width - colType.Width - colPN.Width - colDesc.Width - colWho.Width - colDet.Width
            Else
                If e.Column.Index = 3 Then
                    colWho.Width = GridNotif.Width - colType.Width - colPN.Width - colDate.Width - colDesc.Width - colDet.Width
                Else
                    If e.Column.Index = 4 Then
                        colDet.Width = GridNotif.Width - colType.Width - colPN.Width - colDate.Width - colWho.Width - colDesc.Width
                    End If
                End If
            End If
        End If
        ' When the grid's second child control is visible, 20 pixels are taken from the
        ' description column to make room for it.
        If GridNotif.Controls.Item(1).Visible Then colDesc.Width = colDesc.Width - 20
        OKtoResize = True
    End Sub
End Class
