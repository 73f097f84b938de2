' Shows a part picked in GridParts and the suppliers of that part. PNSelect saves pending edits,
' sets CurrentPartKey from the selected grid row, fills the part fields from GetPartAttribs, and
' sets datasheet and permission-dependent menu and toolbar states. It then calls LoadPNSups, which
' reads the part's supply file into lstSup as raw lines and builds the display list lstPNsup.
' lstPNsup_Click matches the selected display entry back to its raw line and fills the supplier
' detail boxes, keeping CurSupIndex, CurSupDataLine and CurSupDoc for the other handlers. Most
' handlers run under On Error Resume Next, so a failing line is skipped and the rest still run.
Imports System.IO

Partial Friend Class frmParts
	Inherits System.Windows.Forms.Form

	Public Sub PNSelect(ByRef srcctl As Short)
        ' If GridParts has no selected row, the reads below raise errors that are passed over, so
        ' CurrentPartKey and CurrentPartDescription keep the previous part's values.
        On Error Resume Next


        txtPN.Enabled = True
        ' QuerySave runs before the part keys are overwritten, so any pending edits still refer to
        ' the part that was on screen.
        If Not searchinprogress Then
            QuerySave()
        End If

        ' Cell 1 of the selected row holds the part key and cell 2 holds its description.
        CurrentPartKey = GridParts.SelectedRows(0).Cells(1).Value.ToString
        CurrentPartDescription = GridParts.SelectedRows(0).Cells(2).Value.ToString
        Label2.Text = "Description"
        mnuEditGuide.Enabled = False
        mnuwhere.Enabled = True

        Call setforexistingpart()
        mnuwhere.Enabled = True
        txtNote.ReadOnly = True

        ' When IncludeRev is False, LoadRevs fills cmbRevs and its return value replaces
        ' CurrentPartKey. The method then exits, so this path skips the datasheet, attribute,
        ' permission and supplier loading.
        If IncludeRev Then
            cmbRevs.Visible = False
            TextBox4.Visible = False
            lblRevs.Visible = False
        Else
            CurrentPartKey = LoadRevs(CurrentPartKey, cmbRevs, True)
            lblRevs.Visible = True
            cmbRevs.Visible = True
            cmbRevs.Enabled = True
            TextBox4.Visible = True
            Exit Sub
        End If

        'datasheet
        If Not searchinprogress Then
            ' The ".*" wildcard makes any file named after the part count as a datasheet, whatever
            ' its extension. Toolbar item 6 then switches between the delete icon (5) and the
            ' attach icon (4), and item 7 is enabled only when a datasheet exists.
            If fdir(NetworkDrive & "parts\Datasheets\" & ConverToDocPN(Trim(CurrentPartKey)) & ".*") <> "" Then

                Toolbar1.Items(6).ImageIndex = 5
                Toolbar1.Items(6).ToolTipText = "Delete Datasheet"
                Toolbar1.Items(7).Enabled = True
                mnuDatasheet.Text = "&Change/Delete Datasheet"
                mnuDatasheet.Image = ImageList1.Images(5)
            Else
                Toolbar1.Items(6).ImageIndex = 4
                Toolbar1.Items(6).ToolTipText = "Attach Datasheet"
                Toolbar1.Items(7).Enabled = False
                mnuDatasheet.Text = "&Attach Datasheet"
                mnuDatasheet.Image = ImageList1.Images(4)
            End If
            ' Attaching or deleting a datasheet needs EDIT_PARTS or EDIT_DOCS, and the key must
            ' also pass IsPN.
            If (IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(EDIT_DOCS)) And IsPN(CurrentPartKey) Then
                mnuDatasheet.Enabled = True
                Toolbar1.Items(6).Enabled = True
            Else
                mnuDatasheet.Enabled = False
                Toolbar1.Items(6).Enabled = False
            End If
        End If

        CurPart = GetPartAttribs(CurrentPartKey)

        ' A returned record whose pn differs from the requested key is treated as a failed lookup.
        ' The fields keep whatever they showed before.
        If Not (CurPart.pn = CurrentPartKey) Then
            'error
            Exit Sub
        End If
        ' An empty source code is shown as a single space.
        If CurPart.srccode = "" Then
            cmbSrcCode.Text = " "
        Else
            cmbSrcCode.Text = CurPart.srccode
        End If
        txtNote.Text = AntiBufferText(CurPart.note)
        txtDesc.Text = CurPart.desc
        ' A leading "(PHANTOM) " prefix (10 characters) is hidden in the edit box, e.g. "(PHANTOM)
        ' BRACKET" (17 characters) becomes Right(…, 7) = "BRACKET".
        If Strings.Left(txtDesc.Text, Len("(PHANTOM) ")) = "(PHANTOM) " Then
            txtDesc.Text = Strings.Right(txtDesc.Text, Len(txtDesc.Text) - Len("(PHANTOM) "))
        End If

        cmbUOM.Text = CurPart.uom
        Call setstatus()

        If CurPart.crit Then
            chkCritical.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkCritical.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' Assignment and component buttons start disabled and are re-enabled below by role.
        ' Toolbar item 9 needs ENG_MGR or ADMINISTER, while item 10 and cmdComp need EDIT_PARTS,
        ' ENG_MGR or ADMINISTER. Toolbar item 4 is only ever enabled here, never disabled.
        cmdAss.Enabled = False
        Toolbar1.Items(9).Enabled = False
        cmdComp.Enabled = False
        Toolbar1.Items(10).Enabled = False

        If IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then
            Toolbar1.Items(4).Enabled = True
            Toolbar1.Items(9).Enabled = True
        End If
        If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then
            Toolbar1.Items(10).Enabled = True
        End If

        Label22.Text = CurrentPartKey & " Suppliers"
        ' The "d'click to edit" hint uses the same three roles that lstPNsup_DoubleClick checks
        ' before unlocking the supplier details.
        If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then
            cmdComp.Enabled = True
            Toolbar1.Items(10).Enabled = True
            Label22.Text = Label22.Text & " - d'click to edit"
        End If

        ' Supplier loading is skipped during a search, but custom attributes and the BOM cost
        ' button are refreshed either way.
        If Not searchinprogress Then
            Call LoadPNSups()
        End If
        LoadPNCustAttribs()

        If BOMexists(CurrentPartKey) Then
            cmdBOMcosts.Enabled = True
        Else
            cmdBOMcosts.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds both supplier lists for CurrentPartKey and then selects the first supplier, so its
    ''' details appear straight away.
    ''' </summary>
    Public Sub LoadPNSups()
        On Error Resume Next

        Dim i As Integer
        Dim linestr, supplier, supnamex, suppn, sname, substr As String
        'screens
        Call clearallsupfields()
        Call disablesupdetails()

        lstPNsup.Items.Clear()
        lstSup.Items.Clear()
        ' If the part's .DAT supply file does not exist, both lists stay empty and no supplier
        ' gets selected.
        If File.Exists(NetworkDrive & "parts\Supply\" & ConverToDocPN(CurrentPartKey) & ".DAT") Then
            Call LoadfiletoList(NetworkDrive & "parts\Supply\" & ConverToDocPN(CurrentPartKey) & ".DAT", lstSup)

            ' Each raw line is split with GetLineArg. Field 1 is the entry ID, field 2 the
            ' supplier name (cut to 20 characters), and fields 4 and 13 are cut to 15 characters
            ' for display.
            For i = 0 To lstSup.Items.Count - 1
                linestr = lstSup.Items(i).ToString
                supplier = GetLineArg(linestr, 2)
                If Len(supplier) > 20 Then
                    supplier = Strings.Left(supplier, 20)
                End If
                suppn = GetLineArg(linestr, 4)
                If Len(suppn) > 15 Then
                    suppn = Strings.Left(suppn, 15)
                End If
                supnamex = GetLineArg(linestr, 13)
                If Len(supnamex) > 15 Then
                    supnamex = Strings.Left(supnamex, 15)
                End If
                sname = GetLineArg(linestr, 1)
                ' Text after "-" in the ID is a suffix, so only the part before it is used to look
                ' up the supplier's Type.
                sname = GetLeftOf(sname, "-")
                substr = GetSupplierInfo(sname, "Type=")
                Dim mfg As String = GetLineArg(linestr, 3)
                ' Display text appends whichever of fields 4 and 13 are non-empty, both joined
                ' with " / ". If neither is present, field 3 is appended only for
                ' Manufacturer-type suppliers. For example, field 4 = "X1" and field 13 empty
                ' gives "ID<TB>Name / X1". In every branch, lines of 5 characters or fewer are
                ' dropped.
                If suppn <> "" And supnamex <> "" Then
                    If Len(linestr) > 5 Then
                        lstPNsup.Items.Add(GetLineArg(linestr, 1) & TB & supplier & " / " & suppn & " / " & supnamex)
                    End If
                Else
                    If suppn <> "" Then
                        If Len(linestr) > 5 Then
                            lstPNsup.Items.Add(GetLineArg(linestr, 1) & TB & supplier & " / " & suppn)
                        End If
                    Else
                        If supnamex <> "" Then
                            If Len(linestr) > 5 Then
                                lstPNsup.Items.Add(GetLineArg(linestr, 1) & TB & supplier & " / " & supnamex)
                            End If
                        Else
                            If substr = "Manufacturer" And mfg <> "" Then
                                If Len(linestr) > 5 Then
                                    lstPNsup.Items.Add(GetLineArg(linestr, 1) & TB & supplier & " / " & mfg)
                                End If
                            Else
                                If Len(linestr) > 5 Then lstPNsup.Items.Add(GetLineArg(linestr, 1) & TB & supplier)
                            End If
                        End If
                    End If
                End If
            Next i
        End If
        ' The header is reset here, and lstPNsup_Click then replaces it according to the selected
        ' supplier's type and fields.
        lblSuppliers.Text = "ID            Supplier"
        If lstPNsup.Items.Count > 0 Then
            lstPNsup.SelectedIndex = 0
            ' Setting SelectedIndex in code does not raise Click, so the handler is called
            ' directly to load the first supplier's details.
            lstPNsup_Click(Me, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Each MouseMove handler stores the help topic for the control under the pointer in HelpID.
    ''' The F1 key handlers call LaunchUserHelp.
    ''' </summary>
    Private Sub Label1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
        On Error Resume Next

        HelpID = "PNstatus"
    End Sub

    Private Sub Label2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove
        On Error Resume Next

        HelpID = "EditExistingPN"
    End Sub

    Private Sub Label3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseMove
        On Error Resume Next

        HelpID = "ViewPNinfo"
    End Sub

    Private Sub Label4_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label4.MouseMove
        On Error Resume Next

        HelpID = "EditPNprfxGuides"
    End Sub

    Private Sub Label5_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label5.MouseMove
        On Error Resume Next

        HelpID = "ViewPNinfo"
    End Sub

    Private Sub lblBy_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblBy.MouseMove
        On Error Resume Next

        HelpID = "PNstatus"
    End Sub

    Private Sub lblEdit_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblEdit.MouseMove
        On Error Resume Next

        HelpID = "EditExistingPN"
    End Sub

    Private Sub lblNote_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblNote.MouseMove
        On Error Resume Next

        HelpID = "EditExistingPN"
    End Sub

    Private Sub lblPart_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblPart.MouseMove
        On Error Resume Next

        ' The topic follows the label's text, which reflects whether a part is being viewed,
        ' created or edited.
        If lblPart.Text = "Part number" Then
            HelpID = "ViewPNinfo"
        ElseIf lblPart.Text = "New Part" Then
            HelpID = "CreateNewPN"
        Else
            HelpID = "EditExistingPN"
        End If
    End Sub

    Private Sub lblSrcCode_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblSrcCode.MouseMove
        On Error Resume Next

        HelpID = "PartsSrcCodes"
    End Sub

    Private Sub lblStat_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblStat.MouseMove
        On Error Resume Next

        HelpID = "PNstatus"
    End Sub

    Private Sub lblUOM_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblUOM.MouseMove
        On Error Resume Next

        HelpID = "EditExistingPN"
    End Sub

    Private Sub lblUOMtxt_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblUOMtxt.MouseMove
        On Error Resume Next

        HelpID = "EditExistingPN"
    End Sub

    Private Sub lstAss_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstAss.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next

        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If
    End Sub

    Private Sub lstAss_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstAss.MouseMove
        On Error Resume Next

        HelpID = "PNassignments"
    End Sub

    Private Sub lstGuide_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstGuide.KeyUp
        On Error Resume Next

        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()

        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.C AndAlso eventArgs.Control Then
            'cntr+c
            My.Computer.Clipboard.Clear()
            Dim outp As String = ""
            Dim i As Integer
            Dim seld As ListBox.SelectedObjectCollection
            seld = lstGuide.SelectedItems
            ' Selected guide lines are joined with CrLf after each line.
            For i = 0 To seld.Count - 1
                outp = outp & seld.Item(i).ToString & vbCrLf
            Next i
            ' The last two characters, the trailing CrLf, are dropped. With nothing selected, Left
            ' gets a length of -2 and raises an error, which is passed over and leaves the
            ' clipboard empty.
            My.Computer.Clipboard.SetText(Strings.Left(outp, Len(outp) - 2))
        End If
    End Sub

    Private Sub lstGuide_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstGuide.MouseMove
        On Error Resume Next

        HelpID = "EditPNprfxGuides"
    End Sub

    Private Sub lstPNsup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPNsup.Click
        Dim i As Integer
        Dim linestr As String = ""
        Dim suppliername As String

        On Error Resume Next
        'I was hoping it didn't have to save but invoking the change
        'button will mean we are in edit modes and would want to
        'maybe cancel the changes if we click on another supplier

        If cmdChange.Text <> "Done" Then QuerySave() 'just in case, like clicking add new supplier
        'first lets try to do all the screen stuff

        If lstPNsup.SelectedIndex > 0 Then
            ' Up and down are enabled only when the selection can move in that direction. The
            ' left/right state marks lstPNsup as the active list, and lstSuppliers_Click sets the
            ' reverse.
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

        CurSupIndex = lstPNsup.SelectedIndex

        ' The supplier key is field 1 of the display entry with any "-" suffix removed, and it
        ' drives both the name and the type lookups.
        suppliername = GetLineArg(lstPNsup.Items(lstPNsup.SelectedIndex).ToString, 1)
        'dash represents a suffix
        suppliername = GetLeftOf(suppliername, "-")

        lblSupplier.Text = GetSupplierInfo(suppliername, "Name=")
        lblSupType.Text = GetSupplierInfo(GetLeftOf(GetLineArg(lstPNsup.Items(CurSupIndex).ToString, 1), "-"), "Type=")

        ' In edit mode ("Done") only the name and type labels update, so the edits in the detail
        ' boxes are kept.
        If cmdChange.Text = "Done" Then
            Exit Sub
        End If

        Call clearsupdetailfields()

        ' A linear search matches the full field 1 (including the suffix) against lstSup's raw
        ' lines. If nothing matches, i ends equal to Count and the method exits with the details
        ' cleared.
        For i = 0 To lstSup.Items.Count - 1
            linestr = lstSup.Items(i).ToString
            If GetLineArg(linestr, 1) = GetLineArg(lstPNsup.Items(lstPNsup.SelectedIndex).ToString, 1) Then
                Exit For
            End If
        Next i

        If Not (i < lstSup.Items.Count) Then
            Exit Sub
        End If

        CurSupDataLine = linestr
        ' The raw line's fields 3 to 16 map one-to-one onto the detail boxes.
        txtSupPN.Text = GetLineArg(CurSupDataLine, 3)
        txtMfg.Text = GetLineArg(CurSupDataLine, 4)
        txtSupDesc.Text = GetLineArg(CurSupDataLine, 5)
        txtSupNotes.Text = AntiBufferText(GetLineArg(CurSupDataLine, 6))
        txtMinQty.Text = GetLineArg(CurSupDataLine, 7)
        txtLot.Text = GetLineArg(CurSupDataLine, 8)
        txtLastQty.Text = GetLineArg(CurSupDataLine, 9)
        txtPrice.Text = GetLineArg(CurSupDataLine, 10)
        txtLead.Text = GetLineArg(CurSupDataLine, 11)
        txtDate.Text = GetLineArg(CurSupDataLine, 12)
        txtMfgPN.Text = GetLineArg(CurSupDataLine, 13)
        txtWebLink.Text = GetLineArg(CurSupDataLine, 14)
        txtMatCost.Text = GetLineArg(CurSupDataLine, 15)
        txtLabCost.Text = GetLineArg(CurSupDataLine, 16)

        ' A supplier document is any file named with the part's document number, "~", and the
        ' entry ID, whatever its extension.
        CurSupDoc = fdir(NetworkDrive & "parts\Supply\Docs\" & ConverToDocPN(CurrentPartKey) & "~" & GetLineArg(CurSupDataLine, 1) & ".*")
        If CurSupDoc <> "" Then
            cmdSupDoc.Enabled = True
            cmdChgDoc.Text = "Del/Chg Document"
        Else
            cmdSupDoc.Enabled = False
            cmdChgDoc.Text = "Add Document"
        End If

        ' Manufacturer-type suppliers hide the separate Mfg and Mfg PN boxes. For other types, the
        ' header names whichever of those two fields hold text.
        If lblSupType.Text = "Manufacturer" Then
            If txtSupPN.Text <> "" Then
                lblSuppliers.Text = "ID            Supplier / Mfg PN"
            Else
                lblSuppliers.Text = "ID            Supplier"
            End If
            txtMfg.Visible = False
            txtMfgPN.Visible = False
            Label10.Visible = False
            Label13.Visible = False
        Else
            If txtMfg.Text <> "" And txtMfgPN.Text <> "" Then
                lblSuppliers.Text = "ID            Supplier / Mfg / Mfg PN"
            ElseIf txtMfgPN.Text <> "" Then
                lblSuppliers.Text = "ID            Supplier / Mfg PN"
            ElseIf txtMfg.Text <> "" Then
                lblSuppliers.Text = "ID            Supplier / Mfg"
            Else
                lblSuppliers.Text = "ID            Supplier"
            End If
            txtMfg.Visible = True
            txtMfgPN.Visible = True
            Label10.Visible = True
            Label13.Visible = True
        End If
        ' The details always end read-only with Apply and Cancel disabled. Editing starts from
        ' lstPNsup_DoubleClick.
        cmdSupApply.Enabled = False

        cmdSupCancel.Enabled = False
        Call disablesupdetails()
    End Sub

    Private Sub lstPNsup_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPNsup.DoubleClick
        On Error Resume Next

        ' Editing is refused while the lstSuppliers list is shown. Otherwise it needs EDIT_PARTS,
        ' ADMINISTER or ENG_MGR.
        If lstSuppliers.Visible Then Exit Sub
        If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
            Call enablesupdetails()
            cmdSupCancel.Enabled = True
        End If
    End Sub

    Private Sub lstGuide_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstGuide.DoubleClick
        On Error Resume Next

        PDM1.LoadPrefixGridData(GridPrfx)
    End Sub

    Private Sub lstSuppliers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSuppliers.Click
        On Error Resume Next

        cmdSupplyUp.Enabled = False
        cmdSupplyLt.Enabled = True
        cmdSupplyRt.Enabled = False
        cmdSupplyDn.Enabled = False

        ' In lstSuppliers entries, field 1 is the supplier key and field 2 its name. Unlike
        ' lstPNsup IDs, these carry no suffix, so no GetLeftOf is applied.
        lblSupplier.Text = GetLineArg(lstSuppliers.Items(lstSuppliers.SelectedIndex).ToString, 2)
        lblSupType.Text = GetSupplierInfo(GetLineArg(lstSuppliers.Items(lstSuppliers.SelectedIndex).ToString, 1), "Type=")
        'don't need second key
    End Sub

    Private Sub lstSuppliers_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSuppliers.DoubleClick
        On Error Resume Next

        ' A double-click acts like pressing the left-arrow button, with lstSuppliers passed as the
        ' sender.
        Call cmdSupplyLt_Click(lstSuppliers, New System.EventArgs())
    End Sub

    Public Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
        On Error Resume Next

        frmAbout.Show()
    End Sub
End Class
