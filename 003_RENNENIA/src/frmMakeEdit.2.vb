Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    'Code to handle adding items to BOM
    Private Sub AddKey()
        Dim tQty As String
        Dim i As Integer, tKey As String
        Dim tRef As String
        Dim bomline(7) As Object
        Dim j As Integer = 1
        Dim BomInKey As String

        ' Any failing step below stops the add and reports the error, so later steps never run on
        ' stale values such as CurrentBOMDesc.
        On Error GoTo AddKeyErr
        BomInKey = CurSelKey
        CurrentBOMDesc = GridParts.SelectedRows(0).Cells(2).Value.ToString

        'Don't allow if part in this BOM or its root is part of the open BOM root
        If GetPNRoot(BomInKey) = GetPNRoot(OpenBOMKey) Then
            MsgBox("Can't add same BOM part number to BOM.")
            Exit Sub
        End If
        ' Check entered quantity
        If Val(txtQty.Text) > 9999 Then
            MsgBox("Max quantity is 9999.")
            showqty()
            txtQty.SelectionStart = 0
            txtQty.SelectionLength = Len(txtQty.Text)
            txtQty.Focus()
            Exit Sub
        End If
        tQty = FormatBOMqty(txtQty.Text)

        'Check for P/N already in BOM
        For i = 0 To GridBom.Rows.Count - 1
            ' Column 6 holds the full key, which is the same value written to bomline(6) below.
            ' Duplicates are matched on the exact key.
            tKey = GridBom.Rows(i).Cells(6).Value.ToString
            If BomInKey = tKey Then
                MsgBox("Part already in BOM")
                Call hideqty()
                Toolbar1.Items(4).Enabled = False
                Toolbar1.Items(5).Enabled = False
                Toolbar1.Items(6).Enabled = False
                txtPN.Text = ""
                txtQty.Focus()
                keydn = False
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        Next
        tRef = txtRefs.Text

        'Check ref length
        If Len(tRef) > 350 Then
            MsgBox("Reference longer than 350 characters.  Truncating to 350.")
            tRef = Strings.Left(tRef, 350)
        End If

        'Add to bom grid
        bomline(0) = "0"
        bomline(1) = GetGridItemIcon(BomInKey)
        bomline(2) = DisplayPN(BomInKey)
        bomline(3) = tQty & " " & CurPart.uom
        bomline(4) = CurPart.desc
        bomline(5) = BufferText(tRef)
        bomline(6) = BomInKey
        GridBom.Rows.Add(bomline)
        ' ResortGridBOM clears and rebuilds every row, so this colour is replaced by the one from
        ' ReturnStatus.
        GridBom(2, GridBom.Rows.Count - 1).Style.BackColor = GetStatColor(CurPart.status)

        'Add to bom list
        List4.Sorted = False

        If AlwaysSortBOM Then
            List4.Sorted = True
        End If
        ' This must run after the row is added, because the sorting branch treats the last grid
        ' row as the new entry.
        ResortGridBOM(GridBom, AlwaysSortBOM)

        List4.Items.Add(CurPart.pn & TB & tQty & TB & tRef)

        List4.Sorted = False
        CheckRefs(CurPart.pn, tRef, tQty)
        updatebom()

        'EXTDATA Export
        If EXTDATA And InStr(OpenBOMKey, "+") = 0 Then
            ExportBomPartAdd(OpenBOMKey, BomInKey, tQty, tRef)
        End If

        ' Pending UI messages are processed before the grid is reloaded from OpenBOMKey.
        System.Windows.Forms.Application.DoEvents()
        Label5.Text = "BOM for: " & LoadBOMtoGridData(OpenBOMKey, GridBom, List4)
        GridBom.Visible = True
        Label7.Visible = True
        Label8.Visible = True
        txtSchPN.Visible = True
        txtSchDesc.Visible = True
        hideqty()
        Toolbar1.Items(4).Enabled = False
        Toolbar1.Items(5).Enabled = False
        Toolbar1.Items(6).Enabled = False
        txtRefs.Text = ""
        lblRev.Text = ""
        txtPN.Text = ""
        txtPN.Focus()
        Exit Sub
AddKeyErr:
        MsgBox("Could not add part to BOM: " & Err.Description)
        Cursor.Current = Cursors.Default
    End Sub
    Sub PNSelect(ByRef srcctl As Short)
        On Error Resume Next
        ' An empty selection leaves every control as it was.
        If CurSelKey = "" Then Exit Sub
        firstflag = False ' clear variable: first time thru?
        Dim ffbomex As Boolean = False
        Toolbar1.Items(1).Enabled = True 'IMPORT
        mnuLoad.Enabled = True
        Toolbar1.Items(4).Enabled = False
        Toolbar1.Items(5).Enabled = False
        Toolbar1.Items(6).Enabled = False
        ' With IncludeRev set, the revision controls stay hidden and the selection goes straight
        ' to load or add handling.
        If IncludeRev Then  'Don't set rev stuff
            cmbRevs.Visible = False
            lblRevs.Visible = False
            CurrentImportKey = CurSelKey
            mnuImpInfo.Enabled = True
            If BOMexists(CurSelKey) Then ffbomex = True
            If cmdLoadBOM.Text = "Destination BOM" Then
                Toolbar1.Items(1).ImageIndex = 9
                Toolbar1.Items(1).ToolTipText = "Select this P/N for destination BOM"
                mnuLoad.Text = "Destination BOM"
                mnuLoad.Image = ImageList1.Images(2)
                ' The destination button is disabled when the part already has a BOM. It is also
                ' disabled when the part is revised and released and the user lacks permission 16.
                If ffbomex Or (IsRevdPN(CurSelKey) And (IsRelPN(CurSelKey)) And (Not IsUserAllowed(ADMINISTER))) Then
                    Toolbar1.Items(1).Enabled = False
                    mnuLoad.Enabled = False
                Else
                    Toolbar1.Items(1).Enabled = True
                    mnuLoad.Enabled = True
                End If
            Else
                ' A visible part grid with no open BOM means a BOM is being chosen. Otherwise the
                ' selection is a part to add to the open BOM.
                If GridParts.Visible And OpenBOMKey = "" Then 'opening BOM screen
                    If ffbomex Then
                        'Button exists and is enabled
                        cmdLoadBOM.Text = "Load BOM"
                        Toolbar1.Items(1).ImageIndex = 3
                        Toolbar1.Items(1).ToolTipText = "Load BOM"
                        mnuLoad.Text = "Load BOM"
                        mnuLoad.Image = ImageList1.Images(8)
                    Else
                        cmdLoadBOM.Text = "Make New BOM"
                        Toolbar1.Items(1).ImageIndex = 9
                        Toolbar1.Items(1).ToolTipText = "Create New BOM"
                        mnuLoad.Text = "Create New BOM"
                        mnuLoad.Image = ImageList1.Images(2)
                        ' only allow BOM creation if have add privs
                        If Not IsUserAllowed(ADMINISTER) And Not IsUserAllowed(EDIT_BOMS) And Not IsUserAllowed(ENG_MGR) Then
                            Toolbar1.Items(1).Enabled = False
                            mnuLoad.Enabled = False
                        End If
                    End If
                Else
                    CurPart = GetPartAttribs(CurSelKey)
                    lblUOM.Text = CurPart.uom
                    lblUOM.Enabled = True
                    txtRefs.Text = ""
                    Call showrefs()
                    txtQty.Text = InitBOMqty()
                    Call showqty()
                    Toolbar1.Items(4).Enabled = True
                    If iseditor = True Then
                        Toolbar1.Items(4).Enabled = True
                        txtQty.Enabled = True
                        txtRefs.Enabled = True
                    Else
                        Toolbar1.Items(4).Enabled = False
                        txtQty.Enabled = False
                    End If

                    ' The first character of the quantity is selected only when keydn is False, so
                    ' typing replaces it.
                    If keydn = False Then
                        txtQty.SelectionStart = 0
                        txtQty.SelectionLength = 1
                        txtQty.Select()
                    End If
                End If
            End If
        Else 'Include Revision
            'handle rev if formatted P/Ns were used
            CurSelKey = LoadRevs(GetPNRoot(CurSelKey), cmbRevs, False)
            ' An empty Label5 means no BOM is loaded yet, so a revision can still be picked. With
            ' a BOM open, the revision is only shown.
            If Label5.Text = "" Then 'New BOM load
                cmbRevs.Visible = True
                lblRev.Visible = False
            Else  ' Editing open BOM, just display rev
                cmbRevs.Visible = False
                lblRev.Visible = True
                lblRev.Text = GetPNRev(CurSelKey)
            End If
            lblRevs.Visible = True
            If lblRev.Text = "" Then
                lblRev.Text = "No rev"
            End If

        End If
    End Sub

    ''' <summary>
    ''' The starting quantity is always 1, passed through FormatBOMqty.
    ''' </summary>
    Function InitBOMqty() As String
        'Gets BOM qty for item just selected.

        On Error Resume Next
        InitBOMqty = FormatBOMqty("1")

    End Function
    Sub ResortGridBOM(ByRef ingrid As DataGridView, ByVal tsort As Boolean)
        On Error Resume Next
        Dim i As Integer
        Dim tl As String, newl As String, pn As String
        Dim gridline(7) As Object

        If Not tsort Then
            lstExport.Items.Clear()
            'extract from grid into lstexport
            For i = 0 To ingrid.Rows.Count - 1
                lstExport.Items.Add(GetRightOf(getbomgridline(ingrid, i), TB))
            Next i
            ingrid.Rows.Clear()
            'put back in sorted order
            For i = 0 To lstExport.Items.Count - 1
                gridline(0) = Trim(Str(i + 1))
                tl = lstExport.Items(i).ToString
                ' Line field 5 is the key. Fields 2 to 5 go back into grid columns 3 to 6.
                pn = GetLineArg(tl, 5)
                gridline(1) = GetGridItemIcon(pn)
                gridline(2) = DisplayPN(pn)
                gridline(3) = GetLineArg(lstExport.Items(i).ToString, 2)
                gridline(4) = GetLineArg(lstExport.Items(i).ToString, 3)
                gridline(5) = GetLineArg(lstExport.Items(i).ToString, 4)
                gridline(6) = GetLineArg(lstExport.Items(i).ToString, 5)
                ingrid.Rows.Add(gridline)
                ' Column 2 is coloured by the part's status, and columns 3 to 5 copy that colour
                ' so the whole row shows it.
                GridBom(2, GridBom.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(pn))
                GridBom(3, GridBom.Rows.Count - 1).Style.BackColor = GridBom(2, GridBom.Rows.Count - 1).Style.BackColor
                GridBom(4, GridBom.Rows.Count - 1).Style.BackColor = GridBom(2, GridBom.Rows.Count - 1).Style.BackColor
                GridBom(5, GridBom.Rows.Count - 1).Style.BackColor = GridBom(2, GridBom.Rows.Count - 1).Style.BackColor
            Next i
        Else 'm_ResortGridBOM section - doesn't work well on mass re-sort, does fine with single add
            'determine where to place the new entry alphabetically in the grid and insert it properly
            'to speed sort, only move added entry

            'extract from grid into lstexport
            lstExport.Items.Clear()
            For i = 0 To ingrid.Rows.Count - 1
                lstExport.Items.Add(GetRightOf(getbomgridline(ingrid, i), TB))
            Next i
            'get ready to put last entry on list somewhere in the list as determined alphabetically
            newl = lstExport.Items(i - 1).ToString
            lstExport.Items.RemoveAt(i - 1)
            'below code inserts new entry somewhere in grid to put in alpha order
            If lstExport.Items.Count() = 0 Then
                lstExport.Items.Add(newl)
            Else
                For i = 0 To lstExport.Items.Count() - 1 'for each grid entry compare and insert in sorted order
                    ' Each pass fills lstFileSorted with only the new key and one existing key.
                    ' Item 0 is then taken as whichever sorts first.
                    frmNull.lstFileSorted.Items.Clear() 'make an array on the fly & use sort
                    tl = lstExport.Items(i).ToString
                    pn = GetLineArg(tl, 5)
                    frmNull.lstFileSorted.Items.Add(GetLineArg(newl, 5))
                    frmNull.lstFileSorted.Items.Add(pn)

                    tl = frmNull.lstFileSorted.Items(0).ToString ' get first entry in sorted array (either pn or new pn)
                    ' When the two keys are equal, the new key also comes first, so a tie inserts
                    ' the new line before the existing one.
                    If tl = GetLineArg(newl, 5) Then  ' if the first entry was the new then we found what we came for
                        lstExport.Items.Insert(i, newl) ' put in the grid at this point
                        Exit For
                    Else ' else we didn't find our match yet or did but still need to make a move, continue
                        ' special case: in case in not found the first time and new row is at the end of the alphal order
                        If i = lstExport.Items.Count() - 1 Then
                            lstExport.Items.Add(newl)
                        End If
                    End If
                Next i
            End If

            'put back in sorted order
            ingrid.Rows.Clear() 'empty grid to repopulate
            For i = 0 To lstExport.Items.Count() - 1
                gridline(0) = Trim(Str(i + 1))
                tl = lstExport.Items(i).ToString
                pn = GetLineArg(tl, 5)
                gridline(1) = GetGridItemIcon(pn)
                gridline(2) = DisplayPN(pn)
                gridline(3) = GetLineArg(lstExport.Items(i).ToString, 2)
                gridline(4) = GetLineArg(lstExport.Items(i).ToString, 3)
                gridline(5) = GetLineArg(lstExport.Items(i).ToString, 4)
                gridline(6) = GetLineArg(lstExport.Items(i).ToString, 5)
                ingrid.Rows.Add(gridline)
                GridBom(2, GridBom.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(pn))
                GridBom(3, GridBom.Rows.Count - 1).Style.BackColor = GridBom(2, GridBom.Rows.Count - 1).Style.BackColor
                GridBom(4, GridBom.Rows.Count - 1).Style.BackColor = GridBom(2, GridBom.Rows.Count - 1).Style.BackColor
                GridBom(5, GridBom.Rows.Count - 1).Style.BackColor = GridBom(2, GridBom.Rows.Count - 1).Style.BackColor
            Next i
        End If
    End Sub

    ''' <summary>
    ''' ty is ByRef, so the clamped value is written back to the caller.
    ''' </summary>
    Public Sub setcenterbar(ByRef ty As Integer)
        On Error Resume Next
        If ty < 100 Then ty = 100    ' bound left
        ' The upper bound uses GridParts' position before it is moved below. Example: Left 300 and
        ' Width 700 give a maximum of 800.
        If ty > (GridParts.Left + GridParts.Width) - 200 Then
            ty = (GridParts.Left + GridParts.Width) - 200
        End If
        Frame1.Left = ty
        ' GridBom is sized from the new divider position, so Frame1 must be moved first.
        GridBom.Width = (Frame1.Left - GridBom.Left) + 2
        txtSchDesc.Width = GridBom.Width - 197
        GBrefs.Width = Me.Width
        GTdesc.Width = Me.Width
        GPdesc.Width = Me.Width
        ' GridParts starts one pixel inside the divider's right edge. GridPrfx and both labels
        ' follow its new Left.
        GridParts.Left = Frame1.Left + Frame1.Width - 1
        GridPrfx.Left = GridParts.Left
        Label1.Left = GridParts.Left + 2
        lblPrefixes.Left = GridPrfx.Left + 2

        ' GridParts fills the rest of the form, less a 23-pixel margin. GridPrfx copies that
        ' width.
        GridParts.Width = (Me.Width - GridParts.Left) - 23
        GridPrfx.Width = GridParts.Width
        Label5.Width = GridBom.Width
        chkLatRev.Left = GridParts.Left + 48
    End Sub
    ''' <summary>
    ''' This returns the screen to choosing a part to load or create a BOM. Adding lines and all BOM
    ''' menus stay disabled until one is opened.
    ''' </summary>
    Sub SetForLoad()
        On Error Resume Next
        curprfx = ""
        txtRefs.Text = ""
        Call hiderefs()
        txtPN.Text = ""
        txtPN.Visible = True
        txtQty.Text = ""
        Call hideqty()
        UpdateOpenECOList()
        mnuPrint.Enabled = False
        mnuRedline.Enabled = False
        mnuAprMfg.Enabled = False
        mnuRFQ.Enabled = False
        mnuSource.Enabled = False
        mnuReportPickList.Enabled = False
        mnuEXPCurrent.Enabled = False
        mnuTextExportXDB.Enabled = False
        lblUOM.Text = ""
        GridPrfx.Visible = True
        GridParts.Rows.Clear()
        GridParts.Visible = True
        GridBom.Rows.Clear()
        GridBom.Visible = False
        Label7.Visible = False
        Label8.Visible = False
        txtSchPN.Visible = False
        txtSchDesc.Visible = False
        Label1.Visible = True
        Label5.Visible = False
        Toolbar1.Items(1).Enabled = False
        Toolbar1.Items(4).Enabled = False
        Toolbar1.Items(5).Enabled = False
        Toolbar1.Items(6).Enabled = False
        cmdLoadBOM.Text = "Load BOM"
        Toolbar1.Items(1).ToolTipText = "Load BOM"
        mnuLoad.Text = "Load BOM"
        mnuLoad.Image = ImageList1.Images(8)
        mnuLoad.Enabled = False
        Toolbar1.Items(1).ImageIndex = 3
        mnuCopy.Checked = False
        CType(Toolbar1.Items(2), ToolStripButton).Checked = False
        mnuCopy.Enabled = False
        Toolbar1.Items(2).Enabled = False
        mnuPrint.Enabled = False
        mnuRedline.Enabled = False
        mnuExpIndent.Enabled = False
        mnuMultLvl.Enabled = False
        mnuEXPCurrentBOM.Enabled = False
        mnuMultiPicklist.Enabled = False
        mnuSinglePicklist.Enabled = False
        mnuAprMfg.Enabled = False
        mnuRFQ.Enabled = False
        mnuSource.Enabled = False
        mnuReportPickList.Enabled = False
        mnuOpt1.Enabled = False
        mnuOpt2.Enabled = False
        mnuOpt3.Enabled = False
        mnuCustomFilter.Enabled = False
        lblRevs.Visible = False
        cmbRevs.Visible = False
        lblRev.Visible = False
        ' PNSelect treats an empty OpenBOMKey as the BOM-opening state.
        OpenBOMKey = ""
        ' Non-editors keep the add buttons and the quantity box disabled.
        If Not iseditor Then
            Toolbar1.Items(4).Enabled = False
            Toolbar1.Items(5).Enabled = False
            Toolbar1.Items(6).Enabled = False
            txtQty.Enabled = False
        End If
        txtPN.Focus()
    End Sub

End Class
