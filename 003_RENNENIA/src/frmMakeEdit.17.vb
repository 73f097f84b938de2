Option Strict Off
Option Explicit On
Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the references just entered for pn, as BOM.CFG asks: EnableChkRefCount wants as many
    ''' references as the quantity, EnableChkDupRefs wants no reference twice in the BOM (List4 holds
    ''' every line as P/N, qty and refs). References are separated by commas, spaces or line breaks
    ''' ("|" once buffered), and lstRefs holds this line's. A failed check is reported and the entry
    ''' refused: the grid and List4 are reloaded from the saved BOM, which updatebom then keeps.
    ''' </summary>
    Private Sub CheckRefs(ByVal pn As String, ByVal refs As String, ByVal qty As String)
        Dim seps() As Char = {","c, " "c, "|"c, Chr(13), Chr(10)}
        Dim r, dups, msg As String
        Dim i As Integer
        On Error Resume Next
        dups = ""
        msg = ""
        lstRefs.Items.Clear()
        For Each r In UCase(refs).Split(seps, StringSplitOptions.RemoveEmptyEntries)
            If lstRefs.Items.Contains(r) Then dups = dups & " " & r
            lstRefs.Items.Add(r)
        Next
        If ChkRefCount And lstRefs.Items.Count > 0 And lstRefs.Items.Count <> Val(qty) Then
            msg = "P/N '" & DisplayPN(pn) & "' has " & lstRefs.Items.Count & " references for a quantity of " & qty & ".  "
        End If
        If ChkDupRefs Then
            For i = 0 To List4.Items.Count - 1
                If GetLineArg(List4.Items(i).ToString, 1) <> pn Then
                    For Each r In UCase(GetLineArg(List4.Items(i).ToString, 3)).Split(seps, StringSplitOptions.RemoveEmptyEntries)
                        If lstRefs.Items.Contains(r) Then dups = dups & " " & r
                    Next
                End If
            Next
            If dups <> "" Then msg = msg & "Duplicate references in this BOM:" & dups & ".  "
        End If
        If msg = "" Then Exit Sub
        MsgBox(msg & "Entry not saved.")
        LoadBOMtoGridData(OpenBOMKey, GridBom, List4)
    End Sub

    ''' <summary>Saves the BOM grid, in its order, to boms\&lt;P/N&gt;.BOM and logs the edit; an empty grid is not saved.</summary>
    Private Sub updatebom()
        On Error Resume Next
        If GridBom.Rows.Count = 0 Then Exit Sub
        WriteBOMFileGrid(OpenBOMKey, GridBom, False)
        Logevent("EDIT", "BOM", OpenBOMKey)
    End Sub

    ''' <summary>A click on a prefix loads that prefix's part numbers into GridParts.</summary>
    Private Sub GridPrfx_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridPrfx.CellMouseClick
        On Error Resume Next
        ' RowIndex -1 is the column header row.
        If e.RowIndex = -1 Then Exit Sub
        GridPrfx.CurrentCell = GridPrfx(0, e.RowIndex)
        curprfx = GetPNPrfx(GridPrfx.Rows.Item(e.RowIndex).Cells(0).Value.ToString)
        LoadPrefixtoGridData(curprfx, GridParts, chkLatRev.CheckState)
    End Sub

    ''' <summary>Puts the chosen prefix and its separator in the P/N box, ready for the rest of the number.</summary>
    Private Sub GridPrfx_CellMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridPrfx.CellMouseUp
        On Error Resume Next
        txtPN.Text = curprfx & prfxsepform
        txtPN.SelectionStart = prfxlen
    End Sub

    ''' <summary>F1 opens help; the arrow keys choose the prefix they move to, as a click does.</summary>
    Private Sub GridPrfx_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridPrfx.KeyUp
        On Error Resume Next
        If e.KeyCode = Keys.F1 Then LaunchUserHelp()
        If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) And GridPrfx.SelectedCells.Count > 0 Then
            GridPrfx_CellMouseClick(GridPrfx, New DataGridViewCellMouseEventArgs(0, GridPrfx.SelectedCells(0).RowIndex, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        End If
    End Sub

    ''' <summary>The prefix grid takes the focus while the pointer is over it and gives it back to the P/N box.</summary>
    Private Sub GridPrfx_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridPrfx.MouseEnter
        On Error Resume Next
        HelpID = "BMlayout"
        GridPrfx.Select()
    End Sub

    Private Sub GridPrfx_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridPrfx.MouseLeave
        On Error Resume Next
        txtPN.Select()
    End Sub

    ''' <summary>A click on a part chooses it, as typing its P/N does: a BOM to load or a part to add.</summary>
    Private Sub GridParts_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridParts.CellMouseClick
        On Error Resume Next
        If e.RowIndex = -1 Then Exit Sub
        keydn = False
        txtPN.Text = GridParts.Rows(e.RowIndex).Cells(1).Value.ToString
        CurSelKey = GridParts.Rows(e.RowIndex).Cells(3).Value.ToString
        PNSelect(1)
    End Sub

    ''' <summary>A double-click goes on at once: it loads (or makes, or copies to) the BOM of the part, or adds the part to the open BOM.</summary>
    Private Sub GridParts_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridParts.CellMouseDoubleClick
        On Error Resume Next
        If e.RowIndex = -1 Then Exit Sub
        If Toolbar1.Items(1).ImageIndex <> 8 Then
            If Toolbar1.Items(1).Enabled Then cmdLoadBOM_CheckStateChanged(cmdLoadBOM, New System.EventArgs())
        ElseIf Toolbar1.Items(4).Enabled Then
            cmdAdd_CheckStateChanged(cmdAdd, New System.EventArgs())
        End If
    End Sub

    Private Sub GridParts_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridParts.KeyUp
        On Error Resume Next
        If e.KeyCode = Keys.F1 Then LaunchUserHelp()
        If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) And GridParts.SelectedCells.Count > 0 Then
            GridParts_CellMouseClick(GridParts, New DataGridViewCellMouseEventArgs(0, GridParts.SelectedCells(0).RowIndex, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        End If
    End Sub

    Private Sub GridParts_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridParts.MouseEnter
        On Error Resume Next
        HelpID = "BMlayout"
    End Sub

    ''' <summary>
    ''' A click on a BOM line opens it for change: its quantity and references go to the edit boxes
    ''' (firstflag marks an update, not an add) and Remove is offered to editors.
    ''' </summary>
    Private Sub GridBom_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridBom.CellMouseClick
        On Error Resume Next
        If e.RowIndex = -1 Then Exit Sub
        bomitem = Convert.ToString(GridBom.Rows(e.RowIndex).Cells(0).Value)
        bomqty = FormatBOMqty(Convert.ToString(GridBom.Rows(e.RowIndex).Cells(3).Value))
        bomdesc = Convert.ToString(GridBom.Rows(e.RowIndex).Cells(4).Value)
        bomrefs = Convert.ToString(GridBom.Rows(e.RowIndex).Cells(5).Value)
        bomkey = Convert.ToString(GridBom.Rows(e.RowIndex).Cells(6).Value)
        CurSelKey = bomkey
        CurPart = GetPartAttribs(bomkey)
        firstflag = True
        txtPN.Text = DisplayPN(bomkey)
        lblUOM.Text = CurPart.uom
        txtQty.Text = bomqty
        txtRefs.Text = AntiBufferText(bomrefs)
        showqty()
        showrefs()
        txtQty.Enabled = iseditor
        txtRefs.Enabled = iseditor
        Toolbar1.Items(4).Enabled = False
        Toolbar1.Items(5).Enabled = iseditor
    End Sub

    Private Sub GridBom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridBom.KeyUp
        On Error Resume Next
        If e.KeyCode = Keys.F1 Then LaunchUserHelp()
        If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) And GridBom.SelectedCells.Count > 0 Then
            GridBom_CellMouseClick(GridBom, New DataGridViewCellMouseEventArgs(0, GridBom.SelectedCells(0).RowIndex, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        End If
    End Sub

    Private Sub GridBom_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridBom.MouseEnter
        On Error Resume Next
        HelpID = "EditBOM"
    End Sub

    ''' <summary>Typed letters go in upper case; Enter is left to txtPN_KeyUp.</summary>
    Private Sub txtPN_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPN.KeyPress
        On Error Resume Next
        eventArgs.KeyChar = UCase(eventArgs.KeyChar)
        If eventArgs.KeyChar = Chr(13) Then eventArgs.Handled = True
    End Sub

    Private Sub txtPN_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPN.MouseEnter
        On Error Resume Next
        If OpenBOMKey = "" Then HelpID = "LoadBOM" Else HelpID = "EditBOM"
    End Sub

    Private Sub txtRefs_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefs.KeyUp
        On Error Resume Next
        If e.KeyCode = Keys.F1 Then LaunchUserHelp()
    End Sub

    ''' <summary>Keeps the choice in the registry (BOMsLatRev) and reloads the parts of the chosen prefix.</summary>
    Private Sub chkLatRev_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkLatRev.MouseClick
        On Error Resume Next
        If chkLatRev.Checked Then RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "BOMsLatRev", "YES") Else RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "BOMsLatRev", "NO")
        If GridPrfx.SelectedRows.Count > 0 Then GridPrfx_CellMouseClick(chkLatRev, New DataGridViewCellMouseEventArgs(0, GridPrfx.SelectedRows(0).Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
    End Sub

    ''' <summary>Dragging the divider Frame1 moves it; where it is let go is kept in BOMCenter (twips).</summary>
    Private Sub Frame1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Frame1.MouseMove, Frame1.MouseUp
        On Error Resume Next
        If e.Button <> MouseButtons.Left Then Exit Sub
        setcenterbar(Frame1.Left + e.X)
        BOMCenter = VB6.PixelsToTwipsX(Frame1.Left)
    End Sub

    ''' <summary>Exports the open BOM with all its levels (ExportMultiLevelBOM) to .XLS, .TXT (tabs) or .CSV.</summary>
    Private Sub mnuMultLvl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMultLvl.Click
        Dim tfile As String
        If Trim(LastExportPath) = "" Then LastExportPath = LocalDataPath
        diaImportSave.Title = "Select export name and path for " & DisplayPN(OpenBOMKey) & " BOM."
        diaImportSave.InitialDirectory = LastExportPath
        diaImportSave.Filter = "Excel Files (*.XLS)|*.XLS|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
        diaImportSave.FileName = "MultiLevelBOM"
        If diaImportSave.ShowDialog() = DialogResult.Cancel Or diaImportSave.FileName = "" Then Exit Sub
        tfile = diaImportSave.FileName
        LastExportPath = getpathfromfile(tfile)
        RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", LastExportPath)
        If System.IO.File.Exists(tfile) Then DeleteFile(tfile, False)
        If System.IO.File.Exists(tfile) Then
            MsgBox("ERROR - Can't write to file '" & tfile & "' as it may be in use.")
        ElseIf UCase(Strings.Right(tfile, 3)) = "CSV" Then
            ExportMultiLevelBOM(OpenBOMKey, tfile, False, True, ",")
        Else
            ExportMultiLevelBOM(OpenBOMKey, tfile, UCase(Strings.Right(tfile, 3)) = "XLS", True, TB)
        End If
    End Sub
End Class
