' These handlers drive the parts form and the shared result window frmMyECOs. One handler walks
' every prefix and part by replaying grid clicks and lists the current user's ON HOLD parts.
' Another scans the log*.DAT files under the network CONFIG\logs folder for lines matching the
' current part root. The supplier buttons add, remove and reorder tab-separated lstPNsup entries
' whose first field is a key of the form name-n, keeping the n values per name gap-free on
' removal. Nearly every handler starts with On Error Resume Next, so a failing statement is
' skipped and the next one runs.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmParts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Collects matches by replaying the UI rather than querying data. Each prefix row is selected
    ''' and GridPrfx_CellMouseClick is called for it. The inner loop then reads
    ''' GridParts.Rows.Count, so it walks whatever rows that click left in GridParts. After each
    ''' part click it reads CurPart, and a part counts only when statby equals UserName and status
    ''' is exactly "ON HOLD".
    ''' </summary>
    Private Sub MyONHOLDSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyONHOLDSToolStripMenuItem.Click
        Dim row(6) As Object
        On Error Resume Next
        Dim i, j As Integer
        Dim k As Boolean

        ' The notification timer is stopped and searchinprogress raised for the whole sweep. Both
        ' are restored after the loops, before any result window or message box appears.
        frmPDM.TimerNotifs.Enabled = False
        Application.DoEvents()
        searchinprogress = True
        frmMyECOs.lstFile.Items.Clear()
        'get me aLL THE PARTS ASSIGNED TO ME ON ONHOLD AS OF THIS MOMENT
        k = False
        frmMyECOs.Grid.MultiSelect = False
        frmMyECOs.Tm.Visible = False
        If frmMyECOs.Visible Then frmMyECOs.Grid.Rows.Clear()
        ' One array is reused for every added row. Slots 1, 2 and 5 are blanked once here, and
        ' only 0, 3 and 4 are overwritten per match.
        row(1) = ""
        row(2) = ""
        row(5) = ""
        Cursor.Current = Cursors.WaitCursor
        ' Both grids stay hidden while their selection is driven in code and are shown again once
        ' the sweep ends.
        GridParts.Visible = False
        GridPrfx.Visible = False
        Application.DoEvents()
        For i = 0 To GridPrfx.Rows.Count - 1
            GridPrfx.Rows(i).Selected = True
            GridPrfx_CellMouseClick(GridPrfx, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, i, 0, 0, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
            GridPrfx.CurrentCell = GridPrfx.Item(0, i)
            For j = 0 To GridParts.Rows.Count - 1
                GridParts.Rows(j).Selected = True
                GridParts_CellMouseClick(GridParts, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, j, 0, 0, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
                ' With error skipping on, a click that fails to load a part leaves CurPart as it
                ' was, so the test still runs against the previous part's values.
                If CurPart.statby = UserName And CurPart.status = "ON HOLD" Then
                    row(0) = CurPart.pn
                    row(3) = CurPart.desc
                    row(4) = UserName
                    frmMyECOs.Grid.Rows.Add(row)
                    k = True
                End If
            Next
        Next
        ' The sweep leaves the last visited prefix and part selected, so the P/N box,
        ' CurrentPartKey and all part and supplier fields are cleared afterwards.
        Enabled = True
        GridParts.Visible = True
        GridPrfx.Visible = True
        Application.DoEvents()
        txtPN.Text = ""
        CurrentPartKey = ""
        clearallfields()
        clearallsupfields()
        Label22.Text = "Suppliers"
        searchinprogress = False
        frmPDM.TimerNotifs.Enabled = True

        ' k is True only if at least one row was added. The column setup then hides columns 1, 2
        ' and 5, leaving P/N, Description and User visible.
        If k Then
            frmMyECOs.Text = "'ON HOLDS' for: " & UserName
            frmMyECOs.PN.HeaderText = "P/N"
            frmMyECOs.Desc.HeaderText = "Description"
            frmMyECOs.Dt.HeaderText = "Date/Time"
            frmMyECOs.Tm.HeaderText = "Time"
            frmMyECOs.Usr.HeaderText = "User"
            frmMyECOs.Ref.HeaderText = "Type"

            frmMyECOs.Grid.Columns(0).Visible = True
            frmMyECOs.Grid.Columns(1).Visible = False
            frmMyECOs.Grid.Columns(2).Visible = False
            frmMyECOs.Grid.Columns(3).Visible = True
            frmMyECOs.Grid.Columns(4).Visible = True
            frmMyECOs.Grid.Columns(5).Visible = False

            frmMyECOs.Show()
            frmMyECOs.WindowState = FormWindowState.Normal
            frmMyECOs.Focus()
        Else
            MsgBox(UserName & " has no part numbers 'ON HOLD'.")
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Stores the checkbox state as "YES" or "NO" under the PartsLatRev value through RegSetValue.
    ''' It then replays a click on the first selected prefix row, with chkLatRev as sender, so the
    ''' prefix handler runs again with the new value stored.
    ''' </summary>
    Private Sub chkLatRev_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkLatRev.MouseClick
        On Error Resume Next
        Dim key, subkey, setting As String
        If chkLatRev.CheckState = CheckState.Checked Then
            'save to registry that the user wants to see PNs with latest revision number
            key = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
            subkey = "PartsLatRev"
            setting = "YES"
            RegSetValue(key, subkey, setting)
        Else
            setting = "NO"
            key = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
            subkey = "PartsLatRev"
            RegSetValue(key, subkey, setting)
        End If
        ' With no prefix row selected the setting is only saved and nothing is reloaded.
        If GridPrfx.SelectedRows.Count > 0 Then

            If GridPrfx.SelectedRows.Count > 0 Then
                GridPrfx_CellMouseClick(chkLatRev, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, GridPrfx.SelectedRows(0).Index, 0, 0, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
                GridPrfx.CurrentCell = GridPrfx.Item(0, GridPrfx.SelectedRows(0).Index)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Setting Checked back to False inside this handler raises CheckedChanged again, and that
    ''' second call runs the Else branch. A click therefore asks QuerySave and then collapses the
    ''' form. The minimum size drops to 545 x 600 with dontresize raised first. The width becomes
    ''' TabMore.Left + 120 - GridParts.Left, for example 400 + 120 - 10 = 510, which the 545 minimum
    ''' then overrides.
    ''' </summary>
    Private Sub cmdFrameExit1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFrameExit1.CheckedChanged
        On Error Resume Next
        Dim minsz As Size
        If cmdFrameExit1.Checked = True Then
            cmdFrameExit1.Checked = False
        Else
            QuerySave()
            widthoffset = 0
            partcurframe = 0
            minsz.Width = 545
            minsz.Height = 600
            dontresize = True
            MinimumSize = minsz
            Me.Width = TabMore.Left + 130 - GridParts.Left - 10
        End If
    End Sub

    ''' <summary>
    ''' Same collapse sequence as cmdFrameExit1_CheckedChanged, for the other frame's exit button.
    ''' </summary>
    Private Sub cmdFrameExit0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFrameExit0.CheckedChanged
        On Error Resume Next
        Dim minsz As Size
        If cmdFrameExit0.Checked = True Then
            cmdFrameExit0.Checked = False
        Else
            QuerySave()
            widthoffset = 0
            partcurframe = 0
            minsz.Width = 545
            minsz.Height = 600
            dontresize = True
            MinimumSize = minsz
            Me.Width = TabMore.Left + 130 - GridParts.Left - 10
        End If
    End Sub

    ''' <summary>
    ''' Swaps the selected entry's text with the entry above and moves the selection up one place.
    ''' Afterwards Up is enabled only if the selection is not at the top and Down only if it is not
    ''' at the bottom. Remove stays available and Add is disabled.
    ''' </summary>
    Private Sub cmdSupplyUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSupplyUp.Click
        On Error Resume Next
        Dim s As String
        s = lstPNsup.Items(lstPNsup.SelectedIndex).ToString
        VB6.SetItemString(lstPNsup, lstPNsup.SelectedIndex, lstPNsup.Items(lstPNsup.SelectedIndex - 1).ToString)
        VB6.SetItemString(lstPNsup, lstPNsup.SelectedIndex - 1, s)
        lstPNsup.SelectedIndex = lstPNsup.SelectedIndex - 1
        If lstPNsup.SelectedIndex > 0 Then
            cmdSupplyUp.Enabled = True
        Else
            cmdSupplyUp.Enabled = False
        End If
        cmdSupplyLt.Enabled = False
        cmdSupplyRt.Enabled = True
        If lstPNsup.SelectedIndex < lstPNsup.Items.Count - 1 Then
            cmdSupplyDn.Enabled = True
        Else
            cmdSupplyDn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Adds the lstSuppliers selection to lstPNsup under a key numbered one past the highest suffix
    ''' already used for that name. With ACME-1 and ACME-3 present, k ends at 3 and the new key is
    ''' ACME-4. Matching uses InStr, so any key that merely contains the name also counts. Str puts
    ''' a leading space before positive numbers, which Trim removes.
    ''' </summary>
    Private Sub cmdSupplyLt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSupplyLt.Click
        On Error Resume Next
        Dim i, k, j As Integer
        Dim curkey, mfg As String
        k = 0
        mfg = GetLineArg(lstSuppliers.Items(lstSuppliers.SelectedIndex).ToString, 1)
        For i = 0 To lstPNsup.Items.Count - 1
            curkey = GetLineArg(lstPNsup.Items(i).ToString, 1)
            j = Val(GetRightOf(curkey, "-"))
            If InStr(curkey, mfg) > 0 And j > k Then k = j
        Next
        curkey = mfg & "-" & Trim(Str(k + 1))
        ' The new line is the key, a tab, then the second field of the chosen supplier line, and
        ' it becomes the selection at the end of the list.
        lstPNsup.Items.Add(curkey & TB & GetLineArg(lstSuppliers.Items(lstSuppliers.SelectedIndex).ToString, 2))
        lstPNsup.SelectedIndex = lstPNsup.Items.Count - 1
        If lstPNsup.SelectedIndex > 0 Then
            cmdSupplyUp.Enabled = True
        Else
            cmdSupplyUp.Enabled = False
        End If
        cmdSupplyLt.Enabled = False
        cmdSupplyRt.Enabled = True
        If lstPNsup.SelectedIndex < lstPNsup.Items.Count - 1 Then
            cmdSupplyDn.Enabled = True
        Else
            cmdSupplyDn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected entry and closes the gap in its numbering. Every entry whose name part
    ''' (left of "-") occurs in the removed key and whose suffix is larger is renumbered one lower.
    ''' Removing ACME-2 from ACME-1, ACME-2, ACME-3 turns ACME-3 into ACME-2. The removed entry
    ''' itself is untouched because its suffix is not larger than mysave.
    ''' </summary>
    Private Sub cmdSupplyRt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSupplyRt.Click
        On Error Resume Next
        Dim k, mysave, ii, iv As Integer
        Dim myref, curkey As String
        k = lstPNsup.SelectedIndex
        myref = GetLineArg(lstPNsup.Items(k).ToString, 1)
        mysave = Val(GetRightOf(myref, "-"))
        For ii = 0 To lstPNsup.Items.Count - 1
            curkey = GetLineArg(lstPNsup.Items(ii).ToString, 1)
            iv = Val(GetRightOf(curkey, "-"))
            curkey = GetLeftOf(curkey, "-")
            If InStr(myref, curkey) > 0 And mysave < iv Then
                VB6.SetItemString(lstPNsup, ii, curkey & "-" & Trim(Str(iv - 1)) & TB & GetLineArg(lstPNsup.Items(ii).ToString, 2))
            End If
        Next
        ' Removal happens after the renumbering so that index k still points at the chosen entry.
        ' All four buttons are disabled because no selection remains.
        lstPNsup.Items.RemoveAt(k)
        cmdSupplyUp.Enabled = False
        cmdSupplyLt.Enabled = False
        cmdSupplyRt.Enabled = False
        cmdSupplyDn.Enabled = False
    End Sub

    ''' <summary>
    ''' Mirror of cmdSupplyUp_Click: swaps the selected entry with the one below and moves the
    ''' selection down, with the same button rules.
    ''' </summary>
    Private Sub cmdSupplyDn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSupplyDn.Click
        On Error Resume Next
        Dim s As String
        s = lstPNsup.Items(lstPNsup.SelectedIndex).ToString
        VB6.SetItemString(lstPNsup, lstPNsup.SelectedIndex, lstPNsup.Items(lstPNsup.SelectedIndex + 1).ToString)
        VB6.SetItemString(lstPNsup, lstPNsup.SelectedIndex + 1, s)
        lstPNsup.SelectedIndex = lstPNsup.SelectedIndex + 1
        If lstPNsup.SelectedIndex > 0 Then
            cmdSupplyUp.Enabled = True
        Else
            cmdSupplyUp.Enabled = False
        End If
        cmdSupplyLt.Enabled = False
        cmdSupplyRt.Enabled = True
        If lstPNsup.SelectedIndex < lstPNsup.Items.Count - 1 Then
            cmdSupplyDn.Enabled = True
        Else
            cmdSupplyDn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each of the twelve txtCust_n handlers below does the same: any edit enables the customer
    ''' Apply and Cancel buttons.
    ''' </summary>
    Private Sub txtCust_1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCust_1.TextChanged
        On Error Resume Next
        cmdCustApply.Enabled = True
        cmdCustCancel.Enabled = True
    End Sub

    Private Sub txtCust_2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCust_2.TextChanged
        On Error Resume Next
        cmdCustApply.Enabled = True
        cmdCustCancel.Enabled = True
    End Sub

    Private Sub txtCust_3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCust_3.TextChanged
        On Error Resume Next
        cmdCustApply.Enabled = True
        cmdCustCancel.Enabled = True
    End Sub

    Private Sub txtCust_4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCust_4.TextChanged
        On Error Resume Next
        cmdCustApply.Enabled = True
        cmdCustCancel.Enabled = True
    End Sub

    Private Sub txtCust_5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCust_5.TextChanged
        On Error Resume Next
        cmdCustApply.Enabled = True
        cmdCustCancel.Enabled = True
    End Sub

    Private Sub txtCust_6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCust_6.TextChanged
        On Error Resume Next
        cmdCustApply.Enabled = True
        cmdCustCancel.Enabled = True
    End Sub

    Private Sub txtCust_7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCust_7.TextChanged
        On Error Resume Next
        cmdCustApply.Enabled = True
        cmdCustCancel.Enabled = True
    End Sub

    Private Sub txtCust_8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCust_8.TextChanged
        On Error Resume Next
        cmdCustApply.Enabled = True
        cmdCustCancel.Enabled = True
    End Sub

    Private Sub txtCust_9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCust_9.TextChanged
        On Error Resume Next
        cmdCustApply.Enabled = True
        cmdCustCancel.Enabled = True
    End Sub

    Private Sub txtCust_10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCust_10.TextChanged
        On Error Resume Next
        cmdCustApply.Enabled = True
        cmdCustCancel.Enabled = True
    End Sub

    Private Sub txtCust_11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCust_11.TextChanged
        On Error Resume Next
        cmdCustApply.Enabled = True
        cmdCustCancel.Enabled = True
    End Sub

    Private Sub txtCust_12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCust_12.TextChanged
        On Error Resume Next
        cmdCustApply.Enabled = True
        cmdCustCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' Scrolling and the end of a resize both change which rows are on screen, so both call
    ''' UpdateIcons to fill any newly visible icons.
    ''' </summary>
    Private Sub GridParts_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles GridParts.Scroll
        On Error Resume Next
        UpdateIcons()
    End Sub

    Private Sub frmParts_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        On Error Resume Next
        UpdateIcons()
    End Sub

    ''' <summary>
    ''' Grants status changes in three tiers. EDIT_PARTS, ADMINISTER or ENG_MGR always pass.
    ''' Otherwise EDIT_DOCS passes unless the status is LOCKED, provided the user is the one shown
    ''' in lblStat, the status is OK or empty, or lblStat is empty. Failing both, the user passes
    ''' only if listed in frmNull.lstAss. For example, an EDIT_DOCS user facing ON HOLD set by
    ''' someone else passes only through that list.
    ''' </summary>
    Public Function getstatuspermission() As Boolean
        On Error Resume Next
        getstatuspermission = False
        If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
            getstatuspermission = True
        Else
            If IsUserAllowed(EDIT_DOCS) And currentstatus <> "LOCKED" And (UserName = lblStat.Text Or currentstatus = "OK" Or currentstatus = "" Or lblStat.Text = "") Then
                getstatuspermission = True
            Else
                For i As Integer = 0 To frmNull.lstAss.Items.Count - 1
                    If UserName = frmNull.lstAss.Items(i).ToString Then
                        getstatuspermission = True
                        Exit For
                    End If
                Next
            End If
        End If
    End Function

    ''' <summary>
    ''' Puts back the colour held in currentstatcolor once the drop-down closes.
    ''' </summary>
    Private Sub cmbStat_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStat.DropDownClosed
        On Error Resume Next
        cmbStat.BackColor = currentstatcolor
    End Sub

    ''' <summary>
    ''' Acts only when statusmousedown is set, which cmbUOM_MouseDown does, and clears the flag at
    ''' once. Restoring the text below may raise this event again, and that call then exits at the
    ''' first test. The text is put back to currentsourcecode when the user lacks permission or
    ''' newpart is False.
    ''' </summary>
    Private Sub cmbSrcCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSrcCode.SelectedIndexChanged
        On Error Resume Next

        If Not (statusmousedown) Then Exit Sub
        statusmousedown = False
        If Not getstatuspermission() Then
            MsgBox("You are not authorized to change P/N source code.")
            Cursor.Current = Cursors.Default
            cmbSrcCode.Text = currentsourcecode
            Exit Sub
        End If
        If Not newpart Then
            MsgBox("Not in edit mode.  Double-click P/N for edit mode.")
            Cursor.Current = Cursors.Default
            cmbSrcCode.Text = currentsourcecode
        Else
        End If
    End Sub

    Private Sub cmbUOM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbUOM.MouseDown
        On Error Resume Next
        statusmousedown = True
    End Sub

    ''' <summary>
    ''' Records the checkbox value before the click toggles it.
    ''' </summary>
    Private Sub chkCritical_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkCritical.MouseDown
        On Error Resume Next
        lastcritstate = chkCritical.Checked
    End Sub

    ''' <summary>
    ''' Fills the icon column lazily, for visible rows only, from each row's column 3 text. If row
    ''' 20 is the first displayed and 15 rows show, counting a partly visible one, rows 20 to 34 are
    ''' checked. A cell that already holds a value is skipped, so each row's icon is computed once.
    ''' </summary>
    Public Sub UpdateIcons()
        On Error Resume Next
        Dim i As Integer
        Dim m As Integer
        Dim n As Integer

        If Not ShowPartsIcons Then Exit Sub

        m = GridParts.FirstDisplayedScrollingRowIndex
        n = m + (GridParts.DisplayedRowCount(True) - 1)
        For i = m To n
            If GridParts.Rows(i).Cells(0).Value Is Nothing Then
                GridParts.Rows(i).Cells(0).Value = GetGridItemIcon(GridParts.Rows(i).Cells(3).Value.ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Toolbar items 2 and 3 are turned off whenever the form loses focus.
    ''' </summary>
    Private Sub frmParts_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        On Error Resume Next
        Toolbar1.Items(2).Enabled = False
        Toolbar1.Items(3).Enabled = False
    End Sub

    ''' <summary>
    ''' Lists log lines for the current part's root number, newest first, in frmMyECOs.
    ''' </summary>
    Private Sub PNLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPNlog.Click
        'these logs go UP the part(prefix, part, rev) not DOWN(items,files,OT,BOMs) 
        Dim row(6) As Object
        On Error Resume Next
        Dim i, j As Integer
        Dim k, mypn As String

        ' An empty root means no part is loaded, so the search stops with a message.
        mypn = GetPNRoot(CurrentPartKey)
        If mypn = "" Then
            MsgBox("No Part Number specified to search for.")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        lstPrint.Items.Clear()
        ' Each top-level log*.DAT file is loaded into lstBOMs, used here as a scratch list. A line
        ' is kept when its fourth field starts with the root. This is a prefix test, so a root of
        ' 12 also keeps lines for 123.
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\logs\", FileIO.SearchOption.SearchTopLevelOnly, "log*.DAT")
            LoadfiletoList(foundFile, lstBOMs)
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
            For i = 0 To lstBOMs.Items.Count - 1
                k = lstBOMs.Items(i).ToString
                If mypn = Mid(GetLineArg(k, 4), 1, Len(mypn)) Then lstPrint.Items.Add(k)
            Next
        Next

        frmMyECOs.Grid.Rows.Clear()
        frmMyECOs.Grid.MultiSelect = True
        frmMyECOs.Text = "Document activity log for: " & mypn
        frmMyECOs.Grid.Columns(0).HeaderText = "User"
        frmMyECOs.Grid.Columns(1).HeaderText = "Date/Time"
        frmMyECOs.Grid.Columns(3).HeaderText = "Action"
        frmMyECOs.Grid.Columns(4).HeaderText = "Item"
        frmMyECOs.Grid.Columns(5).HeaderText = "Part Number"

        frmMyECOs.Grid.Columns(2).Visible = False
        frmMyECOs.Grid.Columns(4).Visible = True
        frmMyECOs.Grid.Columns(5).Visible = True

        ' Walks the kept lines from last to first. Field 1 goes to User, 2 to Action, 3 to Item
        ' and 4 to Part Number.
        For i = (lstPrint.Items.Count - 1) To 0 Step -1
            k = lstPrint.Items(i).ToString
            row(0) = GetLineArg(k, 1)
            row(3) = GetLineArg(k, 2)
            row(4) = GetLineArg(k, 3)
            row(5) = GetLineArg(k, 4)
            k = GetLineArg(k, 5)
            ' Field 5 is split at its last slash. The text before it and the text after it are
            ' joined with a space and converted with CDate. If that conversion fails, row(1) keeps
            ' the previous row's value because the array is reused.
            For j = Len(k) To 1 Step -1
                If Mid(k, j, 1) = "/" Then
                    row(1) = CDate(Strings.Left(k, (j - 1)) & " " & Strings.Right(k, Len(k) - j))
                    Exit For
                End If
            Next
            frmMyECOs.Grid.Rows.Add(row)
        Next


        frmMyECOs.Show()
        ' Sorting by the Dt column descending after Show gives the final newest-first order,
        ' whatever order the files were read in.
        frmMyECOs.Grid.Sort(frmMyECOs.Dt, System.ComponentModel.ListSortDirection.Descending)
        frmMyECOs.WindowState = FormWindowState.Normal
        frmMyECOs.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Editing the manufacturer, labour cost or material cost fields enables the supplier Apply and
    ''' Cancel buttons.
    ''' </summary>
    Private Sub txtMfg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMfg.TextChanged
        On Error Resume Next
        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True
    End Sub

    Private Sub txtLabCost_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLabCost.TextChanged
        On Error Resume Next
        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True
    End Sub

    Private Sub txtMatCost_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMatCost.TextChanged
        On Error Resume Next
        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True
    End Sub

    Private Sub cmdBOMcosts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBOMcosts.Click
        On Error Resume Next
        Dim costst As Double
        ' Adds the labour cost to the BOM items' cost. Val turns non-numeric text into 0. The
        ' format keeps two to three decimals, so 12.5 plus "3" shows as 15.50.
        costst = getBOMitemsCost(CurrentPartKey, False)
        txtBOMcost.Text = VB6.Format(costst + Val(curlabcost), "######0.00#")
    End Sub

    Private Sub cmdWebLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWebLink.Click
        On Error Resume Next
        ' Passes the link text as typed to LaunchWebsite.
        LaunchWebsite(txtWebLink.Text)
    End Sub

    Private Sub cmdAdd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.CheckedChanged
    End Sub


    Private Sub txtDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
    End Sub
End Class
