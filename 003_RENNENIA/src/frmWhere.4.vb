' Runs a where-used search for a part number across the production schedule job files, lists
' matching jobs in a grid, and can copy or print the results. SearchJob drives the scan. It shares
' cancelflag, closeflag and PDM1.searchinprogress with the Cancel/Exit handler, which either stops
' a running scan or closes the form. Load fills the controls from WhereKey and global options, and
' Resize lays the controls out from the form size. FormClosed goes through the cancel handler and
' stores the part-number column width in twips, which Load reads back and clamps. Mouse-move
' handlers set PDM1.HelpID, and F1 on either button calls PDM1.LaunchUserHelp.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmWhere
    Inherits System.Windows.Forms.Form

    Private Sub cmdSearch_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdSearch.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        On Error Resume Next
        ' Only F1 does anything here; every other key released on the Search button is ignored.
        If KeyCode <> System.Windows.Forms.Keys.F1 Then Exit Sub
        Call PDM1.LaunchUserHelp()
    End Sub
    Private Sub cmdSearch_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdSearch.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        On Error Resume Next
        ' The help topic is set when the pointer passes over the button, so a later F1 opens the
        ' where-used help.
        PDM1.HelpID = "WhereUsedUtility"
    End Sub
    'set flags to stop all search operations, then close this form
    Private Sub cmdCancel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.CheckStateChanged

        On Error Resume Next
        ' Once the form has started closing, this handler does nothing more, so the Me.Close below
        ' cannot run again when FormClosed calls back into this handler.
        If closeflag Then Exit Sub
        ' A click flips the button to Checked. Setting it back to Unchecked raises this event
        ' again, and that second pass, now Unchecked, does the real work below. Without the reset
        ' the button would stay pressed and every other click would be lost.
        If cmdCancel.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdCancel.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If

        ' While a scan is running, only cancelflag is set. SearchJob checks it at the top of each
        ' pass through its file loop, so the scan stops before the next job file and not in the
        ' middle of one.
        If PDM1.searchinprogress = True Then
            cancelflag = True
        Else
            closeflag = True
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Scans every job file and adds one grid row per job that contains the part number in Text1.
    ''' The Search button and Text1 are locked, and the other button reads Cancel, for the whole
    ''' run. All of them are restored at the end, whether the scan finished or was cancelled.
    ''' </summary>
    Private Sub SearchJob()
        Dim J As String
        Dim sfile As String
        Dim NewWhrus(4) As Object
        Dim K As Integer
        Dim jobbom As Boolean
        Dim KeyPN As String
        On Error Resume Next
        cancelflag = False
        cmdSearch.Enabled = False
        jobbom = False
        cancelflag = False
        ' This shared flag is what makes the Cancel/Exit handler set cancelflag instead of closing
        ' the form while the scan runs.
        PDM1.searchinprogress = True
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Text1.Text = UCase(Text1.Text)
        Label2.Text = "Used in Jobs:"
        Text1.Enabled = False
        cmdSearch.Visible = False
        cmdCancel.Text = "Cancel"
        ' A root part number without a revision is searched as root plus the separator plus the
        ' base revision. jobbom lets the root alone match as well, so job lines listing either
        ' form count as a hit.
        If PDM1.IsRootPN(Text1.Text) Then
            KeyPN = Text1.Text + PDM1.revsepform + PDM1.revnaught
            jobbom = True
        Else
            KeyPN = Text1.Text
        End If
        sfile = NetworkDrive + "Prodsked\*.DAT"
        ' fdir returns the first file matching the pattern, and ndir below returns the next one.
        ' An empty string ends the loop, so a folder with no job files adds no rows and reports
        ' completion.
        J = UCase(PDM1.fdir(sfile))
        Do While J <> ""
            If cancelflag = True Then Exit Do
            ' The whole job file is loaded into List2, one item per line. Each line is then
            ' compared through GetJobLinePN, which takes the part number out of a job line.
            PDM1.LoadfiletoList((NetworkDrive + "Prodsked\" & J), List2)
            ' The job number is the file name without its extension; for a file named 1234.DAT the
            ' label shows 1234.
            lblSearch.Text = "Searching through Job# " & VB.Left(J, Len(J) - Len(".DAT")) & "..."
            For K = 0 To List2.Items.Count - 1
                ' Either the exact key matches, or, for a root-only search, the line's part number
                ' equals the root. For example, entering root ABC matches lines for the key (ABC
                ' with the base revision) and for plain ABC.
                If (KeyPN = PDM1.GetJobLinePN(List2.Items.Item(K).ToString)) Or (jobbom And PDM1.GetPNRoot(KeyPN) = PDM1.GetJobLinePN(List2.Items.Item(K).ToString)) Then
                    If ShowPartsIcons Then NewWhrus(0) = (ImageList1.Images.Item(2)) 'product icon
                    NewWhrus(1) = VB.Left(J, Len(J) - Len(".DAT"))
                    NewWhrus(2) = ""
                    NewWhrus(3) = ""
                    ' Row cells are icon, job number, two blank columns, and an unset fifth cell.
                    ' Copy and Print read columns 1 to 4 from these rows.
                    GridWhr.Rows.Add(NewWhrus)
                    ' One row per job is enough, so the rest of the file is skipped after the
                    ' first matching line.
                    Exit For
                End If
            Next K
            J = UCase(PDM1.ndir)
            ' DoEvents lets a click on Cancel run between files; without it cancelflag could not
            ' change until the scan ended.
            System.Windows.Forms.Application.DoEvents()
        Loop
        ' J is empty only when the file listing ran out. Leaving early through Exit Do keeps the
        ' current file name in J, which marks a cancelled scan.
        If J = "" Then
            lblSearch.Text = "Search Complete."
        Else
            lblSearch.Text = "Search Cancelled."
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Rows.Count counts everything in the grid, including rows already there before this scan.
        If GridWhr.Rows.Count < 1 Then _
            lblSearch.Text = lblSearch.Text + "  '" + Text1.Text + "' not found in any Job."
        cmdSearch.Visible = True
        Text1.Enabled = True
        cmdCancel.Text = "Exit"
        cancelflag = False
        cmdSearch.Enabled = True
        PDM1.searchinprogress = False
    End Sub

    Private Sub cmdCancel_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdCancel.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        On Error Resume Next
        ' Same F1 handling as on the Search button.
        If KeyCode <> System.Windows.Forms.Keys.F1 Then Exit Sub
        Call PDM1.LaunchUserHelp()
    End Sub

    Private Sub frmWhere_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim NewWhrus(4) As Object
        On Error Resume Next
        closeflag = False
        ' Puts the form against the right edge of the primary screen and centres it vertically.
        ' Only X and Y are applied, so the zero width and height are ignored.
        Me.SetBounds(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width, (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2, 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
        Me.Height = 379
        cmdSearch.Enabled = True
        chkRange.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkqty.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO.Text = "From " & CmpnyECOname & " Reference"
        ' The reference option is hidden when the company name contains this fixed text.
        If InStr(UCase(CmpnyNm), "EVBEFEN") > 0 Then chkECO.Visible = False
        cmbList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        txtPNrange.Visible = False
        txtRevrange.Visible = False
        ' With IncludeRev the full key, revision included, goes into the single part field and the
        ' separate revision box is hidden. Otherwise the key is split into root and revision.
        If IncludeRev = True Then
            lblRev.Visible = False
            txtRev.Visible = False
            Text1.Text = WhereKey
        Else
            If AllowDownrev = True Then
                Text1.Text = PDM1.GetPNRoot(WhereKey)
                txtRev.Text = PDM1.GetPNRev(WhereKey)
            Else
                If AllowDownrev = False Then
                    Text1.Text = PDM1.GetPNRoot(WhereKey)
                    txtRev.Text = PDM1.GetPNRev(WhereKey)
                    ' When down-revving is not allowed, the latest-revision option starts checked.
                    chkLatest.CheckState = System.Windows.Forms.CheckState.Checked
                End If
            End If
        End If

        If ShowPartsIcons Then
            colIcon.Visible = True
        Else
            colIcon.Visible = False
        End If
        Text1.SelectionStart = 0
        Text1.SelectionLength = Len(Text1.Text)
        ' A key that is not a valid part number is not put in the field while the part tab is
        ' shown. Search stays disabled until the tab-click check finds a listed part number.
        If (IsPN(WhereKey) = False) And (TabStrip1.SelectedTab.Name = TabPage1.Name) Then
            Text1.Text = ""
            cmdSearch.Enabled = False
        End If
        chkAllBOMs.CheckState = System.Windows.Forms.CheckState.Checked
        Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
        cancelflag = False


        ' An empty current category disables the category-only option and hides its label.
        If PDM1.CurrentCategory = "" Then
            Check2.Enabled = False
            lblCat.Visible = False
        Else
            lblCat.Text = PDM1.CurrentCategory
            lblCat.Visible = True
            Check2.Enabled = True
        End If
        If WORK_MGR = False Then Check4.Visible = False
        cmdCancel.Text = "Exit"
        If IncludeSupply = False Then
            Check5.Visible = False
            Check6.Visible = False
            Check7.Visible = False
        End If
        Text2.Text = ""
        cmbList.Items.Clear()
        cmbList.Text = ""
        lblList.Text = ""
        Text2.Text = ""
        txtPNrange.Text = ""
        txtRevrange.Text = ""
        ' The final size is 418 by 471; this overrides the earlier height of 379, and the Resize
        ' handler lays the controls out from it.
        Me.Width = 418
        Me.Height = 471
        ' WHRcol0 is kept in twips and saved on close. Values under 500 twips are raised to 500 so
        ' the part-number column cannot come back too narrow to see.
        If WHRcol0 < 500 Then WHRcol0 = 500
        GWpn.Width = VB6.TwipsToPixelsX(WHRcol0)
        GWdesc.Width = Me.Width
    End Sub

    Private Sub frmWhere_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        On Error Resume Next
        ' Everything is positioned from the form size. For 418 by 471 the grid is 167 high and 385
        ' wide. Cancel and Search get top 363, the progress bar 387 and the status label 407.
        GridWhr.Height = (Me.Height - 304)

        cmdCancel.Top = GridWhr.Height + 196
        cmdSearch.Top = cmdCancel.Top
        ProgBar.Top = cmdSearch.Top + 24
        lblSearch.Top = ProgBar.Top + 20
        GridWhr.Width = Me.Width - 33
        ProgBar.Width = GridWhr.Width
        lblSearch.Width = GridWhr.Width
        ' The grid width is split between the two buttons. For 385 this is 184.5, which becomes
        ' 184 when stored, and Search then starts at 207.
        cmdCancel.Width = GridWhr.Width / 2 - 8
        cmdSearch.Left = cmdCancel.Width + 23
        cmdSearch.Width = cmdCancel.Width

        GWdesc.Width = Me.Width


    End Sub

    Private Sub frmWhere_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error Resume Next
        ' Closing goes through the Cancel logic, so a running scan gets cancelflag set. If no scan
        ' is running, closeflag is set and Me.Close is called, and the closeflag test stops any
        ' further call from doing anything.
        cmdCancel_CheckStateChanged(cmdCancel, New System.EventArgs())
        ' The part-number column width is converted back to twips so the next Load can restore it
        ' and apply the 500-twip minimum.
        WHRcol0 = VB6.PixelsToTwipsX(GWpn.Width)
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub Label1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        On Error Resume Next
        PDM1.HelpID = "WhereUsedUtility"
    End Sub

    Private Sub Label2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        On Error Resume Next
        PDM1.HelpID = "WhereUsedUtility"
    End Sub

    Private Sub lblSearch_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblSearch.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        On Error Resume Next
        PDM1.HelpID = "WhereUsedUtility"
    End Sub

    Public Sub mnuClip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClip.Click

        Dim tempstr As String
        Dim I As Integer
        On Error Resume Next
        ' Copies all grid rows as tab-separated text. Both branches start at column 1 and skip the
        ' icon column; the quantity columns 2 and 3 are included only when ColQty is visible.
        My.Computer.Clipboard.Clear()
        tempstr = ""
        If ColQty.Visible Then
            For I = 0 To GridWhr.Rows.Count - 1
                tempstr = tempstr & Convert.ToString(GridWhr.Rows.Item(I).Cells.Item(1).Value) & TB & Convert.ToString(GridWhr.Rows.Item(I).Cells.Item(2).Value) & TB & Convert.ToString(GridWhr.Rows.Item(I).Cells.Item(3).Value) & TB & Convert.ToString(GridWhr.Rows.Item(I).Cells.Item(4).Value) & CRLF
            Next I
        Else
            For I = 0 To GridWhr.Rows.Count - 1
                tempstr = tempstr & Convert.ToString(GridWhr.Rows.Item(I).Cells.Item(1).Value) & TB & Convert.ToString(GridWhr.Rows.Item(I).Cells.Item(4).Value) & CRLF
            Next I
        End If
        ' Cuts two characters off the end, matching the CRLF appended after the last row.
        tempstr = VB.Left(tempstr, Len(tempstr) - 2)
        My.Computer.Clipboard.SetText(tempstr)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub mnuPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrint.Click

        Dim liststr As String
        Dim I As Integer
        On Error Resume Next

        ' An empty grid gets a message instead of a blank printout.
        If GridWhr.Rows.Count < 1 Then
            MsgBox("No search items found to print.")
            Exit Sub
        End If
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The report is built line by line in a hidden list on another form and then passed to
        ' PDM1.SetupPrinter. It starts with two blank lines, then a header for the selected tab
        ' and option, then one comma-separated line per grid row.
        frmNull.lstTemp.Items.Clear()
        frmNull.lstTemp.Items.Add("")
        frmNull.lstTemp.Items.Add("")

        ' The header depends on the selected tab and on the first of its checked options, tested
        ' in this order. If none match, only the blank lines and the data rows are printed.
        If TabStrip1.SelectedTab.Name = TabPage1.Name Then
            If chkAllBOMs.CheckState = System.Windows.Forms.CheckState.Checked Then
                frmNull.lstTemp.Items.Add(CmpnyNm & ", " & VB.Today & ", " & VB.TimeOfDay)
                frmNull.lstTemp.Items.Add("Report: Where used in all BOMs")
                frmNull.lstTemp.Items.Add("-------------------------------------------------------------")
                frmNull.lstTemp.Items.Add("Part number: " & Text1.Text)
            ElseIf Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
                frmNull.lstTemp.Items.Add(CmpnyNm & ", " & VB.Today & ", " & VB.TimeOfDay)
                frmNull.lstTemp.Items.Add("Report: Where used in all BOMS of all Product Categories")
                frmNull.lstTemp.Items.Add("-------------------------------------------------------------")
                frmNull.lstTemp.Items.Add("Part number: " & Text1.Text)
            ElseIf chkAllBOMs.CheckState = System.Windows.Forms.CheckState.Indeterminate Then
                frmNull.lstTemp.Items.Add(CmpnyNm & ", " & VB.Today & ", " & VB.TimeOfDay)
                frmNull.lstTemp.Items.Add("Report: Where used in all BOMs of Category: " & lblCat.Text)
                frmNull.lstTemp.Items.Add("-------------------------------------------------------------")
                frmNull.lstTemp.Items.Add("Part number: " & Text1.Text)
            End If
        ElseIf TabStrip1.SelectedTab.Name = TabPage3.Name Then
            If Check5.CheckState = System.Windows.Forms.CheckState.Checked Then
                frmNull.lstTemp.Items.Add(CmpnyNm & ", " & VB.Today & ", " & VB.TimeOfDay)
                frmNull.lstTemp.Items.Add("Report: Text used in Part Number More-Info Fields")
                frmNull.lstTemp.Items.Add("-------------------------------------------------------------")
                frmNull.lstTemp.Items.Add("Text: " & Text2.Text)
            ElseIf Check6.CheckState = System.Windows.Forms.CheckState.Checked Then
                frmNull.lstTemp.Items.Add(CmpnyNm & ", " & VB.Today & ", " & VB.TimeOfDay)
                frmNull.lstTemp.Items.Add("Report: Text used in Part Number Supplier Info Fields")
                frmNull.lstTemp.Items.Add("-------------------------------------------------------------")
                frmNull.lstTemp.Items.Add("Text: " & Text2.Text)
            ElseIf Check7.CheckState = System.Windows.Forms.CheckState.Checked Then
                frmNull.lstTemp.Items.Add(CmpnyNm & ", " & VB.Today & ", " & VB.TimeOfDay)
                frmNull.lstTemp.Items.Add("Report: Text used in Supplier Data Fields")
                frmNull.lstTemp.Items.Add("-------------------------------------------------------------")
                frmNull.lstTemp.Items.Add("Text: " & Text2.Text)
            End If
        ElseIf TabStrip1.SelectedTab.Name = TabPage2.Name Then
            If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then
                frmNull.lstTemp.Items.Add(CmpnyNm & ", " & VB.Today & ", " & VB.TimeOfDay)
                frmNull.lstTemp.Items.Add("Report: Search all Part Number Statuses")
                frmNull.lstTemp.Items.Add("-------------------------------------------------------------")
                frmNull.lstTemp.Items.Add("Status: " & cmbList.Text)
            ElseIf Check9.CheckState = System.Windows.Forms.CheckState.Checked Then
                frmNull.lstTemp.Items.Add(CmpnyNm & ", " & VB.Today & ", " & VB.TimeOfDay)
                frmNull.lstTemp.Items.Add("Report: Search all Part Number Source Codes")
                frmNull.lstTemp.Items.Add("-------------------------------------------------------------")
                frmNull.lstTemp.Items.Add("Source Code: " & cmbList.Text)
            ElseIf Check10.CheckState = System.Windows.Forms.CheckState.Checked Then
                frmNull.lstTemp.Items.Add(CmpnyNm & ", " & VB.Today & ", " & VB.TimeOfDay)
                frmNull.lstTemp.Items.Add("Report: Search all Part Number Compliences")
                frmNull.lstTemp.Items.Add("-------------------------------------------------------------")
                frmNull.lstTemp.Items.Add("Compliance: " & cmbList.Text)
            ElseIf Check11.CheckState = System.Windows.Forms.CheckState.Checked Then
                frmNull.lstTemp.Items.Add(CmpnyNm & ", " & VB.Today & ", " & VB.TimeOfDay)
                frmNull.lstTemp.Items.Add("Report: Search all Part Number Assignees")
                frmNull.lstTemp.Items.Add("-------------------------------------------------------------")
                frmNull.lstTemp.Items.Add("Assignee: " & cmbList.Text)
            End If
        End If
        ' The same column choice as the clipboard copy, but joined with commas.
        If ColQty.Visible Then
            For I = 0 To GridWhr.Rows.Count - 1
                liststr = Convert.ToString(GridWhr.Rows.Item(I).Cells.Item(1).Value) & ", " & Convert.ToString(GridWhr.Rows.Item(I).Cells.Item(2).Value) & ", " & Convert.ToString(GridWhr.Rows.Item(I).Cells.Item(3).Value) & ", " & Convert.ToString(GridWhr.Rows.Item(I).Cells.Item(4).Value)
                frmNull.lstTemp.Items.Add(liststr)
            Next I
        Else
            For I = 0 To GridWhr.Rows.Count - 1
                liststr = Convert.ToString(GridWhr.Rows.Item(I).Cells.Item(1).Value) & ", " & Convert.ToString(GridWhr.Rows.Item(I).Cells.Item(4).Value)
                frmNull.lstTemp.Items.Add(liststr)
            Next I
        End If
        PDM1.SetupPrinter(Me, frmNull.lstTemp)
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdCancel_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        On Error Resume Next
        PDM1.HelpID = "WhereUsedUtility"
        ' Inside the button, the mouse is captured so leaving it can be noticed. Once the pointer
        ' is outside, capture is released and the wait cursor comes back if a search is running.
        ' This keeps the normal pointer over Cancel during a scan.
        If X < 0 Or Y < 0 Or X > cmdCancel.Width Or Y > cmdCancel.Height Then
            Call ReleaseCapture()
            If searchinprogress = True Then Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Else
            ' Capture is set only when the button does not already hold it, so repeated moves
            ' inside do not call SetCapture again.
            If GetCapture() <> cmdCancel.Handle.ToInt32 Then
                Call SetCapture(cmdCancel.Handle.ToInt32)
                Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        End If
    End Sub

    Public Sub TabStrip1_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TabStrip1.Click
        Dim tempstr, pn, rev As String
        On Error Resume Next
        If TabStrip1.SelectedTab.Name = TabPage1.Name Then
            Text1.Focus()
            ' Builds the full part number to check. With a separate revision, the root and
            ' revision are joined with the separator unless the revision is blank or NO REV. For
            ' example, root ABC with revision b becomes ABC, the separator and B, in upper case.
            If IncludeRev Then
                tempstr = Text1.Text
            Else
                If (txtRev.Text <> "") And (UCase(txtRev.Text) <> "NO REV") Then
                    tempstr = UCase(Text1.Text + revsepform + txtRev.Text)
                Else
                    tempstr = Text1.Text
                End If
            End If
            ' CheckState is 0 when unchecked, 1 when checked and 2 when indeterminate, so a sum
            ' above zero means at least one option is on. Search is enabled only for a listed part
            ' number with such an option, and WhereKey is then updated to the chosen part.
            If (PDM1.IsListedPN(tempstr)) And ((chkAllBOMs.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState) > 0) Then
                cmdSearch.Enabled = True
                If Not (IncludeRev) Then
                    pn = Text1.Text : rev = txtRev.Text
                    WhereKey = PDM1.CompletePN(pn, rev)
                Else
                    WhereKey = Text1.Text
                End If
            Else
                cmdSearch.Enabled = False
            End If
        ElseIf TabStrip1.SelectedTab.Name = TabPage3.Name Then
            ' The prefix list is reloaded from the parts folder every time this tab or the list
            ' tab is selected.
            PDM1.LoadfiletoList((NetworkDrive + "parts\rennenia.PRF"), lstPrefixes)
            Text2.Focus()
            ' The text-search tab needs non-empty text and at least one of its field options
            ' turned on.
            If (Text2.Text <> "") And ((Check5.CheckState + Check6.CheckState + Check7.CheckState + Check12.CheckState + Check13.CheckState) > 0) Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
        ElseIf TabStrip1.SelectedTab.Name = TabPage2.Name Then
            PDM1.LoadfiletoList((NetworkDrive + "parts\rennenia.PRF"), lstPrefixes)
            ' The list tab needs a chosen value and at least one of its category options,
            ' including unit of measure and the reference option.
            If (cmbList.Text <> "") And ((Check8.CheckState + Check9.CheckState + Check10.CheckState + Check11.CheckState + ChkUOM.CheckState + Me.chkECO.CheckState) > 0) Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
        End If
    End Sub


    Private Sub Text1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1.DoubleClick
        On Error Resume Next
        ' Double-clicking selects the whole part number, as on load, so typing replaces it.
        Text1.SelectionStart = 0
        Text1.SelectionLength = Len(Text1.Text)
    End Sub

End Class
