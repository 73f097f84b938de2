' Handles the BOM editing form's events: label hovers pick a help topic, and the add, update and
' delete buttons change the open BOM's lines. The revision combo box reconfigures the load and
' copy commands for the selected part, and the load button either copies a BOM or loads one into
' GridBom. The handlers share form-level state: cmbRevs_SelectedIndexChanged sets CurSelKey and
' CurPart, and the add, update and delete handlers then act on those against OpenBOMKey. Before
' the add, update and delete handlers change GridBom and List4, they refuse when islocked is set
' and run testforeco to apply the release and ECO rules. Every handler uses On Error Resume Next,
' so a failing statement is skipped and the next one still runs.
Imports System.Data.OleDb
Imports Compat = Microsoft.VisualBasic.Compatibility
Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hovering a label sets HelpID to that label's help topic: BMlayout for Label1 and Label2,
    ''' EditBOM for Label4 and Label6, LoadBOM for Label5. The active control's name is read only
    ''' into a local and does not affect the topic.
    ''' </summary>
    Private Sub Label1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.MouseEnter
        On Error Resume Next
        Dim Ctl As Control : Dim Ctl_Name As String
        If TypeOf Me.ActiveControl Is Control Then
            Ctl = Me.ActiveControl
            Ctl_Name = Ctl.Name
        End If
        HelpID = "BMlayout"

    End Sub

    Private Sub Label2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label2.MouseEnter
        On Error Resume Next
        Dim Ctl As Control : Dim Ctl_Name As String
        If TypeOf Me.ActiveControl Is Control Then
            Ctl = Me.ActiveControl
            Ctl_Name = Ctl.Name
        End If
        HelpID = "BMlayout"

    End Sub

    Private Sub Label4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.MouseEnter
        On Error Resume Next
        Dim Ctl As Control : Dim Ctl_Name As String
        If TypeOf Me.ActiveControl Is Control Then
            Ctl = Me.ActiveControl
            Ctl_Name = Ctl.Name
        End If
        HelpID = "EditBOM"

    End Sub

    Private Sub Label5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.MouseEnter
        On Error Resume Next
        Dim Ctl As Control : Dim Ctl_Name As String
        If TypeOf Me.ActiveControl Is Control Then
            Ctl = Me.ActiveControl
            Ctl_Name = Ctl.Name
        End If
        HelpID = "LoadBOM"

    End Sub

    Private Sub Label6_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label6.MouseEnter
        On Error Resume Next
        Dim Ctl As Control : Dim Ctl_Name As String
        If TypeOf Me.ActiveControl Is Control Then
            Ctl = Me.ActiveControl
            Ctl_Name = Ctl.Name
        End If
        HelpID = "EditBOM"

    End Sub

    ''' <summary>
    ''' Toolbar items 5 and 6 are disabled after the call even when UpdateBOMwithChange exits early,
    ''' because the sub reports no outcome.
    ''' </summary>
    Private Sub cmdUpdate_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUpdate.CheckStateChanged
        On Error Resume Next
        UpdateBOMwithChange()
        Toolbar1.Items.Item(6).Enabled = False
        Toolbar1.Items.Item(5).Enabled = False
    End Sub
    ''' <summary>
    ''' Works in two modes chosen by firstflag: when False the entered part is added as a new key
    ''' through AddKey; when True the line for CurPart is rewritten in GridBom and List4 and the BOM
    ''' is saved.
    ''' </summary>
    Public Sub UpdateBOMwithChange()
        Dim i As Integer
        Dim p As String
        Dim p1 As String
        Dim s As String
        Dim arg1 As String
        Dim ln As String
        On Error Resume Next

        If islocked Then
            MsgBox(OpenBOMKey & " is locked.")
            Exit Sub
        End If
        'check for edit of a release BOM
        Call testforeco(OpenBOMKey)
        ' A released BOM outside an ECO (ECOType 0) can only be edited after confirmation by an
        ' engineering manager or administrator. An open ECO found by testforeco (opeco) skips that
        ' check.
        If ECOType = 0 And IsRelPN(OpenBOMKey) Then
            If opeco = True Then
                GoTo y101
            End If
            If IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then
                ' 4 + 256 is Yes/No with the second button as default, so pressing Enter cancels
                ' the edit.
                i = MsgBox("Released BOM.  Confirm Edit...", 4 + 256)
                If i = MsgBoxResult.No Then Exit Sub
            Else
                i = MsgBox("Released BOM. Can't edit.")
                Exit Sub
            End If
        End If

y101:   If firstflag = False Then

            ' Val reads the leading number, so "12000" is refused, "12abc" counts as 12 and
            ' non-numeric text counts as 0 and passes.
            If Val(txtQty.Text) > 9999 Then
                MsgBox("Max quantity is 9999.")
                Call showqty()
                txtQty.SelectionStart = 0
                txtQty.SelectionLength = Len(txtQty.Text)
                txtQty.Focus()
                Exit Sub
            End If

            ' After AddKey, keydn is cleared and the part-number box is emptied so the next part
            ' can be entered.
            AddKey()


            keydn = False

            txtPN.Text = ""
            txtPN.Focus()
        Else

            p1 = GetPNPrfx(OpenBOMKey)
            If Val(txtQty.Text) > 9999 Then
                MsgBox("Max quantity is 9999.")
                Call showqty()
                txtQty.SelectionStart = 0
                txtQty.SelectionLength = Len(txtQty.Text)
                txtQty.Focus()
                Exit Sub
            End If

            s = txtRefs.Text
            s = BufferText(s)

            ' A 400-character reference keeps only its first 350 characters.
            If Len(s) > 350 Then
                MsgBox("Reference longer than 350 characters.  Truncating to 350.")
                s = Microsoft.VisualBasic.Left(s, 350)
            End If

            p = FormatBOMqty(txtQty.Text)

            ' Values are in grid column order; column 6 holds the part key that the loop below
            ' matches on.
            Dim nr(7) As Object
            'grid
            nr(0) = bomitem
            nr(1) = GetGridItemIcon(bomkey)
            nr(2) = DisplayPN(bomkey)
            nr(3) = p & " " & CurPart.uom
            nr(4) = bomdesc
            nr(5) = s
            nr(6) = bomkey
            'find the current part in the grid & update it; add new row if not found
            For i = 0 To GridBom.Rows.Count - 1
                If CurPart.pn = GridBom.Rows(i).Cells(6).Value.ToString Then
                    GridBom.Rows(i).Cells(0).Value = bomitem
                    GridBom.Rows(i).Cells(1).Value = GetGridItemIcon(bomkey)
                    GridBom.Rows(i).Cells(2).Value = DisplayPN(bomkey)
                    GridBom.Rows(i).Cells(3).Value = p & " " & CurPart.uom
                    GridBom.Rows(i).Cells(4).Value = bomdesc
                    GridBom.Rows(i).Cells(5).Value = s
                    GridBom.Rows(i).Cells(6).Value = bomkey
                    Exit For
                End If
            Next
            ' When the loop finishes without Exit For, i equals Rows.Count, so no row held
            ' CurPart.pn and a new row is appended. With an empty grid the loop never runs and i
            ' is 0, which equals the count. The new row's part-number cell is colored by part
            ' status.
            If i = GridBom.Rows.Count Then
                GridBom.Rows.Add(nr)
                GridBom.Item(2, GridBom.Rows.Count - 1).Style.BackColor = GetStatColor(CurPart.status)
            End If

            For i = 0 To List4.Items.Count - 1
                ln = List4.Items.Item(i).ToString

                ' The first field of each List4 line is the part number; the matching line is
                ' rebuilt as part, quantity and references joined by TB.
                arg1 = GetLineArg(ln, 1)
                If arg1 = CurPart.pn Then
                    'List update
                    Compat.VB6.SetItemString(List4, i, CurPart.pn & TB & p & TB & s)
                    Call CheckRefs(CurPart.pn, s, p)
                    Exit For
                End If
            Next
            ' Saves the BOM only after both the grid and List4 agree. Then the input fields are
            ' hidden and cleared and any grid selection is dropped.
            updatebom()
            Call hideqty()
            txtRefs.Text = ""
            If GridBom.SelectedRows.Count > 0 Then GridBom.SelectedRows.Item(0).Selected = False
            ' The external export runs only when EXTDATA is set and OpenBOMKey contains no "+".
            If EXTDATA And InStr(OpenBOMKey, "+") = 0 Then ExportBomPartAdd(OpenBOMKey, bomkey, p, s)
            txtPN.Text = ""
            txtPN.Focus()
        End If

    End Sub


    Private Sub cmbRevs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRevs.SelectedIndexChanged
        On Error Resume Next

        Dim cancelflag As Boolean
        ' LoadingRevs suppresses this handler while the combo box is being filled.
        If LoadingRevs Then Exit Sub
        firstflag = False
        cancelflag = False
        Toolbar1.Items.Item(4).Enabled = False
        Toolbar1.Items.Item(6).Enabled = False
        Toolbar1.Items.Item(5).Enabled = False
        ' The selected key is the part number from column 1 of the selected GridParts row plus the
        ' chosen revision. cancelflag then records whether a BOM file already exists for that key.
        CurSelKey = CompletePN(GridParts.SelectedRows.Item(0).Cells(1).Value.ToString, cmbRevs.Text)
        If BOMexists(CurSelKey) Then cancelflag = True

        ' Handles three modes: choosing a copy destination, browsing parts with no BOM open, or
        ' picking a part to add while a BOM is open.
        If cmdLoadBOM.Text = "Destination BOM" Then 'if field says "destination BOM"
            ' A copy target is refused when it already has a BOM, or when it is a revised,
            ' released part and the user is not an administrator.
            If cancelflag Or (IsRevdPN(CurSelKey) And IsRelPN(CurSelKey) And (IsUserAllowed(ADMINISTER) = False)) Then
                Toolbar1.Items.Item(1).Enabled = False : mnuLoad.Enabled = False
            Else 'no BOM exists for this revision; enable the "Copy" command
                Toolbar1.Items.Item(1).Enabled = True : mnuLoad.Enabled = True
            End If
        Else
            If GridParts.Visible And OpenBOMKey = "" Then 'if in the parts grid and no BOM is open:

                If cancelflag Then 'Bom exists...
                    cmdLoadBOM.Text = "Load BOM"
                    Toolbar1.Items.Item(1).ToolTipText = "Load BOM" : Toolbar1.Items.Item(1).ImageIndex = 3
                    mnuLoad.Text = "Load BOM"
                    mnuLoad.Image = ImageList1.Images.Item(8)
                Else
                    cmdLoadBOM.Text = "Make New BOM"
                    Toolbar1.Items.Item(1).ToolTipText = "Create New BOM" : Toolbar1.Items.Item(1).ImageIndex = 7
                    mnuLoad.Text = "Create New BOM"
                    mnuLoad.Image = ImageList1.Images.Item(2)
                    ' Creating a BOM needs at least one of the administrator, BOM-edit or
                    ' engineering-manager rights.
                    If IsUserAllowed(ADMINISTER) = False And IsUserAllowed(EDIT_BOMS) = False And IsUserAllowed(ENG_MGR) = False Then
                        Toolbar1.Items.Item(1).Enabled = False : mnuLoad.Enabled = False 'disable "make new BOM"
                    End If
                End If
            Else 'if in the BOM grid
                ' Loads the part's attributes and a starting quantity for entry. Editors get the
                ' quantity and reference fields enabled; other users keep item 4 and the quantity
                ' box disabled.
                CurPart = GetPartAttribs(CurSelKey)
                lblUOM.Text = CurPart.uom
                lblUOM.Enabled = True
                txtRefs.Text = ""
                Call showrefs()
                txtQty.Text = InitBOMqty()
                Call showqty()
                Toolbar1.Items.Item(4).Enabled = True
                If iseditor Then
                    Toolbar1.Items.Item(4).Enabled = True
                    txtQty.Enabled = True
                    txtRefs.Enabled = True
                Else
                    Toolbar1.Items.Item(4).Enabled = False
                    txtQty.Enabled = False
                End If

                ' Unless a key press drove the change (keydn), focus moves to the quantity box
                ' with its first character selected so typing replaces it.
                If keydn = False Then
                    txtQty.SelectionStart = 0
                    txtQty.SelectionLength = 1
                    txtQty.Focus()
                End If
            End If
        End If
    End Sub


    Private Sub cmdAdd_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.CheckStateChanged
        On Error Resume Next
        Dim i As Integer
        Dim p As String
        If islocked Then
            MsgBox(OpenBOMKey & " is locked.")
            Exit Sub
        End If

        ' The released-BOM check here applies only to revised part numbers, unlike the update
        ' path, which checks IsRelPN alone.
        p = OpenBOMKey : Call testforeco(p)
        If opeco = False And ECOType = 0 Then
            If IsRevdPN(OpenBOMKey) Then
                If IsRelPN(OpenBOMKey) Then
                    If IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then
                        i = MsgBox("Released BOM.  Confirm Edit...", 4 + 256)
                        If i = MsgBoxResult.No Then Exit Sub
                    Else
                        i = MsgBox("Released BOM.  No Edit...")
                        Exit Sub
                    End If
                End If
            End If
        End If
        Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()

        ' testforeco is run again, now on the part being added, so opeco reflects that part. If it
        ' is under an open ECO, the user is shown the old and new revisions. On No, the entry
        ' state is reset; on Yes, the current revision (oldkey) is the one added.
        p = CurSelKey : Call testforeco(p)
        If opeco = True Then
            If AllowDownrev And CurECOtype = "D" Then
                ' The wording differs when down-revving is allowed and the ECO type is "D": the
                ' BOM will later be switched to the new revision. Style 4 is Yes/No with Yes as
                ' default.
                i = MsgBox("WARNING:  This part number is currently under open " & CmpnyECOname & " which will create a new revision '" & GetPNRev(newkey) & "'.  Proceed with ADD of current P/N revision '" & GetPNRev(oldkey) & "'?  (BOM will be updated with new revision part number after " & CmpnyECOname & " is closed).", 4)
            Else
                i = MsgBox("WARNING:  This part number is currently under open " & CmpnyECOname & " and will become new revision '" & GetPNRev(newkey) & "' when " & CmpnyECOname & " is closed.  Proceed with ADD of current P/N revision '" & GetPNRev(oldkey) & "'?", 4)
            End If
            If i = MsgBoxResult.No Then
                hideqty()
                Toolbar1.Items.Item(4).Enabled = False : Toolbar1.Items.Item(5).Enabled = False : Toolbar1.Items.Item(6).Enabled = False
                txtPN.Text = "" : txtPN.Focus()
                lblRev.Text = ""
                If GridBom.SelectedCells.Count > 0 Then GridBom.SelectedCells.Item(0).Selected = False
                If GridParts.SelectedCells.Count > 0 Then GridParts.SelectedCells.Item(0).Selected = False
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
            CurSelKey = oldkey
            CurPart = GetPartAttribs(CurSelKey)
        End If

        ' Parts with OBSOLETE or INACTIVE status are added only after the user confirms.
        If CurPart.status = "OBSOLETE" Then
            i = MsgBox("WARNING:  This part number has a current status of 'OBSOLETE'.  Proceed to add to BOM?", 4)
            If i = MsgBoxResult.No Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        ElseIf CurPart.status = "INACTIVE" Then
            i = MsgBox("WARNING:  This part number has a current status of 'INACTIVE'.  Proceed to add to BOM?", 4)
            If i = MsgBoxResult.No Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If
        AddKey()
        ' Copy is offered only to editors and only when the BOM has at least one line.
        If iseditor And GridBom.Rows.Count > 0 Then
            mnuCopy.Enabled = True : Toolbar1.Items.Item(2).Enabled = True 'enable "Copy" menu & command
        Else
            mnuCopy.Enabled = False : Toolbar1.Items.Item(2).Enabled = False 'disable "Copy" menu & command
        End If
        If GridBom.SelectedCells.Count > 0 Then GridBom.SelectedCells.Item(0).Selected = False
        If GridParts.SelectedCells.Count > 0 Then GridParts.SelectedCells.Item(0).Selected = False
    End Sub

    Private Sub cmdDel_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel.CheckStateChanged
        On Error Resume Next
        Dim i As Integer : Dim r As Integer : Dim p As String
        If islocked Then
            MsgBox(OpenBOMKey & " is locked.")
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        p = OpenBOMKey : Call testforeco(p)
        If opeco = False And ECOType = 0 Then
            If IsRevdPN(OpenBOMKey) Then
                If IsRelPN(OpenBOMKey) Then
                    If IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then
                        i = MsgBox("Released BOM.  Confirm Edit...", 4 + 256)
                        If i = MsgBoxResult.No Then Exit Sub
                    Else
                        i = MsgBox("Released BOM.  No Edit...")
                        Exit Sub
                    End If
                End If
            End If
        End If

        firstflag = False
        r = GridBom.Rows.Count

        ' Removes the first selected row and resorts the remaining rows through ResortGridBOM.
        GridBom.Rows.Remove(GridBom.SelectedRows.Item(0))
        ResortGridBOM(GridBom, False)

        ' Each pass removes the first List4 line whose first field equals CurPart.pn and restarts
        ' with GoTo x1, because RemoveAt shifts later indices. A pass that finds no match leaves
        ' the Do. For example, matches at indices 2 and 5 are removed as 2, then 4, and a third
        ' pass ends the loop.
        Do
            For i = 0 To List4.Items.Count - 1
                p = List4.Items.Item(i).ToString
                If GetLineArg(p, 1) = CurPart.pn Then
                    List4.Items.RemoveAt(i)
                    GoTo x1
                End If
            Next
            Exit Do
x1:     Loop
        If EXTDATA And InStr(OpenBOMKey, "+") = 0 Then ExportBomPartDel(OpenBOMKey, CurPart.pn)
        Call hideqty()
        txtQty.Text = ""
        txtRefs.Text = ""
        cmbRevs.Items.Clear()
        lblRev.Text = ""
        txtPN.Text = ""
        txtPN.Focus()
        ' When the last line is deleted, the BOM file under NetworkDrive\boms is deleted and a
        ' DELETE event is logged instead of saving an empty BOM.
        If GridBom.Rows.Count = 0 Then 'this item was removed from the BOM...
            p = NetworkDrive & "boms\" & ConverToDocPN(OpenBOMKey) & ".BOM"
            Call DeleteFile(p, False)
            p = "DELETE" : Call Logevent(p, "BOM", OpenBOMKey)
        Else
            updatebom()
        End If
        If GridBom.SelectedCells.Count > 0 Then GridBom.SelectedCells.Item(0).Selected = False
        If GridParts.SelectedCells.Count > 0 Then GridParts.SelectedCells.Item(0).Selected = False
        Cursor.Current = Cursors.Default
        If iseditor And GridBom.Rows.Count > 0 Then
            mnuCopy.Enabled = True : Toolbar1.Items.Item(2).Enabled = True 'enable "Copy" menu & command
        Else
            mnuCopy.Enabled = False : Toolbar1.Items.Item(2).Enabled = False 'disable "Copy" menu & command
        End If
        Toolbar1.Items.Item(5).Enabled = False : Toolbar1.Items.Item(6).Enabled = False
    End Sub

    ''' <summary>
    ''' Window size, position and grid column widths are stored in twips only when the form is
    ''' taller than 40 pixels. curprfx is cleared and the main form's BOMs button is set back to
    ''' white (&amp;HFFFFFF).
    ''' </summary>
    Private Sub frmMakeEdit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next
        curprfx = ""
        If Me.Height > 40 Then 'save the dimensions of the window
            BOMHeight = Compat.VB6.PixelsToTwipsY(Me.Height) : BOMWidth = Compat.VB6.PixelsToTwipsX(Me.Width)
            BOMTop = Compat.VB6.PixelsToTwipsY(Me.Top) : BOMLeft = Compat.VB6.PixelsToTwipsX(Me.Left)
            BOMcol0 = Compat.VB6.PixelsToTwipsX(GBitem.Width)
            BOMcol1 = Compat.VB6.PixelsToTwipsX(GBpn.Width)
            BOMcol2 = Compat.VB6.PixelsToTwipsX(GBqty.Width)
            BOMcol3 = Compat.VB6.PixelsToTwipsX(GBdesc.Width)
            BOMPcol0 = Compat.VB6.PixelsToTwipsX(GTpn.Width)
            BOMXcol0 = Compat.VB6.PixelsToTwipsX(GPprfx.Width)

        End If

        Cursor.Current = Cursors.Default
        frmPDM.cmdBOMs.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
    End Sub
    ''' <summary>
    ''' In destination mode, the open BOM's file is copied to the selected key's file and logged as
    ''' COPY with "source&gt;target". It is exported when EXTDATA is set, and the mode is then
    ''' cleared. In every mode the selected key's BOM is loaded into GridBom.
    ''' </summary>
    Private Sub cmdLoadBOM_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoadBOM.CheckStateChanged
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        If cmdLoadBOM.Text = "Destination BOM" Then
            mnuCopy.Checked = False : CType(Toolbar1.Items.Item(2), ToolStripButton).Checked = False
            Toolbar1.Items.Item(2).ToolTipText = "Copy BOM"
            mnuCopy.Text = "Copy BOM"
            mnuCopy.Image = ImageList1.Images.Item(2)
            Dim fs As String
            Dim fd As String
            Dim fl As String
            fs = NetworkDrive & "boms\" & ConverToDocPN(OpenBOMKey) & ".BOM"
            fd = NetworkDrive & "boms\" & ConverToDocPN(CurSelKey) & ".BOM"
            CpyFile(fs, fd, False)
            fs = "COPY" : fd = "BOM" : fl = OpenBOMKey & ">" & CurSelKey : Logevent(fs, fd, fl)
            If EXTDATA Then
                LoadBOMfile(CurSelKey, lstExport) : ExportBOM(CurSelKey, lstExport)
            End If
            cmdLoadBOM.Text = "" : Toolbar1.Items.Item(1).Enabled = False : mnuLoad.Enabled = False
            EditBOM = ""
        End If

        ' In this single-line If, all three Visible assignments run only when AllowDownrev is set.
        If AllowDownrev Then cmbRevs.Visible = False : lblRevs.Visible = False : lblRev.Visible = False
        LoadBOMData(CurSelKey, GridBom)
        keydn = False
        txtPN.Text = ""

        ' A LOCKED part's BOM is still loaded into the grid, but SetForLoad is applied and the
        ' user is told it is locked.
        If CurPart.status = "LOCKED" Then
            SetForLoad()
            MsgBox("Part number is LOCKED.")
            Exit Sub
        End If
    End Sub

End Class
