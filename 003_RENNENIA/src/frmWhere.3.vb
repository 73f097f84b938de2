' Handles the search button of a form by running one of three kinds of search, chosen by the
' selected tab, and fills GridWhr with one row per hit. The first tab is a where-used search: it
' expands each product's BOM into an indented assembly tree and lists the chain from each product
' down to every BOM that contains the searched P/N. The second tab matches the value in cmbList
' against compliance, assignment, ECO, unit-of-measure, status or source-code data. The third tab
' searches part files, supplier files, descriptions and notes for one or two text terms. Long
' loops call DoEvents and stop when cancelflag turns True, and every path that does not return
' early meets the shared reset at jumphere.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmWhere
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Setting CheckState back to 0 raises this event again, so the search body runs inside that
    ''' nested call while the outer call only unchecks the button and leaves. The button therefore
    ''' acts as a push button.
    ''' </summary>
    Private Sub cmdSearch_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSearch.CheckStateChanged
        ' In the BOM tree pass, p counts the rows inserted into lstSearch during the current
        ' level, pos is a parent's current row there, and indent/indent2 are space counts read
        ' with GetIndents.
        Dim p, A, indent, indent2, pos, J As Integer
        Dim ky, Fln, l As String
        ' Row buffer for GridWhr.Rows.Add: slot 0 is the icon, 1 the shown P/N text, 4 the
        ' description and 5 the bare P/N. The array is reused for every row and never cleared, so
        ' a slot not written on a path keeps the previous row's value.
        Dim vaData(5) As Object
        ' A statement that raises an error is skipped and the handler carries on with the next
        ' one, so a failed load or lookup leaves its variables and lists as they were.
        On Error Resume Next
        ' Only the transition back to 0 searches. The reset below raises the event again with
        ' CheckState = 0.
        If cmdSearch.CheckState = 1 Then
            cmdSearch.CheckState = 0
            Exit Sub
        End If
        ' Cleared at the start so that a cancel from an earlier search cannot stop this one at its
        ' first check.
        cancelflag = False
        Dim attrib As PDM1.PARTATTRIB
        Dim line As String
        Dim skipcats As Boolean
        ' True means the duplicate-row pass near the end runs. The category where-used path and
        ' the text tab set it to False.
        skipcats = True
        ProgBar.Value = 0
        ' Keeps a second search from starting until the reset at jumphere enables the button
        ' again.
        cmdSearch.Enabled = False

        lblSearch.Text = ""

        Dim Fl As String
        Dim done2 As Boolean
        Dim ln As String
        Dim str_Renamed As Integer
        Dim Fln2 As String
        Dim I, In_Renamed, Fln3 As Integer

        Dim stp, strt As String
        Dim num As Short
        Dim Desc, rev, stat As String
        Dim skey As String = ""
        cmdCancel.Text = "Cancel"

        ' Read inside the category loop. If it turns False there, the handler returns at once.
        searchinprogress = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Each search starts from an empty grid. The duplicate pass and the status messages count
        ' only this run's rows.
        GridWhr.Rows.Clear()

        If TabStrip1.SelectedTab.Name = TabPage1.Name Then
            ' The P/N box is normalised to trimmed upper case before any P/N in it is used or
            ' shown in messages.
            Text1.Text = UCase(Trim(Text1.Text))
            If chkqty.CheckState = 1 Then
                ' Val reads the leading number of the text and gives 0 when the text does not
                ' start with one.
                WhereQty = Val(Text1.Text)
            End If

            If chkAllBOMs.CheckState = 1 Then    ' we are searching all BOMs within a P/N range

                If chkRange.CheckState = 1 Then 'searching all BOMs within the entire P/N range
                    ' Fills lstRange with the P/Ns from WhereKey to WhereKey2. An empty list means
                    ' nothing to search, so control goes straight to the reset.
                    GetPNRangeList(WhereKey, WhereKey2, lstRange, True)
                    If lstRange.Items.Count = 0 Then
                        searchinprogress = False
                        ' Jumping to jumphere skips the duplicate pass and every status message,
                        ' so lblSearch stays blank.
                        GoTo jumphere
                    End If
                Else 'searching all BOMs within the single P/N
                    If chkqty.CheckState = 0 Then    'just search for P/N if we are not searching for qty
                        lstRange.Items.Clear()
                        ' Only the P/N search fills the single-item list here. With the quantity
                        ' box checked, lstRange keeps whatever it already held.
                        lstRange.Items.Add(ConverToDocPN(WhereKey))
                    End If
                End If

                'CALL THE SUBROUTINE THAT WILL SEARCH ALL BOMs WITHIN A P/N RANGE
                searchallboms(GridWhr, lstRange)

                ' After searchallboms, quantity and range searches go straight to the reset. A
                ' plain single-P/N search falls through to the duplicate pass, because skipcats is
                ' still True.
                If chkqty.CheckState = 1 Or chkRange.CheckState = 1 Then GoTo jumphere

            Else
                If Check4.CheckState = 1 Then    'ADDED 01/05/10 IF USER SEARCHES BY JOB # FOR ALL BOMS
                    ' The job search leaves skipcats True, so its rows also pass through the
                    ' duplicate removal.
                    SearchJob()
                Else
                    If chkRange.CheckState = 1 Then 'WE ARE SEARCHING EACH PN BOM IN THE PN RANGE OF THE LISTBOX
                        ' Same range fill as above, with False as the last argument. An empty
                        ' result again ends the search.
                        GetPNRangeList(WhereKey, WhereKey2, lstRange, False)
                        If lstRange.Items.Count = 0 Then
                            searchinprogress = False
                            GoTo jumphere
                        End If
                    Else    'searching just this P/N within a P/N of a BOM, NOT A RANGE
                        lstRange.Items.Clear()
                        ' WhereKey goes in unconverted because the list is compared below against
                        ' P/Ns read from BOM lines.
                        lstRange.Items.Add(WhereKey)
                    End If

                    ' The duplicate pass is turned off here because each result chain repeats its
                    ' ancestor rows. Removing those repeats would break the parent/child order
                    ' that the column-3 pass walks.
                    skipcats = False
                    Label2.Text = "Used in Products:"
                    cmdCancel.Text = "Cancel"
                    ' Locked while the search runs. Re-enabled both after the loops and at
                    ' jumphere.
                    Text1.Enabled = False
                    lstFileSorted.Items.Clear()
                    System.Windows.Forms.Application.DoEvents()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                    ' Check3 collects the P/Ns of every category file, Check2 only those of the
                    ' current category. With neither checked, lstFileSorted stays empty, the loop
                    ' below does nothing, and the "not found" message appears.
                    If Check3.CheckState = 1 Then    'SET BY ROUTINE WHICH INITIATES SEARCH OF ALL CATS
                        Dim ll(0) As String : ll(0) = "*.TXT"
                        ' Only top-level *.TXT files in the Categories folder count. Each category
                        ' name is the upper-cased file name without path or extension.
                        For Each dirr As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\Categories\", FileIO.SearchOption.SearchTopLevelOnly, ll)
                            Fl = UCase(dirr)
                            Fln = getfilefrompath(Fl)
                            Fl = GetFileWithoutExtension(Fln)
                            LoadCategoryPNstoList(Fl, lstFileSorted)
                        Next
                    Else
                        If Check2.CheckState = 1 Then
                            LoadCategoryPNstoList(CurrentCategory, lstFileSorted)
                        End If
                    End If
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                    'start searchinf current list of P/Ns for all BOMs found under the P/N range
                    ProgBar.Maximum = lstFileSorted.Items.Count
                    ' The bar advances once per category P/N, capped at Maximum, so it tracks the
                    ' products being expanded.
                    ProgBar.Value = 0
                    lstFile.Items.Clear()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    ' Each category P/N is treated as a possible top-level product. Its BOM tree
                    ' is built, then searched for the P/Ns in lstRange.
                    For I = 0 To lstFileSorted.Items.Count - 1
                        System.Windows.Forms.Application.DoEvents() 'reqd to allow Cancel btn to work
                        If cancelflag = True Then Exit For
                        ' If searchinprogress was cleared during DoEvents, the handler returns
                        ' here. It resets only the cancel flag, the button and the cursor, and
                        ' never reaches jumphere.
                        If searchinprogress = False Then
                            cancelflag = False
                            cmdSearch.Enabled = True
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            Exit Sub
                        End If
                        lstSearch.Items.Clear()
                        lstFile.Items.Clear()
                        indent2 = 0
                        ' A product is expanded only when fdir returns a non-empty name for its
                        ' BOM file. A P/N without a BOM adds nothing and leaves lstSearch empty.
                        Fl = NetworkDrive & "boms\" & ConverToDocPN(getpnfromline(lstFileSorted.Items(I).ToString)) & ".BOM"
                        Fln = UCase(fdir(Fl))
                        If Fln <> "" Then
                            ' The found file name, upper-cased and without ".BOM", is turned back
                            ' into the P/N that becomes the tree's root row.
                            ln = VB.Left(Fln, Len(Fln) - Len(".BOM"))
                            Fln = ConverDocToPN(ln)

                            ' lstFile is the work list for the current tree level. Each entry is
                            ' "name*row", where row is that entry's index in lstSearch when the
                            ' entry was added.
                            lstFile.Items.Add(Fln & "*" & Trim(Str(0)))
                            indent2 = 2
                            lstSearch.Items.Add(Fln)
                            lblSearch.Text = "Searching BOM: " & Fln
                            lblSearch.Refresh()
                            str_Renamed = 0 ' 01/05/10
                            p = 0 ' 01/05/10
                            ' Breadth-first expansion. Example: root R at row 0 has sub-assemblies
                            ' X and Y, which go to rows 1 and 2. In the next pass X's child Z is
                            ' inserted at row 2. For Y, pos becomes p (1) plus its stored row (2),
                            ' giving 3, which is where Y now sits.
                            Do
                                A = lstFile.Items.Count
                                If A > 0 Then
                                    For In_Renamed = 0 To A - 1
                                        ' The stored row is the text after "*". Adding p corrects
                                        ' it for the rows inserted earlier in this pass. This
                                        ' works because the work list stays in lstSearch order, so
                                        ' every earlier insertion lies above this parent.
                                        pos = p + CInt(Val(VB.Right(lstFile.Items(In_Renamed).ToString, Len(lstFile.Items(In_Renamed)) - InStr(lstFile.Items(In_Renamed).ToString, "*"))))
                                        Fln = VB.Left(lstFile.Items(In_Renamed).ToString, InStr(lstFile.Items(In_Renamed).ToString, "*") - 1)
                                        ' A child is indented two spaces more than its parent.
                                        ' GetIndents reads the untrimmed name before Trim strips
                                        ' the spaces.
                                        indent2 = GetIndents(Fln) + 2
                                        Fln = Trim(Fln)
                                        LoadBOMfile(Fln, lstBOM)
                                        str_Renamed = 0
                                        For Fln3 = 0 To lstBOM.Items.Count - 1
                                            Fl = lstBOM.Items(Fln3).ToString
                                            skey = GetBOMLinePN(Fl)
                                            ' Only lines whose P/N has its own BOM are kept, so
                                            ' lstSearch holds only assemblies. Plain parts are
                                            ' found later by reading each assembly's BOM lines.
                                            If BOMexists(skey) Then
                                                ' Children go directly under their parent, in BOM
                                                ' order, at pos+1, pos+2 and so on. When that row
                                                ' would be past the end, the child is appended
                                                ' instead.
                                                If pos + str_Renamed < lstSearch.Items.Count Then
                                                    lstSearch.Items.Insert(pos + 1 + str_Renamed, Space(indent2) & skey)
                                                Else
                                                    lstSearch.Items.Add(Space(indent2) & skey)
                                                End If
                                                ' Each new child joins the work list with its
                                                ' current row, ready to be expanded in the next
                                                ' pass.
                                                lstFile.Items.Add(Space(indent2) & skey & "*" & Trim(Str(pos + 1 + str_Renamed)))
                                                p = p + 1
                                                str_Renamed = str_Renamed + 1
                                            End If
                                        Next Fln3
                                    Next In_Renamed
                                    ' The A entries just expanded are always at the front of the
                                    ' list, so removing index 0 A times leaves only the children
                                    ' added in this pass.
                                    For In_Renamed = 0 To A - 1
                                        lstFile.Items.RemoveAt(0)
                                    Next In_Renamed
                                    lstSearch.Refresh()
                                    ' p counts insertions per level, so it starts again at 0 for
                                    ' the next pass.
                                    p = 0
                                    ' The loop ends after a level produces no new sub-assemblies.
                                    If lstFile.Items.Count > 0 Then
                                    Else : Exit Do
                                    End If
                                Else : Exit Do
                                End If
                            Loop

                        End If

                        ' Walks the tree bottom-up. For each assembly whose BOM lists a P/N from
                        ' lstRange, it writes that assembly's ancestor chain to the grid.
                        For A = lstSearch.Items.Count - 1 To 0 Step -1
                            ' A is saved here and restored before Next A, so the row index the
                            ' loop continues from is the one saved at the top of this pass.
                            str_Renamed = A
                            Fln = Trim(lstSearch.Items(A).ToString)
                            LoadBOMfile(Fln, lstBOM)
                            l = ""
                            For Fln3 = 0 To lstBOM.Items.Count - 1
                                Fl = lstBOM.Items(Fln3).ToString
                                skey = Trim(GetBOMLinePN(Fl))
                                ' Each BOM line's trimmed P/N is compared with every range entry.
                                ' Any match gives the same chain, because the chain depends only
                                ' on row A.
                                For p = 0 To lstRange.Items.Count - 1
                                    ky = lstRange.Items(p).ToString
                                    If ky = skey Then
                                        skey = lstSearch.Items(A).ToString
                                        indent = GetIndents(skey)
                                        l = skey
                                        J = A
                                        ' Climbs toward the root, taking each row above whose
                                        ' indent is smaller than the last one taken. Example: for
                                        ' rows R, "  X", "    Z", "  Y" and a match in Z, l
                                        ' becomes R, X, Z joined by TB, top first, and the climb
                                        ' stops when indent reaches 0.
                                        Do While indent > 0
                                            J = J - 1
                                            If J < 0 Then Exit Do
                                            skey = lstSearch.Items(J).ToString
                                            indent2 = GetIndents(skey)
                                            If indent2 < indent Then
                                                l = skey & TB & l
                                                indent = indent2
                                            End If
                                        Loop
                                    End If
                                Next p
                            Next Fln3
                            ' An empty l means this assembly's BOM held no searched P/N, so no
                            ' rows are added for it.
                            If l <> "" Then
                                ' NOW ADD ALL ELEMENTS FROM LINES IN THE L VARIABLE TO GRID
                                num = 1
                                ' GetLineArg returns the chain fields one by one, starting at 1.
                                ' The first empty field ends the loop, so every chain becomes
                                ' consecutive grid rows from the top product down.
                                skey = GetLineArg(l, num)
                                Do While skey <> ""
                                    ' get rev stuff
                                    strt = Trim(skey)
                                    ' strt is the bare P/N, which is used for the description,
                                    ' status, icon and column 5. skey keeps the text that is
                                    ' shown.
                                    Desc = ReturnDescription(strt)
                                    ' Without revisions, the shown text is the P/N root plus ",
                                    ' Rev x" or ", No rev", prefixed by the indent left over from
                                    ' the climb above.
                                    If IncludeRev = False Then
                                        rev = GetPNRev(strt)
                                        If rev = "" Then rev = ", No rev" Else rev = ", Rev " & rev
                                        skey = Space(indent) & GetPNRoot(skey) & rev
                                    End If
                                    If ShowPartsIcons = True Then
                                        vaData(0) = GetGridItemIcon(strt)
                                    End If
                                    vaData(1) = skey

                                    vaData(4) = Desc
                                    vaData(5) = strt
                                    GridWhr.Rows.Add(vaData)
                                    ' The P/N cell is coloured from the part's status.
                                    GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(strt))

                                    num = num + 1
                                    skey = GetLineArg(l, num)
                                Loop
                            End If
                            ' Restores the loop index saved at the top of this pass before Next A
                            ' steps down a row.
                            A = str_Renamed
                        Next A

                        ' The guard keeps the value from passing Maximum.
                        If ProgBar.Value < ProgBar.Maximum Then ProgBar.Value = ProgBar.Value + 1
                    Next I

                    ' Bottom-up pass that fills column 3 with the second field of the BOM line
                    ' whose first field equals ky. Each row's column-5 value is loaded as a BOM.
                    ' ky is the value from the row below, reset to WhereKey for the last row or
                    ' when the indent did not shrink.
                    For I = GridWhr.RowCount - 1 To 0 Step -1
                        ' Column 1 gives the indent that separates one chain from the next. Column
                        ' 5 below gives the bare P/N whose BOM is searched.
                        Fln = GridWhr.Rows(I).Cells(1).Value.ToString

                        indent = GetIndents(Fln)

                        Fln = Trim(GridWhr.Rows(I).Cells(5).Value.ToString)
                        LoadBOMfile(Fln, lstBOM)
                        ' Chains are written top first, so the row below has a larger indent only
                        ' when it is this row's child. Otherwise this row is the end of its chain,
                        ' and its BOM is searched for WhereKey itself. indent2 still holds an
                        ' earlier value on the first pass, but the last-row test covers that case.
                        If I = GridWhr.RowCount - 1 Or indent >= indent2 Then ky = WhereKey
                        For p = 0 To lstBOM.Items.Count - 1
                            Fl = lstBOM.Items(p).ToString
                            ' Only the first BOM line whose first field matches is used. With no
                            ' match, column 3 keeps whatever vaData(3) held when the row was
                            ' added.
                            If ky = GetLineArg(Fl, 1) Then
                                GridWhr.Rows(I).Cells(3).Value = GetLineArg(lstBOM.Items(p).ToString, 2)
                                Exit For
                            End If
                        Next p

                        indent2 = indent
                        ' The P/N of this row becomes the key looked up in the BOM of the row
                        ' above.
                        ky = Fln
                    Next I
                    ProgBar.Value = 0

                    'SEARCH COMPLETE
                    If cancelflag = True Then
                        ' The cancel flag is checked after both passes finish, so a cancelled
                        ' search still shows the rows found before the stop.
                        lblSearch.Text = "Search cancelled."
                    Else
                        lblSearch.Text = "Search complete."
                        ' The empty-result message names every category or the current one,
                        ' following the same Check3 choice as the P/N collection above.
                        If GridWhr.Rows.Count < 1 Then
                            If Check3.CheckState = 1 Then
                                lblSearch.Text = lblSearch.Text & "  '" & Text1.Text & "' not found in any Category."
                            Else
                                lblSearch.Text = lblSearch.Text & "  '" & Text1.Text & "' not found in Category '" & CurrentCategory & "'."
                            End If
                        End If
                    End If
                    Text1.Enabled = True

                End If
            End If

        ElseIf TabStrip1.SelectedTab.Name = TabPage3.Name Then ' searching P/N NOTES, DESCR or BOTH
            ' Set True for the text search. The reset at jumphere sets it back to False only when
            ' IncludeRev is False.
            AllowDownrev = True

            ' The duplicate pass is off for this tab, so a file with several matching lines keeps
            ' one row per line.
            skipcats = False
            Text2.Text = UCase(Text2.Text)
            num = 0
            Fln = Trim(Text2.Text)
            Fln2 = ""
            ' The term splits at the first "&" (both words must match, num 1) or, if there is no
            ' "&", at the first "|" (either word, num 2). "&" is tested first, so for "A & B|C"
            ' the second term is "B|C". An empty right side falls back to a single-term search on
            ' the left part.
            If InStr(Fln, "&") > 0 Then
                Fln2 = Trim(GetRightOf(Fln, "&"))
                Fln = Trim(GetLeftOf(Fln, "&"))
                If Fln2 <> "" Then
                    num = 1
                Else : num = 0
                End If
            ElseIf InStr(Fln, "|") > 0 Then
                Fln2 = Trim(GetRightOf(Fln, "|"))
                Fln = Trim(GetLeftOf(Fln, "|"))
                If Fln2 <> "" Then
                    num = 2
                Else : num = 0
                End If
            End If

            ' Each file in the Custom parts folder is named after a P/N. The file's lines are
            ' loaded and matched as upper-case text.
            If Check5.CheckState = 1 Then    'searching CUSTOM PNs
                ' File1 is pointed at the folder only so that its item count can serve as the
                ' progress bar's Maximum.
                File1.Path = NetworkDrive & "parts\" & "Custom\"
                ProgBar.Value = 0
                ProgBar.Maximum = File1.Items.Count
                Fl = NetworkDrive & "parts\" & "Custom\*.*"
                ' fdir with a wildcard gives the first file name and each later ndir call the next
                ' one. An empty string ends the loop.
                stat = UCase(fdir(Fl))
                Do While stat <> ""
                    Fl = NetworkDrive & "parts\" & "Custom\" & stat
                    LoadfiletoList(Fl, frmNull.lstFile)
                    Fl = GetFileWithoutExtension(stat)
                    skey = ConverDocToPN(Fl)
                    lblSearch.Text = "Searching Part Number " & stat & "..."
                    ' Every matching line adds its own row, so a file can appear several times.
                    For I = 0 To frmNull.lstFile.Items.Count - 1
                        line = UCase(frmNull.lstFile.Items(I).ToString)
                        ' num picks the test: 0 means the first term alone, 1 means both terms, 2
                        ' means either term. Matching is a case-insensitive substring test,
                        ' because both sides are upper case.
                        If num = 0 Then
                            If InStr(line, Fln) > 0 Then
                                If ShowPartsIcons = True Then
                                    vaData(0) = GetGridItemIcon(skey)
                                End If
                                vaData(1) = DisplayPN(skey)
                                vaData(4) = ReturnDescription(skey)
                                GridWhr.Rows.Add(vaData)
                                GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(skey))
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        ElseIf num = 1 Then
                            If InStr(line, Fln) > 0 And InStr(line, Fln2) > 0 Then
                                If ShowPartsIcons = True Then
                                    vaData(0) = GetGridItemIcon(skey)
                                End If
                                vaData(1) = DisplayPN(skey)
                                vaData(4) = ReturnDescription(skey)
                                GridWhr.Rows.Add(vaData)
                                GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(skey))
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        ElseIf num = 2 Then
                            If InStr(line, Fln) > 0 Or InStr(line, Fln2) > 0 Then
                                If ShowPartsIcons = True Then
                                    vaData(0) = GetGridItemIcon(skey)
                                End If
                                vaData(1) = DisplayPN(skey)
                                vaData(4) = ReturnDescription(skey)
                                GridWhr.Rows.Add(vaData)
                                GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(skey))
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        End If
                    Next I
                    ' One step per file, capped at Maximum.
                    If ProgBar.Value < ProgBar.Maximum Then ProgBar.Value = ProgBar.Value + 1
                    stat = UCase(ndir)
                    ' Cancel is checked once per file, after the whole file has been scanned.
                    If cancelflag = True Then Exit Do
                Loop
            End If

            ' Same scan as the custom parts, run over the Supply parts folder. Both can run in one
            ' search, and their rows add to the same grid.
            If Check6.CheckState = 1 Then    'searching Supply PNs
                File1.Path = NetworkDrive & "parts\" & "Supply\"
                ProgBar.Value = 0
                ProgBar.Maximum = File1.Items.Count
                Fl = NetworkDrive & "parts\" & "Supply\*.*"
                stat = UCase(fdir(Fl))
                Do While stat <> ""
                    Fl = NetworkDrive & "parts\" & "Supply\" & stat
                    LoadfiletoList(Fl, frmNull.lstFile)
                    Fl = GetFileWithoutExtension(stat)
                    skey = ConverDocToPN(Fl)
                    lblSearch.Text = "Searching Part Number " & stat & "..."
                    For I = 0 To frmNull.lstFile.Items.Count - 1
                        line = UCase(frmNull.lstFile.Items(I).ToString)
                        If num = 0 Then
                            If InStr(line, Fln) > 0 Then
                                If ShowPartsIcons = True Then
                                    vaData(0) = GetGridItemIcon(skey)
                                End If
                                vaData(1) = DisplayPN(skey)
                                vaData(4) = ReturnDescription(skey)
                                GridWhr.Rows.Add(vaData)
                                GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(skey))
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        ElseIf num = 1 Then
                            If InStr(line, Fln) > 0 And InStr(line, Fln2) > 0 Then
                                If ShowPartsIcons = True Then
                                    vaData(0) = GetGridItemIcon(skey)
                                End If
                                vaData(1) = DisplayPN(skey)
                                vaData(4) = ReturnDescription(skey)
                                GridWhr.Rows.Add(vaData)
                                GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(skey))
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        ElseIf num = 2 Then
                            If InStr(line, Fln) > 0 Or InStr(line, Fln2) > 0 Then
                                If ShowPartsIcons = True Then
                                    vaData(0) = GetGridItemIcon(skey)
                                End If
                                vaData(1) = DisplayPN(skey)
                                vaData(4) = ReturnDescription(skey)
                                GridWhr.Rows.Add(vaData)
                                GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(skey))
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        End If
                    Next I
                    If ProgBar.Value < ProgBar.Maximum Then ProgBar.Value = ProgBar.Value + 1
                    stat = UCase(ndir)
                    If cancelflag = True Then Exit Do
                Loop
            End If

            ' Supplier files are scanned the same way. A hit shows the supplier file name instead
            ' of a P/N.
            If Check7.CheckState = 1 Then    'searching supplier PNs
                File1.Path = NetworkDrive & "Suppliers\"
                ProgBar.Value = 0
                ProgBar.Maximum = File1.Items.Count

                Fl = NetworkDrive & "Suppliers\*.*"
                stat = UCase(fdir(Fl))
                Do While stat <> ""
                    Fl = NetworkDrive & "Suppliers\" & stat

                    LoadfiletoList(Fl, frmNull.lstFile)

                    ' stat is overwritten with the name without its extension for display. ndir
                    ' continues the listing from fdir regardless of stat.
                    stat = GetFileWithoutExtension(stat)
                    lblSearch.Text = "Searching Supplier " & stat & "..."
                    For I = 0 To frmNull.lstFile.Items.Count - 1
                        line = UCase(frmNull.lstFile.Items(I).ToString)
                        If num = 0 Then
                            If InStr(line, Fln) > 0 Then
                                Fl = "Name="
                                ' Column 4 gets the file's "Name=" value, which LoadStrParam reads
                                ' from the lines already loaded into frmNull.lstFile.
                                skey = LoadStrParam(Fl, frmNull.lstFile)
                                If ShowPartsIcons = True Then
                                    vaData(0) = ImageList1.Images.Item(2)
                                End If
                                vaData(1) = "Supplier: " & stat
                                vaData(4) = skey
                                GridWhr.Rows.Add(vaData)
                                ' Suppliers have no part status, so the cell is plain white
                                ' instead of a status colour.
                                GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = Color.White
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        ElseIf num = 1 Then
                            If InStr(line, Fln) > 0 And InStr(line, Fln2) > 0 Then
                                Fl = "Name="
                                skey = LoadStrParam(Fl, frmNull.lstFile)
                                If ShowPartsIcons = True Then
                                    vaData(0) = ImageList1.Images.Item(2)
                                End If
                                vaData(1) = "Supplier: " & stat
                                vaData(4) = skey
                                GridWhr.Rows.Add(vaData)
                                GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = Color.White
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        ElseIf num = 2 Then
                            If InStr(line, Fln) > 0 Or InStr(line, Fln2) > 0 Then
                                Fl = "Name="
                                skey = LoadStrParam(Fl, frmNull.lstFile)
                                If ShowPartsIcons = True Then
                                    vaData(0) = ImageList1.Images.Item(2)
                                End If
                                vaData(1) = "Supplier: " & stat
                                vaData(4) = skey
                                GridWhr.Rows.Add(vaData)
                                GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = Color.White
                                System.Windows.Forms.Application.DoEvents()
                            End If
                        End If
                    Next I
                    If ProgBar.Value < ProgBar.Maximum Then ProgBar.Value = ProgBar.Value + 1
                    stat = UCase(ndir)
                    If cancelflag = True Then Exit Do
                Loop

            End If

            ' Searches the description (Check12), the notes (Check13) or both, over every part
            ' under each prefix in lstPrefixes. With both checked, a part that matches in each
            ' gets two rows.
            If Check12.CheckState = 1 Or Check13.CheckState = 1 Then 'search full part by prefix
                File1.Path = NetworkDrive & "parts\"
                ' Maximum is the number of files in the parts folder, but the bar steps once per
                ' prefix, so it may stop short of full.
                ProgBar.Maximum = File1.Items.Count

                For I = 0 To lstPrefixes.Items.Count - 1
                    stp = GetPNPrfx(lstPrefixes.Items(I).ToString)
                    If IncludeRev = False Then AllowDownrev = True
                    ' The prefix's parts are loaded into lstParts, and each line's P/N is then
                    ' looked up with GetPartAttribs.
                    LoadPrefixtoList(stp, lstParts, True)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    For In_Renamed = 0 To lstParts.Items.Count - 1
                        If IncludeRev = True Then
                            attrib = GetPartAttribs(getpnfromline(lstParts.Items(In_Renamed).ToString))
                        Else
                            attrib = GetPartAttribs(getpnfromline(lstParts.Items(In_Renamed).ToString))
                        End If
                        lblSearch.Text = "Searching P/N " & DisplayPN(attrib.pn) & "..."
                        ' Description and notes are compared after upper-casing with UCase, and
                        ' the terms are already upper case.
                        If Check12.CheckState = 1 Then
                            If num = 0 Then 'LOOKING ON DESCRIPTION
                                If InStr(UCase(attrib.desc), Fln) > 0 Then
                                    If ShowPartsIcons = True Then
                                        vaData(0) = GetGridItemIcon(attrib.pn)
                                    End If
                                    vaData(1) = DisplayPN(attrib.pn)
                                    vaData(4) = attrib.desc
                                    GridWhr.Rows.Add(vaData)
                                    GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(attrib.status)
                                    System.Windows.Forms.Application.DoEvents()
                                End If

                            ElseIf num = 1 Then 'AND
                                If InStr(UCase(attrib.desc), Fln) > 0 And InStr(UCase(attrib.desc), Fln2) > 0 Then
                                    If ShowPartsIcons = True Then
                                        vaData(0) = GetGridItemIcon(attrib.pn)
                                    End If
                                    vaData(1) = DisplayPN(attrib.pn)
                                    vaData(4) = attrib.desc
                                    GridWhr.Rows.Add(vaData)
                                    GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(attrib.status)
                                    System.Windows.Forms.Application.DoEvents()
                                End If

                            ElseIf num = 2 Then 'OR
                                If InStr(UCase(attrib.desc), Fln) > 0 Or InStr(UCase(attrib.desc), Fln2) > 0 Then
                                    If ShowPartsIcons = True Then
                                        vaData(0) = GetGridItemIcon(attrib.pn)
                                    End If
                                    vaData(1) = DisplayPN(attrib.pn)
                                    vaData(4) = attrib.desc
                                    GridWhr.Rows.Add(vaData)
                                    GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(attrib.status)
                                    System.Windows.Forms.Application.DoEvents()
                                End If
                            End If
                        End If
                        If Check13.CheckState = 1 Then
                            If num = 0 Then 'LOOKING ON NOTES
                                If InStr(UCase(attrib.note), Fln) > 0 Then
                                    If ShowPartsIcons = True Then
                                        vaData(0) = GetGridItemIcon(attrib.pn)
                                    End If
                                    vaData(1) = DisplayPN(attrib.pn)
                                    ' A notes match still shows the description in column 4.
                                    vaData(4) = attrib.desc
                                    GridWhr.Rows.Add(vaData)
                                    GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(attrib.status)
                                    System.Windows.Forms.Application.DoEvents()
                                End If

                            ElseIf num = 1 Then 'AND
                                If InStr(UCase(attrib.note), Fln) > 0 And InStr(UCase(attrib.note), Fln2) > 0 Then
                                    If ShowPartsIcons = True Then
                                        vaData(0) = GetGridItemIcon(attrib.pn)
                                    End If
                                    vaData(1) = DisplayPN(attrib.pn)
                                    vaData(4) = attrib.desc
                                    GridWhr.Rows.Add(vaData)
                                    GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(attrib.status)
                                    System.Windows.Forms.Application.DoEvents()
                                End If

                            ElseIf num = 2 Then 'OR
                                If InStr(UCase(attrib.note), Fln) > 0 Or InStr(UCase(attrib.note), Fln2) > 0 Then
                                    If ShowPartsIcons = True Then
                                        vaData(0) = GetGridItemIcon(attrib.pn)
                                    End If
                                    vaData(1) = DisplayPN(attrib.pn)
                                    vaData(4) = attrib.desc
                                    GridWhr.Rows.Add(vaData)
                                    GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(attrib.status)
                                    System.Windows.Forms.Application.DoEvents()
                                End If
                            End If
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        ' Cancel is checked after every part, and again after each prefix so the
                        ' outer loop also stops.
                        If cancelflag = True Then Exit For
                    Next In_Renamed
                    If ProgBar.Value < ProgBar.Maximum Then ProgBar.Value = ProgBar.Value + 1
                    If cancelflag = True Then Exit For
                Next I
            End If

            ' The found count is the number of grid rows, which can exceed the number of distinct
            ' parts, because this tab keeps duplicates.
            If cancelflag = True Then
                lblSearch.Text = "Search Cancelled."
                ProgBar.Value = 0
            Else
                If GridWhr.Rows.Count > 0 Then
                    lblSearch.Text = "Search Complete.  '" & Text2.Text & "' found in " & Trim(Str(GridWhr.Rows.Count)) & " Part Numbers."
                Else : lblSearch.Text = "Search Complete.  '" & Text2.Text & "' not found in any Part Number."
                End If
            End If


        ElseIf TabStrip1.SelectedTab.Name = TabPage2.Name Then
            ' The value searched for on this tab is cmbList.Text, compared without regard to case.
            AllowDownrev = True

            ' In the compliance and assignment files each file is named after a P/N. A part
            ' matches when any whole line, not trimmed, equals the chosen value.
            If Check10.CheckState = 1 Then     'compliance searchinf
                File1.Path = NetworkDrive & "CONFIG\" & "Compliances\"
                ProgBar.Maximum = File1.Items.Count
                Fl = NetworkDrive & "CONFIG\" & "Compliances\*.*"
                stat = UCase(fdir(Fl))
                Do While stat <> ""
                    Fl = NetworkDrive & "CONFIG\" & "Compliances\" & stat
                    LoadfiletoList(Fl, frmNull.lstFile)
                    Fl = GetFileWithoutExtension(stat)
                    skey = ConverDocToPN(Fl)
                    lblSearch.Text = "Searching P/N " & skey & "..."
                    For I = 0 To frmNull.lstFile.Items.Count - 1
                        Fln = UCase(frmNull.lstFile.Items(I).ToString)

                        ' Several equal lines in one file give several rows. The duplicate pass at
                        ' the end removes all but the first.
                        If Fln = UCase(cmbList.Text) Then
                            If ShowPartsIcons = True Then
                                vaData(0) = GetGridItemIcon(skey)
                            End If
                            vaData(1) = DisplayPN(skey)
                            vaData(4) = ReturnDescription(skey)
                            GridWhr.Rows.Add(vaData)
                            GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(skey))
                            System.Windows.Forms.Application.DoEvents()
                        End If
                    Next I
                    If ProgBar.Value < ProgBar.Maximum Then ProgBar.Value = ProgBar.Value + 1
                    stat = UCase(ndir)

                    If cancelflag = True Then Exit Do
                Loop


            ElseIf Check11.CheckState = 1 Then    'assignments searching
                ' Same whole-line match as the compliance search, run over the Assignments folder.
                File1.Path = NetworkDrive & "CONFIG\" & "Assignments\"
                ProgBar.Maximum = File1.Items.Count
                Fl = NetworkDrive & "CONFIG\" & "Assignments\*.*"
                stat = UCase(fdir(Fl))
                Do While stat <> ""
                    Fl = NetworkDrive & "CONFIG\" & "Assignments\" & stat
                    LoadfiletoList(Fl, frmNull.lstFile)
                    Fl = GetFileWithoutExtension(stat)
                    skey = ConverDocToPN(Fl)
                    lblSearch.Text = "Searching P/N " & skey & "..."
                    For I = 0 To frmNull.lstFile.Items.Count - 1
                        Fln = UCase(frmNull.lstFile.Items(I).ToString)

                        If Fln = UCase(cmbList.Text) Then
                            If ShowPartsIcons = True Then
                                vaData(0) = GetGridItemIcon(skey)
                            End If
                            vaData(1) = DisplayPN(skey)
                            vaData(4) = ReturnDescription(skey)
                            GridWhr.Rows.Add(vaData)
                            GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(skey))
                            System.Windows.Forms.Application.DoEvents()
                        End If
                    Next I
                    If ProgBar.Value < ProgBar.Maximum Then ProgBar.Value = ProgBar.Value + 1
                    stat = UCase(ndir)

                    If cancelflag = True Then Exit Do
                Loop

            Else
                ' Compares each part's trimmed unit of measure with the chosen value.
                If ChkUOM.CheckState = 1 Then    'uom searching

                    File1.Path = NetworkDrive & "parts\"
                    ProgBar.Maximum = File1.Items.Count
                    For I = 0 To lstPrefixes.Items.Count - 1
                        stp = GetPNPrfx(lstPrefixes.Items(I).ToString)
                        LoadPrefixtoList(stp, lstParts, False)
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        For In_Renamed = 0 To lstParts.Items.Count - 1
                            If IncludeRev = False Then
                                AllowDownrev = True

                                ' Without revisions, the P/N is taken from the text before the
                                ' first comma and moved to its latest revision. Several revisions
                                ' of one part then give identical rows, and the duplicate pass
                                ' keeps only the first.
                                skey = getpnfromline(GetLeftOf(lstParts.Items(In_Renamed).ToString, ","))
                                skey = GetLatestRevPN(skey)
                                attrib = GetPartAttribs(skey)

                                lblSearch.Text = "Searching P/N " & DisplayPN(attrib.pn) & "..."
                                If Trim(UCase(attrib.uom)) = UCase(cmbList.Text) Then
                                    If ShowPartsIcons = True Then
                                        vaData(0) = GetGridItemIcon(attrib.pn)
                                    End If
                                    vaData(1) = DisplayPN(attrib.pn)
                                    vaData(4) = attrib.desc
                                    GridWhr.Rows.Add(vaData)
                                    GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(attrib.status)
                                    System.Windows.Forms.Application.DoEvents()
                                End If
                            Else
                                ' With revisions, each listed revision is checked and shown as its
                                ' raw P/N instead of the DisplayPN form.
                                skey = getpnfromline(lstParts.Items(In_Renamed).ToString)
                                attrib = GetPartAttribs(skey)
                                lblSearch.Text = "Searching P/N " & attrib.pn & "..."
                                If Trim(UCase(attrib.uom)) = UCase(cmbList.Text) Then
                                    If ShowPartsIcons = True Then
                                        vaData(0) = GetGridItemIcon(attrib.pn)
                                    End If
                                    vaData(1) = attrib.pn
                                    vaData(4) = attrib.desc
                                    GridWhr.Rows.Add(vaData)
                                    GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(attrib.status)
                                End If
                            End If
                            System.Windows.Forms.Application.DoEvents()
                            If cancelflag = True Then Exit For
                        Next In_Renamed

                        If ProgBar.Value < ProgBar.Maximum Then ProgBar.Value = ProgBar.Value + 1
                        If cancelflag = True Then Exit For
                    Next I

                Else
                    ' Scans ECO files for records whose "-IMPREF-" value equals the chosen value,
                    ' and lists the P/N given by that record's "-BEGREV-" line.
                    If chkECO.CheckState = 1 Then    'ECO changes, not a PN status

                        File1.Path = NetworkDrive & "ECO\"
                        ProgBar.Maximum = File1.Items.Count


                        Dim impr1 As String
                        rev = ""
                        impr1 = ""

                        ' Only top-level *.ECO files are read. Each is loaded whole into lstTemp
                        ' before its lines are scanned.
                        For Each ddir As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "ECO\", FileIO.SearchOption.SearchTopLevelOnly, "*.ECO")
                            Fl = UCase(ddir)
                            LoadfiletoList(Fl, lstTemp)
                            For I = 0 To lstTemp.Items.Count - 1
                                Fln = lstTemp.Items(I).ToString
                                ' A "*****" line starts a new record, so values from the previous
                                ' record cannot pair with this one.
                                If Fln = "*****" Then
                                    rev = ""
                                    impr1 = ""
                                ElseIf Len(Fln) > 8 Then
                                    If VB.Left(Fln, 8) = "-BEGREV-" Then
                                        Fl = "-BEGREV-"
                                        rev = GetRightOf(Fln, Fl)
                                    End If
                                    If VB.Left(Fln, 8) = "-IMPREF-" Then
                                        Fl = "-IMPREF-"
                                        impr1 = GetRightOf(Fln, Fl)
                                    End If
                                End If
                                ' The two tags can appear in either order within a record. The
                                ' test runs after every line, so a pair that does not match is
                                ' checked again on each later line until the record ends.
                                If rev <> "" And impr1 <> "" Then
                                    If UCase(impr1) = UCase(cmbList.Text) Then
                                        If ShowPartsIcons = True Then
                                            vaData(0) = GetGridItemIcon(rev)
                                        End If

                                        vaData(1) = DisplayPN(rev)
                                        vaData(4) = ReturnDescription(rev)
                                        GridWhr.Rows.Add(vaData)
                                        GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(rev))
                                        System.Windows.Forms.Application.DoEvents()
                                        ' Clearing both values after a hit keeps the later lines
                                        ' of the same record from adding the same row again.
                                        rev = ""
                                        impr1 = ""
                                    End If
                                End If

                            Next I
                            ' One step per ECO file. Cancel is checked between files.
                            If ProgBar.Value < ProgBar.Maximum Then ProgBar.Value = ProgBar.Value + 1
                            If cancelflag = True Then Exit For

                        Next

                    Else    'not uom or compliance, it is a P/N status

                        ' Status and source-code searches walk every part under each prefix, with
                        ' the same revision handling as the unit-of-measure search.
                        File1.Path = NetworkDrive & "parts\"
                        ProgBar.Maximum = File1.Items.Count

                        For I = 0 To lstPrefixes.Items.Count - 1

                            stp = GetPNPrfx(lstPrefixes.Items(I).ToString)

                            LoadPrefixtoList(stp, lstParts, False)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                            For In_Renamed = 0 To lstParts.Items.Count - 1
                                If IncludeRev = False Then
                                    AllowDownrev = True
                                    skey = getpnfromline(GetLeftOf(lstParts.Items(In_Renamed).ToString, ","))
                                    skey = GetLatestRevPN(skey)
                                    attrib = GetPartAttribs(skey)

                                    lblSearch.Text = "Searching P/N " & DisplayPN(attrib.pn) & "..."
                                    ' Check8 compares the trimmed status. Check9 is tried only
                                    ' when Check8 is off, and compares the source code without
                                    ' trimming.
                                    If Check8.CheckState = 1 Then    'CHECKED FOR STATUS COMPLIANCEs
                                        If Trim(UCase(attrib.status)) = UCase(cmbList.Text) Then
                                            If ShowPartsIcons = True Then
                                                vaData(0) = GetGridItemIcon(attrib.pn)
                                            End If

                                            vaData(1) = DisplayPN(attrib.pn)
                                            vaData(4) = attrib.desc
                                            GridWhr.Rows.Add(vaData)
                                            GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(attrib.status)
                                            System.Windows.Forms.Application.DoEvents()
                                        End If
                                    Else
                                        If Check9.CheckState = 1 Then    'CHECKED FOR SOURCE CODE COMPLIANCE
                                            If UCase(attrib.srccode) = UCase(cmbList.Text) Then
                                                If ShowPartsIcons = True Then
                                                    vaData(0) = GetGridItemIcon(attrib.pn)
                                                End If

                                                vaData(1) = DisplayPN(attrib.pn)
                                                vaData(4) = attrib.desc
                                                GridWhr.Rows.Add(vaData)
                                                GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(attrib.status)
                                                System.Windows.Forms.Application.DoEvents()
                                            End If
                                        End If
                                    End If
                                Else
                                    skey = getpnfromline(lstParts.Items(In_Renamed).ToString)
                                    attrib = GetPartAttribs(skey)

                                    lblSearch.Text = "Searching P/N " & attrib.pn & "..."
                                    If Check8.CheckState = 1 Then    'CHECKED FOR STATUS COMPLIANCEs
                                        If Trim(UCase(attrib.status)) = UCase(cmbList.Text) Then
                                            If ShowPartsIcons = True Then
                                                vaData(0) = GetGridItemIcon(attrib.pn)
                                            End If

                                            ' As in the other with-revision branch, the raw P/N is
                                            ' shown.
                                            vaData(1) = attrib.pn
                                            vaData(4) = attrib.desc
                                            GridWhr.Rows.Add(vaData)
                                            GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(attrib.status)
                                        End If
                                    Else
                                        If Check9.CheckState = 1 Then    'CHECKED FOR SOURCE CODE COMPLIANCE
                                            If UCase(attrib.srccode) = UCase(cmbList.Text) Then
                                                If ShowPartsIcons = True Then
                                                    vaData(0) = GetGridItemIcon(attrib.pn)
                                                End If

                                                vaData(1) = attrib.pn
                                                vaData(4) = attrib.desc
                                                GridWhr.Rows.Add(vaData)
                                                GridWhr.Item(1, GridWhr.Rows.Count - 1).Style.BackColor = GetStatColor(attrib.status)
                                                System.Windows.Forms.Application.DoEvents()
                                            End If
                                        End If
                                    End If
                                End If

                                System.Windows.Forms.Application.DoEvents()

                                If cancelflag = True Then Exit For
                            Next In_Renamed

                            If ProgBar.Value < ProgBar.Maximum Then ProgBar.Value = ProgBar.Value + 1
                            If cancelflag = True Then Exit For
                        Next I

                    End If

                End If
            End If

            ' This message is replaced below when the duplicate pass removes rows.
            If cancelflag = True Then
                lblSearch.Text = "Search Cancelled."
                ProgBar.Value = 0
            Else
                If GridWhr.Rows.Count > 0 Then
                    lblSearch.Text = "Search Complete.  '" & cmbList.Text & "' found in " & Trim(Str(GridWhr.Rows.Count)) & " Part Numbers."
                Else : lblSearch.Text = "Search Complete.  '" & cmbList.Text & "' not found in any Part Number."
                End If
            End If
        End If

        ' done2 records whether the duplicate pass removed anything, which decides whether the
        ' message is rewritten with the new count.
        done2 = False

        If skipcats = True Then
' Keeps the first row for each column-1 text. After each removal the scan restarts from row 0,
' because the For bounds were fixed at entry and would go past the shrunken row count.
jump:       For I = 0 To GridWhr.Rows.Count - 1
                ln = GridWhr.Rows(I).Cells(1).Value.ToString

                For In_Renamed = I + 1 To GridWhr.Rows.Count - 1
                    If ln = GridWhr.Rows(In_Renamed).Cells(1).Value.ToString Then
                        GridWhr.Rows.RemoveAt(In_Renamed)
                        done2 = True
                        ' Jumping to the labelled For starts the outer loop again with I = 0.
                        GoTo jump
                    End If
                Next In_Renamed
            Next I
        End If

        ' Rewrites the message with the count left after duplicates were removed. The first tab
        ' counts rows as BOMs, the others as part numbers.
        If done2 = True Then
            If TabStrip1.SelectedTab.Name = TabPage1.Name Then
                lblSearch.Text = "Search Complete.  '" & Text1.Text & " 'found in " & Trim(Str(GridWhr.Rows.Count)) & " BOMs."
            ElseIf TabStrip1.SelectedTab.Name = TabPage2.Name Then
                lblSearch.Text = "Search Complete.  '" & cmbList.Text & "' found in " & Trim(Str(GridWhr.Rows.Count)) & " Part Numbers."

            ElseIf TabStrip1.SelectedTab.Name = TabPage3.Name Then
                lblSearch.Text = "Search Complete.  '" & Text2.Text & "' found in " & Trim(Str(GridWhr.Rows.Count)) & " Part Numbers."
            End If
        End If

' Every path that does not return early ends here, including the early jumps from the first tab,
' so the flags, button and cursor are always put back.
jumphere:
        ' Undoes the AllowDownrev = True set by the second and third tabs, but only when revisions
        ' are not included.
        If IncludeRev = False Then AllowDownrev = False
        ProgBar.Value = 0
        searchinprogress = False
        cancelflag = False
        cmdSearch.Enabled = True
        ' When no search is running, the cancel button's caption reads "Exit" again.
        cmdCancel.Text = "Exit"
        Text1.Enabled = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
