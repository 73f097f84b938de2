' A Windows Forms parts-maintenance window: these handlers edit and save one supplier record for
' the current part, start, size and close the form, and keep its geometry between sessions.
' Supplier edits flow from the text boxes into the shared CurSupDataLine, then through
' SaveSuppliers into lstSup at CurSupIndex and out to a per-part .DAT file, and LoadPNSups then
' reloads them. Load reads the saved PART* geometry, column widths and selected tab frame, and
' FormClosed writes them back. The check-box buttons run their action only when their state
' returns to unchecked.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmParts
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The button acts as a push button: a click checks it, this handler sets it back to 0, and
    ''' that change raises the event again with state 0, so the save runs on the second call.
    ''' </summary>
    Private Sub cmdSupApply_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSupApply.CheckStateChanged
        Dim PN As String
        Dim desc As String
        Dim i As Integer
        Dim p As String

        On Error Resume Next

        If cmdSupApply.CheckState = 1 Then
            cmdSupApply.CheckState = 0
            Exit Sub
        End If
        ' While cmdChange reads "Done" the supplier list is in add/change mode, and saving is
        ' refused until that mode ends.
        If cmdChange.Text = "Done" Then
            MsgBox("Finish Adding/Changing suppliers before saving.")
            Exit Sub
        End If
        ' The three cost fields are cleaned the same way: keep only digits and periods, then
        ' format with two to three decimals, so "$1,234.5" becomes "1234.5" and then "1234.50".
        p = ""
        '**********************************FOR PRICE FIELD ONLY ********************************
        'REMOVE CHARS
        For i = 1 To Len(txtPrice.Text) Step 1
            If Mid(txtPrice.Text, i, 1) Like "#" Or Mid(txtPrice.Text, i, 1) = "." Then
                p = p + Mid(txtPrice.Text, i, 1)
            End If
        Next i
        'FORMAT
        txtPrice.Text = VB6.Format(p, "######0.00#")

        Dim matcost As String
        matcost = ""
        '**********************************FOR MATCOST FIELD ONLY ********************************
        'REMOVE CHARS
        For i = 1 To Len(txtMatCost.Text) Step 1
            If Mid(txtMatCost.Text, i, 1) Like "#" Or Mid(txtMatCost.Text, i, 1) = "." Then
                matcost = matcost + Mid(txtMatCost.Text, i, 1)
            End If
        Next i
        'FORMAT
        txtMatCost.Text = VB6.Format(matcost, "######0.00#")
        Dim labcost As String
        labcost = ""
        '**********************************FOR LABCOST FIELD ONLY ********************************
        'REMOVE CHARS
        For i = 1 To Len(txtLabCost.Text) Step 1
            If Mid(txtLabCost.Text, i, 1) Like "#" Or Mid(txtLabCost.Text, i, 1) = "." Then
                labcost = labcost + Mid(txtLabCost.Text, i, 1)
            End If
        Next i
        'FORMAT
        txtLabCost.Text = VB6.Format(labcost, "######0.00#")
        ' Apply and Cancel stay disabled until another edit enables them again.
        cmdSupApply.Enabled = False
        cmdSupCancel.Enabled = False
        ' Field 2 of the selected entry gives the part number, and any text after " / " is
        ' dropped, so "PN1 / Alt" becomes "PN1".
        PN = GetLineArg(lstPNsup.Items.Item(lstPNsup.SelectedIndex).ToString, 2)
        If InStr(PN, " / ") > 0 Then
            PN = GetLeftOf(PN, " / ")
        End If
        ' Builds the 16-field supplier record, with fields separated by TB. Field 1 is copied from
        ' the selected entry and the rest come from the edit boxes. SaveSuppliers writes this
        ' shared line.
        CurSupDataLine = GetLineArg(lstPNsup.Items.Item(lstPNsup.SelectedIndex).ToString, 1) & TB & PN & TB & txtSupPN.Text & TB & txtMfg.Text & TB & txtSupDesc.Text & TB & BufferText(txtSupNotes.Text) & TB & txtMinQty.Text & TB & txtLot.Text & TB & txtLastQty.Text & TB & txtPrice.Text & TB & txtLead.Text & TB & txtDate.Text & TB & txtMfgPN.Text & TB & txtWebLink.Text & TB & txtMatCost.Text & TB & txtLabCost.Text
        ' Logs the edit, saves, and then reloads the supplier list from the saved data. The reload
        ' must come after the save so that it shows the new record.
        LogEvent("EDIT", "PART SUPPLIER", CurrentPartKey)
        Call SaveSuppliers(CurrentPartKey)
        Call LoadPNSups()
    End Sub
    ''' <summary>
    ''' Writes the supplier file for part tkey. When tkey is empty, the part is taken from Label22,
    ''' and the method does nothing if none is found. The file is
    ''' parts\Supply\&lt;ConverToDocPN(part)&gt;.DAT under NetworkDrive. Any error shows a message
    ''' instead of being raised.
    ''' </summary>
    Sub SaveSuppliers(ByRef tkey As String)
        Dim t, CPN, filename, x As String

        On Error GoTo SaveErr

        If tkey = "" Then
            t = Label22.Text
            ' Label22 reads like "<part> Suppliers", so "ABC-12 Suppliers" gives "ABC-12". The
            ' label is written back with its text unchanged.
            CPN = GetLeftOf(t, " Suppl")
            Label22.Text = t
            t = CPN
            If t = "" Then Exit Sub
        Else
            t = tkey
        End If


        ' With no loaded supplier lines, the file gets only the current record.
        If lstSup.Items.Count = 0 Then
            filename = NetworkDrive & "parts\Supply\" & ConverToDocPN(t) & ".DAT"
            WriteFileLine(filename, CurSupDataLine, 0)
            Exit Sub
        End If

        ' Replaces the line at CurSupIndex with the edited record and then writes the whole list.
        ' CurSupIndex must therefore point at the entry being edited.
        VB6.SetItemString(lstSup, CurSupIndex, CurSupDataLine)

        filename = NetworkDrive & "parts\Supply\" & ConverToDocPN(t) & ".DAT"
        WriteFileList(filename, lstSup, 0)
        Exit Sub
SaveErr:
        MsgBox("Error saving P/N supplier info.")
    End Sub


    ''' <summary>
    ''' Uses the same check/uncheck push pattern. Cancel disables both buttons and calls
    ''' lstPNsup_Click directly, as if the entry were selected again.
    ''' </summary>
    Private Sub cmdSupCancel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSupCancel.CheckStateChanged
        On Error Resume Next

        If cmdSupCancel.CheckState = 1 Then
            cmdSupCancel.CheckState = 0
            Exit Sub
        End If
        cmdSupApply.Enabled = False
        cmdSupCancel.Enabled = False
        lstPNsup_Click(lstPNsup, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Opens the current supplier document from the Docs folder under parts\Supply, using the same
    ''' push pattern.
    ''' </summary>
    Private Sub cmdSupDoc_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSupDoc.CheckStateChanged
        Dim filename As String

        On Error Resume Next

        If cmdSupDoc.CheckState = 1 Then
            cmdSupDoc.CheckState = 0
            Exit Sub
        End If
        filename = NetworkDrive & "parts\Supply\Docs\" & CurSupDoc
        Call LaunchFile(filename)
    End Sub


    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        On Error Resume Next
        EvbefenMPLExport()
    End Sub

    ''' <summary>
    ''' Runs on every activation, so the open ECO list is refreshed each time the form regains
    ''' focus. Supply menus are hidden when supply data is not included.
    ''' </summary>
    Private Sub frmParts_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        On Error Resume Next
        UpdateOpenECOList()
        TabMore.Visible = True
        If IncludeSupply = False Then
            TabPage1.Enabled = False
            mnuAprMfg.Visible = False
            mnuAVL.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Sets up the form: menus, supplier and custom-field areas, permission-based menus, status and
    ''' source lists, the toolbar, and saved size and position. Finally it restores the last
    ''' selected tab and focuses the part number box. When dontloadforms is set, nothing is done.
    ''' </summary>
    Private Sub frmParts_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim parthistory, temp As String

        On Error Resume Next


        If dontloadforms = True Then Exit Sub
        InitializeForm(Me)
        InitMenus()
        mnuExit.Image = ImageList1.Images.Item(13)
        mnuTextImport.Image = ImageList1.Images.Item(14)
        mnuTextExport.Image = ImageList1.Images.Item(15)
        mnuTextExportXDB.Image = ImageList1.Images.Item(15)

        Label22.Text = "Suppliers"
        CurrentPartKey = ""
        Call disableallsupfields()
        Call HideAllCustFields()
        Call LoadCustFieldNames()
        widthoffset = 0
        lstSuppliers.Items.Clear()
        cmdChange.Text = "Edit P/N Suppliers"
        lstSuppliers.Visible = False
        lstPNsup.Width = 297
        cmdSupplyUp.Visible = False
        cmdSupplyLt.Visible = False
        cmdSupplyRt.Visible = False
        cmdSupplyDn.Visible = False
        lblCurSups.Visible = False
        txtNote.Enabled = True
        TabMore.Height = 580

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The latest-revision box follows the saved "PartsLatRev" registry value, and only the
        ' value "YES" checks it. The registry is read only when down-revving is allowed.
        If AllowDownrev = True Then
            temp = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "PartsLatRev")
            If temp = "YES" Then
                chkLatRev.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkLatRev.CheckState = System.Windows.Forms.CheckState.Unchecked

            End If
        End If

        If ShowPartsIcons = True Then
            ColIcon.Visible = True
        Else
            ColIcon.Visible = False
        End If

        If IncludeRev = True Then
            cmbRevs.Visible = False
            TextBox4.Visible = False
            lblRevs.Visible = False
            chkLatRev.Visible = True
        Else
            chkLatRev.Visible = False
        End If
        NewECO = False
        Call LoadPrefixGridData(GridPrfx)
        mnuEditGuide.Enabled = False
        mnuDatasheet.Enabled = False
        If EXTDATA = False Then

            mnuWatch.Visible = False
            mnuInfo.Visible = False
            mnuExpXDB.Visible = False
            mnuTextExportXDB.Visible = False
            mnuWatchAll.Visible = False
        End If
        cmdDelete.Left = 8
        cmdCancel.Left = cmdDelete.Left
        cmdEditDesc.Left = cmdDelete.Left


        ' Watch-all is available only to users without limited access.
        If IsUserAllowed(LIMITED_ACCESS) = False Then
            mnuWatchAll.Enabled = True
        Else
            mnuWatchAll.Enabled = False
        End If
        If IsUserAllowed(ADMINISTER) = False And IsUserAllowed(EDIT_PARTS) = False Then
            mnuExcel.Enabled = False
            mnuImpMPL.Enabled = False
            mnuImpPref.Enabled = False
            mnuExpXDB.Visible = False
            mnuTextExportXDB.Visible = False
        Else
            mnuExcel.Enabled = True
            mnuImpMPL.Enabled = True
            mnuImpPref.Enabled = True
            If EXTDATA Then mnuExpXDB.Enabled = True
            If EXTDATA Then mnuTextExportXDB.Visible = True

        End If
        ' For the company name tested here, prefix import is turned off even for users who are
        ' otherwise allowed it.
        If InStr(UCase(CmpnyNm), "EVBEFEN") > 0 Then
            mnuImpPref.Enabled = False
        End If
        ' This setting enables the Excel export whatever the user's rights are.
        If AllowAllPNExports = True Then
            mnuExcel.Enabled = True
        End If

        mnuImpSup.Visible = False
        TabMore.Visible = False
        If IncludeSupply = True Then
            mnuImpSup.Visible = True
        End If
        If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
            lblEdit.Visible = True
            mnuPrfx.Enabled = True
            mnuAprMfg.Enabled = True
        Else
            mnuAprMfg.Enabled = True
            lblEdit.Visible = False
            mnuPrfx.Enabled = False

        End If
        If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(EDIT_SUPPLY) Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
            cmdChange.Enabled = True
            cmdAllSup.Enabled = True
            mnuImpSup.Enabled = True
        Else
            cmdChange.Enabled = False
            cmdAllSup.Enabled = False
            mnuImpSup.Enabled = False

        End If

        ' A user who may edit prefixes but has none defined is sent straight into the prefix
        ' editor.
        If mnuPrfx.Enabled = True And GridPrfx.Rows.Count < 1 Then
            MsgBox("No prefixes defined.  Launching part number prefix editor.")
            mnuEditPrefixes_Click(mnuEditPrefixes, New System.EventArgs())
        End If
        ' Records the first document slot 0–20 whose type is "D". If there is none, the value
        ' stays -1.
        datasheetindex = -1
        For i = 0 To 20
            If doc(i, 0, 0) = "D" Then
                datasheetindex = i
                Exit For
            End If
        Next i
        cmbStat.Items.Clear()
        cmbSrcCode.Items.Clear()
        lblUOMtxt.Text = ""
        lblStat.Visible = False
        lblStat.Text = ""
        ' Copies status names up to the first empty entry, which becomes "(blank)". For example,
        ' "A","B","" gives A, B, (blank). If all 20 are filled, no "(blank)" is added. A
        ' single-space entry always follows.
        For i = 0 To 19
            If statlist(i) = "" Then
                cmbStat.Items.Add("(blank)")
                Exit For
            End If
            cmbStat.Items.Add(statlist(i))
        Next i
        cmbStat.Items.Add(" ")
        For i = 0 To 19
            If SrcCodeList(i) = "" Then
                cmbSrcCode.Items.Add("(blank)")
                Exit For
            End If

            cmbSrcCode.Items.Add(SrcCodeList(i))
        Next i
        cmbSrcCode.Items.Add(" ")

        ' Saved column widths are in twips and are raised to at least 500 twips before being
        ' converted to pixels.
        If PartPcol0 < 500 Then PartPcol0 = 500
        GTpn.Width = VB6.TwipsToPixelsX((PartPcol0))
        If PartXcol0 < 500 Then PartXcol0 = 500
        GPprfx.Width = VB6.TwipsToPixelsX((PartXcol0))

        ' A saved height of 0 means no saved geometry, so the form opens at the top-left corner at
        ' 420 x 400 pixels. Otherwise the saved twip values are restored.
        If PARTHeight = 0 Then
            Me.SetBounds(0, 0, 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
            Me.Height = 400
            Me.Width = 420

        Else
            Me.Height = VB6.TwipsToPixelsY((PARTHeight))
            Me.Width = VB6.TwipsToPixelsX((PARTWidth))
            Me.Top = VB6.TwipsToPixelsY((PARTTop))
            Me.Left = VB6.TwipsToPixelsX((PARTLeft))
        End If

        txtPN.Text = ""
        txtNote.Text = ""
        txtDesc.Text = ""
        LoadUOM(cmbUOM)
        mnuWatch.Enabled = False

        cmdAss.Enabled = False
        'UPDATE TOOLBAR
        Toolbar1.ImageList = ImageList1

        Toolbar1.Items.Add(New System.Windows.Forms.ToolStripSeparator)
        Toolbar1.Items.Add(tb1)
        Toolbar1.Items.Add(tb2)
        Toolbar1.Items.Add(tb3)
        Toolbar1.Items.Add(tb4)
        Toolbar1.Items.Add(New System.Windows.Forms.ToolStripSeparator)
        Toolbar1.Items.Add(tb5)
        Toolbar1.Items.Add(tb6)
        Toolbar1.Items.Add(New System.Windows.Forms.ToolStripSeparator)
        Toolbar1.Items.Add(tb7)
        Toolbar1.Items.Add(tb8)

        Toolbar1.Items.Add(New System.Windows.Forms.ToolStripSeparator)
        Toolbar1.Items.Add(tb9)
        Toolbar1.Items.Add(New System.Windows.Forms.ToolStripSeparator)
        Toolbar1.Items.Add(tb10)

        tb1.Name = "NewPart"
        tb2.Name = "DelPart"
        tb3.Name = "UpdtPart"
        tb4.Name = "MstrCopy"
        tb5.Name = "AddDoc"
        tb6.Name = "ViewDoc"
        tb7.Name = "Assign"
        tb8.Name = "Comply"
        tb9.Name = "Search"
        tb10.Name = "NextPN"

        tb1.ImageIndex = 1
        tb2.ImageIndex = 2
        tb3.ImageIndex = 3
        tb4.ImageIndex = 11
        tb5.ImageIndex = 4
        tb6.ImageIndex = 6
        tb7.ImageIndex = 7
        tb8.ImageIndex = 8
        tb9.ImageIndex = 9
        tb10.ImageIndex = 16


        tb1.ToolTipText = "Add New Part"
        tb2.ToolTipText = "Delete Part"
        tb3.ToolTipText = "Update Part"
        tb4.ToolTipText = "Master Copy"
        tb5.ToolTipText = "Attach Datasheet"
        tb6.ToolTipText = "View Datasheet"
        tb7.ToolTipText = "Assignments"
        tb8.ToolTipText = "Compliances"
        tb9.ToolTipText = "Where Used / Search"
        tb10.ToolTipText = "Suggest Next Part Number"

        tb4.CheckOnClick = True
        ' With the separators added above, items 0, 5, 8, 11 and 13 are separators, so index 14 is
        ' tb10 (Suggest Next Part Number).
        Toolbar1.Items.Item(1).Enabled = False 'add
        Toolbar1.Items.Item(2).Enabled = False 'del
        Toolbar1.Items.Item(3).Enabled = False 'updt
        Toolbar1.Items.Item(4).Enabled = False 'mstrcpy
        Toolbar1.Items.Item(6).Enabled = False 'add doc
        Toolbar1.Items.Item(7).Enabled = False 'view doc
        Toolbar1.Items.Item(9).Enabled = False 'assign
        Toolbar1.Items.Item(10).Enabled = False 'comply
        Toolbar1.Items.Item(14).Enabled = False
        cmdComp.Enabled = False


        System.Windows.Forms.Application.DoEvents()
        ' When opened from an ECO transfer, the form stops here, before the saved tab is restored
        ' and the focus is set.
        If CalledfromECOxfer = True Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        searchinprogress = False

        curprfx = ""
        ' PARTFrame holds the tab saved at the last close: 1 selects TabPage1 and any other
        ' positive value selects TabPage2. A synthetic left click then runs the tab's own click
        ' handling.
        partcurframe = PARTFrame
        If partcurframe > 0 Then
            If partcurframe = 1 Then
                TabMore.SelectedTab = TabPage1
            Else
                TabMore.SelectedTab = TabPage2
            End If
            Call TabMore_MouseClick(TabMore, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        End If
        txtPN.Focus()
        txtPN.Select()
        Exit Sub
        If TabMore.SelectedTab.Name = TabPage2.Name Then
            partcurframe = 2
            Call txtPN_KeyDown(txtPN, New System.Windows.Forms.KeyEventArgs(Keys.Control Or Keys.V))
            Call txtPN_KeyPress(txtPN, New System.Windows.Forms.KeyPressEventArgs(Chr(22)))
            Call txtPN_KeyUp(txtPN, New System.Windows.Forms.KeyEventArgs(Keys.Control Or Keys.V))

            txtCust_1.Focus()
        Else
            If TabMore.SelectedTab.Name = TabPage1.Name Then
                partcurframe = 1
                Call txtPN_KeyDown(txtPN, New System.Windows.Forms.KeyEventArgs(Keys.Control Or Keys.V))
                Call txtPN_KeyPress(txtPN, New System.Windows.Forms.KeyPressEventArgs(Chr(22)))
                Call txtPN_KeyUp(txtPN, New System.Windows.Forms.KeyEventArgs(Keys.Control Or Keys.V))

            Else
                Call txtPN_KeyDown(txtPN, New System.Windows.Forms.KeyEventArgs(Keys.Control Or Keys.V))
                Call txtPN_KeyPress(txtPN, New System.Windows.Forms.KeyPressEventArgs(Chr(22)))
                Call txtPN_KeyUp(txtPN, New System.Windows.Forms.KeyEventArgs(Keys.Control Or Keys.V))
                Call cmdComp_CheckStateChanged(cmdComp, New System.EventArgs())
            End If
        End If
    End Sub


    ''' <summary>
    ''' Lays out the left-hand column and places TabMore to its right. Setting dontresize skips
    ''' exactly one resize and clears the flag.
    ''' </summary>
    Private Sub frmParts_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        If dontresize = True Then
            dontresize = False
            Exit Sub
        End If
        ' GridParts, lstGuide and GridPrfx share the height below a 260 px band, minus 20 each,
        ' with 5 px gaps. A form height of 860 gives 600 / 3 − 20 = 180.
        GridParts.Height = (Me.Height - 260) / 3 - 20
        lstGuide.Top = (GridParts.Top + GridParts.Height) + 5
        lstGuide.Height = GridParts.Height
        GridPrfx.Top = lstGuide.Top + lstGuide.Height + 5
        GridPrfx.Height = GridParts.Height
        ' With no guide entries, the parts grid takes the guide's space too (180 × 2 + 5 = 365),
        ' and the prefix grid moves up under it.
        If lstGuide.Items.Count = 0 Then
            GridParts.Height = GridParts.Height * 2 + 5
            GridPrfx.Top = GridParts.Top + GridParts.Height + 5
            lstGuide.Visible = False
            Label4.Visible = False
        Else
            lstGuide.Visible = True
            Label4.Visible = True
        End If
        Label4.Top = lstGuide.Top
        Label5.Top = GridPrfx.Top

        ' widthoffset is extra form width reserved on the right, and it is taken off the grid so
        ' that the tab area keeps its room.
        GridParts.Width = Me.Width - 130 - widthoffset
        TabMore.Left = GridParts.Width + GridParts.Left + 10
        GTdesc.Width = Me.Width
        GPdesc.Width = Me.Width
        GridPrfx.Width = GridParts.Width
        lstGuide.Width = GridParts.Width
        txtDesc.Width = GridParts.Width
        txtNote.Width = GridParts.Width

    End Sub

    ''' <summary>
    ''' Saves geometry, column widths and the current tab as twips for the next Load, but only when
    ''' the form is taller than 40 pixels.
    ''' </summary>
    Private Sub frmParts_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next
        If Me.Height > 40 Then


            PARTHeight = VB6.PixelsToTwipsY(Me.Height)

            ' widthoffset is subtracted so that the stored width excludes the extra width, which
            ' Load resets to 0.
            PARTWidth = CInt(VB6.PixelsToTwipsX(Me.Width)) - CInt(VB6.PixelsToTwipsX(widthoffset))
            PARTTop = VB6.PixelsToTwipsY(Me.Top)
            PARTLeft = VB6.PixelsToTwipsX(Me.Left)
            PARTFrame = partcurframe
            PartPcol0 = VB6.PixelsToTwipsX((GTpn.Width))
            PartXcol0 = VB6.PixelsToTwipsX((GPprfx.Width))
        End If


        searchinprogress = False

        ' Sets the main window's Parts button back to a white background.
        My.Forms.frmPDM.cmdParts.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
    End Sub
End Class
