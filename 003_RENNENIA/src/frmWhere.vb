' Finds which bill-of-materials files in the network drive's boms folder use a given part, and
' lists them in a grid. searchallboms reads every *.BOM file line by line. It matches either a
' line's quantity against WhereQty or its part number against the items of a list box, and adds a
' row for the BOM followed by indented rows for the matching parts. While it runs it disables the
' search controls, and it stops early when the shared cancelflag is set; that flag is checked
' between files, and DoEvents gives other handlers the chance to set it. The chkAllBOMs handlers
' keep the BOM-selection checkboxes consistent and set the help context.
Partial Friend Class frmWhere
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Friend WithEvents TabStrip1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GridWhr As System.Windows.Forms.DataGridView
    Public WithEvents ChkUOM As System.Windows.Forms.CheckBox
    Public WithEvents chkECO As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' When checked, the part-number search adds a BOM row followed by indented part rows; when
    ''' unchecked, it adds one row per match showing only the BOM and the quantity.
    ''' </summary>
    Friend WithEvents chkRange As System.Windows.Forms.CheckBox
    Public WithEvents txtRevrange As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Its text appears as the upper end of the range in the completion message of a range search.
    ''' </summary>
    Public WithEvents txtPNrange As System.Windows.Forms.TextBox
    Friend WithEvents lstRange As System.Windows.Forms.ListBox
    ''' <summary>
    ''' When checked, searchallboms matches lines by quantity against WhereQty instead of by part
    ''' number.
    ''' </summary>
    Friend WithEvents chkqty As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents colIcon As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents GWpn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GWdesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PNwhole As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region

    ''' <summary>
    ''' Appends rows to grdout without clearing rows already there. When not in quantity mode,
    ''' searchlist supplies the part numbers to look for. Slots 0 to 4 of each row hold the icon,
    ''' the displayed part number, the status text (field 6 of GetPnInfo), the quantity and the
    ''' description.
    ''' </summary>
    Public Sub searchallboms(ByRef grdout As System.Windows.Forms.DataGridView, ByVal searchlist As ListBox)
        ' With On Error Resume Next, a call that fails moves on to the next statement instead of
        ' ending the search.
        On Error Resume Next
        ' cancelflag is cleared here and tested only at the start of each file, so a cancel takes
        ' effect before the next file is read.
        cancelflag = False
        searchinprogress = True
        Text1.Text = UCase$(Text1.Text)
        Text1.Enabled = False
        Label2.Text = "Used in BOMS:"
        cmdSearch.Enabled = False
        cmdCancel.Text = "Cancel"
        ' One array is reused for every grid row: each Rows.Add builds a new row from its current
        ' contents, and slot 0 is reassigned only when ShowPartsIcons is set.
        Dim row(0 To 5) As Object
        Dim i As Integer
        Dim j As Integer
        Dim WpnP As String
        Dim WpnRev As String
        Dim WpnOnlyRev As String
        Dim tmppn As String
        Dim WpnPS As String
        Dim WpnS As String
        Dim WfoundRef As String
        Dim quantity As String
        Dim entryCount As Integer
        ' What entryCount counts depends on the mode: matching lines in quantity mode, BOM rows in
        ' range mode, and added rows in single-part mode. The completion message reports it.
        entryCount = 0

        ' Shows the wait cursor and lets the form repaint before the long scan starts.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        File1.Path = NetworkDrive & "boms\"
        ' The maximum comes from File1's item count, while the loop enumerates *.BOM files
        ' directly; the guard before each increment keeps Value from passing Maximum if the two
        ' counts differ.
        ProgBar.Maximum = File1.Items.Count
        ProgBar.Value = 0
        ' A file named just ".BOM" would match the *.BOM pattern, so it is deleted before the
        ' enumeration starts and is never read.
        If System.IO.File.Exists(NetworkDrive & "boms\" & ".BOM") = True Then
            System.IO.File.Delete(NetworkDrive & "boms\" & ".BOM")
        End If

        Dim filenames As String()
        Dim file1a As String
        Dim file1pn As String
        Dim inserted As Boolean
        inserted = False
        lblSearch.Text = "Searching BOMs..."
        ' Only the top level of the boms folder is scanned; subfolders are ignored.
        For Each file1a In My.Computer.FileSystem.GetFiles _
            (NetworkDrive & "boms\", _
            Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.BOM")

            If cancelflag = True Then
                ' inserted is used here as the "cancelled" marker that selects the final status
                ' message.
                inserted = True
                Exit For
            End If
            Dim boolFirstEntry As Boolean
            ' Reset for every file, so each BOM gets its own row before its first displayed
            ' matching part.
            boolFirstEntry = True
            filenames = New String() {}
            ' The whole file is read into memory; field 1 of each line is taken as the part number
            ' and field 2 as the quantity.
            filenames = IO.File.ReadAllLines(file1a)
            For i = 0 To filenames.GetLength(0) - 1

                'find the part number
                tmppn = GetLineArg(filenames(i), 1)
                If Me.chkqty.CheckState = CheckState.Checked Then
                    'if checking for a quantity then check only parts in boms that match this qty
                    quantity = GetLineArg(filenames(i), 2)
                    ' Val converts leading numeric text, so "4" and "4.00" both equal a WhereQty
                    ' of 4; an empty or non-numeric field gives 0 and matches only when WhereQty
                    ' is 0.
                    If Val(quantity) = WhereQty Then 'match qty so display all info
                        ' The BOM's own part number is derived from its file name, with the folder
                        ' and extension stripped.
                        file1pn = ConverDocToPN(getfilefrompath(GetFileWithoutExtension(file1a)))
                        WfoundRef = ConverDocToPN(tmppn)
                        WpnP = GetLineArg(GetPnInfo(WfoundRef), 6)
                        WpnS = GetLineArg(GetPnInfo(file1pn), 6)
                        ' With IncludeRev the full converted numbers are shown; otherwise root
                        ' plus a rev label, e.g. root "1234" and rev "B" give "1234, Rev B", and
                        ' an empty rev gives "1234, No rev".
                        If IncludeRev Then
                            WpnOnlyRev = file1pn
                            WpnPS = WfoundRef
                        Else
                            WpnRev = GetPNRev(file1pn)
                            If WpnRev = "" Then
                                WpnRev = ", No rev"
                            Else
                                WpnRev = ", Rev " & WpnRev
                            End If
                            WpnOnlyRev = GetPNRoot(file1pn) & WpnRev
                            WpnRev = GetPNRev(WfoundRef)
                            If WpnRev = "" Then
                                WpnRev = ", No rev"
                            Else
                                WpnRev = ", Rev " & WpnRev
                            End If
                            WpnPS = GetPNRoot(WfoundRef) & WpnRev
                        End If
                        'Add the lines to the Grid
                        If boolFirstEntry Then                  'First entry of this BOM into Grid
                            ' Unchecked shows every revision of each assembly; checked keeps only
                            ' BOMs whose part number equals the latest revision of its root.
                            If Me.chkLatest.CheckState = CheckState.Unchecked Then
                                If ShowPartsIcons Then
                                    row(0) = GetGridItemIcon(file1pn) 'Get Part Icon
                                End If
                                row(1) = WpnOnlyRev
                                row(2) = WpnS
                                row(3) = ""
                                row(4) = ReturnDescription(file1pn)
                                grdout.Rows.Add(row)
                                ' Colours only column 1 of the row just added, according to the
                                ' part's status.
                                grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(file1pn))
                                'colour cell depending on status
                                If ShowPartsIcons Then
                                    row(0) = GetGridItemIcon(ConverDocToPN(tmppn)) 'Get Part Icon
                                End If
                                ' The four leading spaces indent the part row under its BOM row.
                                row(1) = "    " & WpnPS
                                row(2) = WpnP
                                row(3) = quantity
                                row(4) = ReturnDescription(WfoundRef)
                                grdout.Rows.Add(row)
                                grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(WfoundRef))
                                boolFirstEntry = False
                                entryCount = entryCount + 1
                            Else    'only the latest revision of each assembly
                                ' If this BOM is not the latest revision, nothing is added and
                                ' boolFirstEntry stays True, so the same test repeats for every
                                ' later matching line in this file.
                                If GetLatestRevPN(GetPNRoot(file1pn)) = file1pn Then
                                    If ShowPartsIcons Then
                                        row(0) = GetGridItemIcon(file1pn) 'Get Part Icon
                                    End If
                                    row(1) = WpnOnlyRev
                                    row(2) = WpnS
                                    row(3) = ""
                                    row(4) = ReturnDescription(file1pn)
                                    grdout.Rows.Add(row)
                                    grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(file1pn))
                                    'colour cell depending on status
                                    If ShowPartsIcons Then
                                        row(0) = GetGridItemIcon(ConverDocToPN(tmppn)) 'Get Part Icon
                                    End If
                                    row(1) = "    " & WpnPS
                                    row(2) = WpnP
                                    row(3) = quantity
                                    row(4) = ReturnDescription(WfoundRef)
                                    grdout.Rows.Add(row)
                                    grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(WfoundRef))
                                    boolFirstEntry = False
                                    entryCount = entryCount + 1
                                End If
                            End If
                        Else            'displaying additional bom segments of an assembly
                            ' Later matches in the same BOM add only the indented part row,
                            ' because the BOM row is already shown.
                            If Me.chkLatest.CheckState = CheckState.Unchecked Then
                                If ShowPartsIcons Then
                                    row(0) = GetGridItemIcon(ConverDocToPN(tmppn)) 'Get Part Icon
                                End If
                                row(1) = "    " & WpnPS
                                row(2) = WpnP
                                row(3) = quantity
                                row(4) = ReturnDescription(WfoundRef)
                                grdout.Rows.Add(row)
                                grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(WfoundRef))
                                boolFirstEntry = False
                                entryCount = entryCount + 1
                            Else
                                If GetLatestRevPN(GetPNRoot(file1pn)) = file1pn Then
                                    If ShowPartsIcons Then
                                        row(0) = GetGridItemIcon(ConverDocToPN(tmppn)) 'Get Part Icon
                                    End If
                                    row(1) = "    " & WpnPS
                                    row(2) = WpnP
                                    row(3) = quantity
                                    row(4) = ReturnDescription(WfoundRef)
                                    grdout.Rows.Add(row)
                                    grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(WfoundRef))
                                    boolFirstEntry = False
                                    entryCount = entryCount + 1
                                End If
                            End If
                        End If

                    End If
                Else 'not searching for qty so check part number.
                    ' Every list item is compared, as text, with the raw part field of the line,
                    ' before that field is converted.
                    For j = 0 To searchlist.Items.Count - 1
                        If searchlist.Items.Item(j).ToString = tmppn Then
                            'found PN
                            file1pn = ConverDocToPN(getfilefrompath(GetFileWithoutExtension(file1a)))
                            ' Rows are added only when IsListedPN accepts the BOM's own part
                            ' number.
                            If IsListedPN(file1pn) Then
                                quantity = GetLineArg(filenames(i), 2)
                                WpnS = GetLineArg(GetPnInfo(file1pn), 6)
                                If IncludeRev Then
                                    WpnOnlyRev = file1pn
                                Else
                                    WpnRev = GetPNRev(file1pn)
                                    If WpnRev = "" Then
                                        WpnRev = ", No rev"
                                    Else
                                        WpnRev = ", Rev " & WpnRev
                                    End If
                                    WpnOnlyRev = GetPNRoot(file1pn) & WpnRev
                                End If
                                ' tmppn now holds the converted form, and the remaining iterations
                                ' of the j loop compare the list items against this converted
                                ' value.
                                tmppn = ConverDocToPN(tmppn)
                                WpnP = GetLineArg(GetPnInfo(tmppn), 6)
                                If IncludeRev Then
                                    WpnPS = tmppn
                                Else
                                    WpnRev = GetPNRev(tmppn)
                                    If WpnRev = "" Then
                                        WpnRev = ", No rev"
                                    Else
                                        WpnRev = ", Rev " & WpnRev
                                    End If
                                    WpnPS = GetPNRoot(tmppn) & WpnRev
                                End If
                                ' Range mode adds the BOM row plus indented part rows, as quantity
                                ' mode does. entryCount rises only when the BOM row is added, so
                                ' the message counts BOMs, not parts.
                                If Me.chkRange.CheckState = CheckState.Checked Then
                                    If boolFirstEntry Then
                                        If Me.chkLatest.CheckState = CheckState.Unchecked Then
                                            If ShowPartsIcons Then
                                                row(0) = GetGridItemIcon(file1pn) 'Get Part Icon
                                            End If
                                            row(1) = WpnOnlyRev
                                            row(2) = WpnS
                                            row(3) = ""
                                            row(4) = ReturnDescription(file1pn)
                                            grdout.Rows.Add(row)
                                            grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(file1pn))
                                            'colour cell depending on status
                                            entryCount = entryCount + 1
                                            If ShowPartsIcons Then
                                                row(0) = GetGridItemIcon(tmppn) 'Get Part Icon
                                            End If
                                            row(1) = "    " & WpnPS
                                            row(2) = WpnP
                                            row(3) = quantity
                                            row(4) = ReturnDescription(tmppn)
                                            grdout.Rows.Add(row)
                                            grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(tmppn))
                                            boolFirstEntry = False
                                        Else    'only the latest revision of each assembly
                                            If GetLatestRevPN(GetPNRoot(file1pn)) = file1pn Then
                                                If ShowPartsIcons Then
                                                    row(0) = GetGridItemIcon(file1pn) 'Get Part Icon
                                                End If
                                                row(1) = WpnOnlyRev
                                                row(2) = WpnS
                                                row(3) = ""
                                                row(4) = ReturnDescription(file1pn)
                                                grdout.Rows.Add(row)
                                                grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(file1pn))
                                                'colour cell depending on status
                                                entryCount = entryCount + 1
                                                If ShowPartsIcons Then
                                                    row(0) = GetGridItemIcon(tmppn) 'Get Part Icon
                                                End If
                                                row(1) = "    " & WpnPS
                                                row(2) = WpnP
                                                row(3) = quantity
                                                row(4) = ReturnDescription(tmppn)
                                                grdout.Rows.Add(row)
                                                grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(tmppn))
                                                boolFirstEntry = False
                                            End If
                                        End If
                                    Else            'displaying additional bom segments of an assembly
                                        If Me.chkLatest.CheckState = CheckState.Unchecked Then
                                            If ShowPartsIcons Then
                                                row(0) = GetGridItemIcon(tmppn) 'Get Part Icon
                                            End If
                                            row(1) = "    " & WpnPS
                                            row(2) = WpnP
                                            row(3) = quantity
                                            row(4) = ReturnDescription(tmppn)
                                            grdout.Rows.Add(row)
                                            grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(tmppn))
                                            boolFirstEntry = False
                                        Else
                                            If GetLatestRevPN(GetPNRoot(file1pn)) = file1pn Then
                                                If ShowPartsIcons Then
                                                    row(0) = GetGridItemIcon(tmppn) 'Get Part Icon
                                                End If
                                                row(1) = "    " & WpnPS
                                                row(2) = WpnP
                                                row(3) = quantity
                                                row(4) = ReturnDescription(tmppn)
                                                grdout.Rows.Add(row)
                                                grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(tmppn))
                                                boolFirstEntry = False
                                            End If
                                        End If
                                        If j = searchlist.Items.Count - 1 Then Exit For
                                    End If
                                Else
                                    'checking only for part num (not range) so just display this pn
                                    If Me.chkLatest.CheckState = CheckState.Unchecked Then
                                        If ShowPartsIcons Then
                                            row(0) = GetGridItemIcon(file1pn) 'Get Part Icon
                                        End If
                                        row(1) = WpnOnlyRev
                                        row(2) = WpnS
                                        row(3) = quantity
                                        row(4) = ReturnDescription(file1pn)
                                        grdout.Rows.Add(row)
                                        grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(file1pn))
                                        'colour cell depending on status
                                        entryCount = entryCount + 1
                                    Else
                                        ' The same latest-revision filter as above: BOMs that are
                                        ' not the latest revision add nothing.
                                        If GetLatestRevPN(GetPNRoot(file1pn)) = file1pn Then
                                            If ShowPartsIcons Then
                                                row(0) = GetGridItemIcon(file1pn) 'Get Part Icon
                                            End If
                                            row(1) = WpnOnlyRev
                                            row(2) = WpnS
                                            row(3) = quantity
                                            row(4) = ReturnDescription(file1pn)
                                            grdout.Rows.Add(row)
                                            grdout.Item(1, grdout.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(file1pn))
                                            'colour cell depending on status
                                            entryCount = entryCount + 1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next j
                End If
            Next i
            ' The bar advances once per file read, whether or not that file produced any rows.
            If ProgBar.Value < ProgBar.Maximum Then
                ProgBar.Value = ProgBar.Value + 1
            End If

            ' Lets a Cancel click and repaints be processed between files; without it cancelflag
            ' could not change during the loop.
            System.Windows.Forms.Application.DoEvents()
        Next file1a
        ' Restores the cursor before the status text is written, whether the search finished or
        ' was cancelled.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If inserted = False Then
            If chkqty.CheckState = CheckState.Checked Then
                ' Str gives positive numbers a leading space (Str(3) is " 3"), which Trim removes
                ' before the count goes into the message.
                lblSearch.Text = "Search Complete.  " & Trim(Str(entryCount)) & " instances of Qty '" & Me.Text1.Text & "' found in BOMs."
            Else
                ' The message for a finished search follows the mode that was active: quantity,
                ' range, or single part number.
                If chkRange.CheckState = CheckState.Checked Then
                    lblSearch.Text = "Search Complete.  '" & Me.Text1.Text & " to " & txtPNrange.Text & " 'found in " & Trim(Str(entryCount)) & " BOMs."
                Else
                    lblSearch.Text = "Search Complete.  '" & Me.Text1.Text & " 'found in " & Trim(Str(entryCount)) & " BOMs."
                End If
            End If
        Else
            lblSearch.Text = "Search Cancelled."
            ' After a cancel the bar goes back to empty instead of showing partial progress.
            ProgBar.Value = 0
        End If
        ' Re-enables the controls that were locked at the start and clears searchinprogress so
        ' other code sees the search has ended.
        cmdSearch.Enabled = True
        Text1.Enabled = True
        cmdCancel.Text = "Exit"
        searchinprogress = False
    End Sub

    ''' <summary>
    ''' Checking All BOMs unchecks the other three selection boxes and shows the latest-only option.
    ''' Any change of state clears the last status message.
    ''' </summary>
    Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAllBOMs.CheckStateChanged
        On Error Resume Next
        If Me.chkAllBOMs.CheckState = CheckState.Checked Then
            Check2.CheckState = CheckState.Unchecked
            Check3.CheckState = CheckState.Unchecked
            Check4.CheckState = CheckState.Unchecked
            chkLatest.Visible = True
        End If
        lblSearch.Text = ""
    End Sub

    ''' <summary>
    ''' Pressing F1 while the checkbox has focus opens the user help.
    ''' </summary>
    Private Sub Check1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkAllBOMs.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
    End Sub

    ''' <summary>
    ''' Each mouse move over the checkbox sets HelpID to "WhereUsedUtility" for later help requests.
    ''' </summary>
    Private Sub Check1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkAllBOMs.MouseMove
        On Error Resume Next
        HelpID = "WhereUsedUtility"
    End Sub

    Private Sub Check1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkAllBOMs.MouseUp
        On Error Resume Next
        ' Unchecked is 0, so the sum is 0 only when all four boxes are unchecked, e.g. 0+0+0+0;
        ' All BOMs is then re-checked so at least one selection stays set.
        If chkAllBOMs.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState = 0 Then chkAllBOMs.CheckState = CheckState.Checked
    End Sub
End Class
