' Sets up and lays out a bill-of-materials editing window and handles several of its menu
' commands. The Load handler hides or enables menus from configuration flags and user permissions,
' resets the editing controls, and restores saved column widths and window bounds, which are
' stored in twips and converted to pixels; it then starts Timer2. The Resize handler places the
' grids and labels from the form size, and Load calls it once before applying the saved bounds.
' The three report-scope handlers each check one scope item, clear the other two and reopen the
' Reports dropdown. The copy handler toggles between choosing a destination BOM and reloading the
' source BOM, whose key and description it saves when copying starts.
Imports System.Windows.Forms.KeyEventArgs
Imports System.Windows.Forms
Imports System.Math
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because of On Error Resume Next, a failing step is skipped and the rest of the setup still
    ''' runs. Nothing is set up when dontloadforms is true.
    ''' </summary>
    Private Sub frmMakeEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        If dontloadforms Then Exit Sub
        initializeform(Me)

        ' When EXTDATA is off, the View and import-info menus are hidden. Import-info is disabled
        ' in either case.
        If EXTDATA = False Then
            mnuView.Visible = False
            mnuImpInfo.Visible = False
        End If

        mnuImpInfo.Enabled = False

        If ShowPartsIcons Then ColIcon.Visible = True _
        Else ColIcon.Visible = False


        mnuLoad.Text = "Load BOM"
        mnuLoad.Image = ImageList1.Images(8)

        mnuCopy.Text = "Copy BOM"
        mnuCopy.Image = ImageList1.Images(2)

        cmdDn.Visible = False
        cmdUp.Visible = False
        ' The latest-revision checkbox is read from the registry only when AllowDownrev is set.
        ' Any stored value other than "YES" leaves it unchecked.
        If AllowDownrev Then
            If RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "BOMsLatRev") = "YES" Then
                chkLatRev.CheckState = CheckState.Checked
            Else
                chkLatRev.CheckState = CheckState.Unchecked
            End If
        End If


        mnuExit.Image = ImageList1.Images(10)
        mnuTextImport.Image = ImageList1.Images(11)
        mnuTextExport.Image = ImageList1.Images(12)
        mnuTextExportXDB.Image = ImageList1.Images(12)


        mnuOpt1.Visible = False
        ' Each prefix-filter menu is shown only when its prefix is non-empty, and the prefix
        ' appears quoted in the caption.
        If OptPrefixA <> "" Then mnuOpt1.Text = "Prefix filter: '" & OptPrefixA & "'" : mnuOpt1.Visible = True

        mnuOpt2.Visible = False
        If OptPrefixB <> "" Then mnuOpt2.Text = "Prefix filter: '" & OptPrefixB & "'" : mnuOpt2.Visible = True

        mnuOpt3.Visible = False
        If OptPrefixC <> "" Then mnuOpt3.Text = "Prefix filter: '" & OptPrefixC & "'" : mnuOpt3.Visible = True


        ' The supply menus are hidden if supply is excluded or the user lacks part-edit rights.
        ' Either condition alone is enough.
        If IncludeSupply = False Or IsUserAllowed(EDIT_PARTS) = False Then

            mnuAprMfg.Visible = False
            mnuSource.Visible = False
            mnuRFQ.Visible = False
            mnuCost.Visible = False
            mnudash1.Visible = False

            mnudash4.Visible = False
        End If

        If IncludeRev Then chkLatRev.Visible = True _
        Else chkLatRev.Visible = False

        cmbRevs.Items.Clear()

        lblRev.Text = ""

        If AllowDownrev Then
            cmbRevs.Visible = False
            lblRevs.Visible = False
            lblRev.Visible = False
        Else
            lblRevs.Visible = True
            lblRev.Visible = True
            cmbRevs.Visible = False
        End If


        ' Export, import and picklist menus start disabled and are enabled only for administrators
        ' or BOM editors. The external-database exports also need EXTDATA. AllowAllBOMExports then
        ' enables the all-BOMs text export whatever the user's permissions.
        mnuEXPCurrentBOM.Enabled = False
        mnuMultiPicklist.Enabled = False
        mnuSinglePicklist.Enabled = False
        mnuExpIndent.Enabled = False
        mnuMultLvl.Enabled = False
        mnuEXPCurrent.Enabled = False
        mnuTextExportXDB.Enabled = False
        mnuExpAll.Enabled = False
        mnuImportBOMs.Enabled = False
        MnuExpAllBOMsTDF.Enabled = False
        If IsUserAllowed(ADMINISTER) = True Or IsUserAllowed(EDIT_BOMS) = True Then
            mnuEXPCurrentBOM.Enabled = True
            mnuMultiPicklist.Enabled = True
            mnuSinglePicklist.Enabled = True
            mnuExpIndent.Enabled = True
            mnuMultLvl.Enabled = True
            MnuExpAllBOMsTDF.Enabled = True
            mnuImportBOMs.Enabled = True
            If EXTDATA Then
                mnuEXPCurrent.Enabled = True
                mnuTextExportXDB.Enabled = True
                mnuEXPCurrent.Visible = True
                mnuExpAll.Enabled = True
                mnuExpAll.Visible = True
            End If
        End If
        If AllowAllBOMExports Then MnuExpAllBOMsTDF.Enabled = True


        ' Cost reports need supply included plus administrator, engineering-manager or supply-edit
        ' permission.
        If IncludeSupply And (IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Or IsUserAllowed(EDIT_SUPPLY)) Then mnuCost.Enabled = True _
            Else mnuCost.Enabled = False

        ' When the uppercased company name contains this text, the scope, filter and picklist
        ' menus are disabled. Because this runs after the permission checks, it overrides them.
        If InStr(UCase(CmpnyNm), "EVBEFEN") > 0 Then
            mnuBOMSingle.Enabled = False
            mnuBOMAll.Enabled = False
            mnuBOMAllCond.Enabled = False
            mnuFiltBOM.Enabled = False
            mnuSinglePicklist.Enabled = False
            mnuMultiPicklist.Enabled = False

        End If


        Frame2.Top = Toolbar1.Top
        Frame2.Left = Toolbar1.Left + 206
        cmbRevs.Left = 28

        mnuLoad.Enabled = False

        mnuCopy.Text = "Copy BOM"
        mnuCopy.Image = ImageList1.Images(2)

        LoadPrefixGridData(GridPrfx)

        ' Resets the editing state: unlocked, no current prefix, empty part-number and quantity
        ' fields, parts and prefix grids shown, and the BOM grid cleared and hidden.
        islocked = False
        curprfx = ""

        txtRefs.Text = ""
        hiderefs()
        txtPN.Text = ""
        txtPN.Visible = True
        txtQty.Text = ""

        hideqty()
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

        cmdLoadBOM.Text = "Load BOM"

        lblRevs.Visible = False
        cmbRevs.Visible = False
        lblRev.Visible = False


        ' A saved column width below 500 twips is raised to 500, so no column comes back too
        ' narrow. For example, a stored 0 becomes 500 twips, about 33 pixels at 96 dpi.
        If BOMcol0 < 500 Then BOMcol0 = 500
        If BOMcol1 < 500 Then BOMcol1 = 500
        If BOMcol2 < 500 Then BOMcol2 = 500
        If BOMcol3 < 500 Then BOMcol3 = 500
        If BOMPcol0 < 500 Then BOMPcol0 = 500
        If BOMXcol0 < 500 Then BOMXcol0 = 500
        ' Runs the layout once with the designer size. Setting Height and Width afterwards raises
        ' Resize again with the restored size.
        frmMakeEdit_Resize(Me, New System.EventArgs())
        ' A BOMHeight of zero means no saved geometry, so only the location is set, to 0,0, and
        ' the designer size is kept.
        If BOMHeight = 0 Then
            Me.SetBounds(0, 0, 0, 0, BoundsSpecified.Location)
        Else


            Me.Height = CInt(VB6.TwipsToPixelsY(BOMHeight))
            Me.Width = CInt(VB6.TwipsToPixelsX(BOMWidth))
            Me.Top = CInt(VB6.TwipsToPixelsY(BOMTop))
            Me.Left = CInt(VB6.TwipsToPixelsX(BOMLeft))
        End If

        GBitem.Width = CInt(VB6.TwipsToPixelsX(BOMcol0))
        GBpn.Width = CInt(VB6.TwipsToPixelsX(BOMcol1))
        GBqty.Width = CInt(VB6.TwipsToPixelsX(BOMcol2))
        GBdesc.Width = CInt(VB6.TwipsToPixelsX(BOMcol3))
        GTpn.Width = CInt(VB6.TwipsToPixelsX(BOMPcol0))
        GPprfx.Width = CInt(VB6.TwipsToPixelsX(BOMXcol0))
        ' The centre splitter position is restored from twips in the same way as the columns.
        setcenterbar(CInt(VB6.TwipsToPixelsX(BOMCenter)))
        ' Lets pending layout and paint messages run before Timer2 starts.
        Application.DoEvents()
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' Every position comes from the form size in pixels with fixed offsets. For example, a form
    ''' Height of 600 gives GridBom a height of 440, GridParts 440/2-13 = 207, and GridPrfx
    ''' 600-207-160 = 233.
    ''' </summary>
    Private Sub frmMakeEdit_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        Frame1.Top = GridParts.Top - 5

        Frame1.Height = Me.Height - 132
        GridBom.Height = Me.Height - 160
        Label7.Top = GridBom.Height + 99
        Label8.Top = Label7.Top
        txtSchPN.Top = Label7.Top - 3
        txtSchDesc.Top = txtSchPN.Top
        GridParts.Height = GridBom.Height / 2 - 13
        GridPrfx.Height = Me.Height - GridParts.Height - 160

        ' GridPrfx sits 23 pixels below GridParts, so the two stack in the column to the right of
        ' Frame1.
        GridPrfx.Top = GridParts.Top + GridParts.Height + 23
        lblPrefixes.Top = GridPrfx.Top - 16
        ' The BOM grid runs from its left edge to 2 pixels past Frame1. The parts and prefix grids
        ' fill from Frame1 to 23 pixels short of the form's right edge.
        GridBom.Width = Frame1.Left - GridBom.Left + 2

        GridParts.Left = Frame1.Left + 15
        GridParts.Width = Me.Width - GridParts.Left - 23
        GridPrfx.Left = GridParts.Left
        GridPrfx.Width = GridParts.Width

        txtSchDesc.Width = GridBom.Width - 197
        Label1.Left = GridParts.Left + 2

        Label5.Width = GridBom.Width

        lblPrefixes.Left = GridPrfx.Left + 2
        Frame2.Width = Me.Width - 213


        txtRefs.Width = Me.Width - 549

        chkLatRev.Left = GridParts.Left + 48

    End Sub

    ''' <summary>
    ''' Hovering stores a help topic key in HelpID.
    ''' </summary>
    Private Sub lblPrefixes_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPrefixes.MouseEnter
        On Error Resume Next
        HelpID = "BMlayout"
    End Sub

    Private Sub lblUOM_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUOM.MouseEnter
        On Error Resume Next
        HelpID = "EditBOM"
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        On Error Resume Next
        frmAbout.Show()
    End Sub


    ''' <summary>
    ''' BeginInvoke queues ShowDropDown so the Reports menu reopens after this click has finished
    ''' closing it. Redline is disabled for this scope.
    ''' </summary>
    Private Sub mnuBOMAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBOMAll.Click
        On Error Resume Next
        mnuBOMSingle.Checked = False
        mnuBOMAll.Checked = True
        mnuBOMAllCond.Checked = False

        mnuRedline.Enabled = False
        Application.DoEvents()
        BeginInvoke(New MethodInvoker(AddressOf mnuReport.ShowDropDown))
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same pattern as the other scope items, with Redline disabled here too.
    ''' </summary>
    Private Sub mnuBOMAllCond_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBOMAllCond.Click
        On Error Resume Next
        mnuBOMSingle.Checked = False
        mnuBOMAll.Checked = False
        mnuBOMAllCond.Checked = True

        mnuRedline.Enabled = False
        Application.DoEvents()
        BeginInvoke(New MethodInvoker(AddressOf mnuReport.ShowDropDown))
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuBOMSingle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBOMSingle.Click
        On Error Resume Next
        mnuBOMSingle.Checked = True
        mnuBOMAll.Checked = False
        mnuBOMAllCond.Checked = False


        ' Redline is re-enabled only while Print is enabled.
        If mnuPrint.Enabled Then mnuRedline.Enabled = True
        Application.DoEvents()
        BeginInvoke(New MethodInvoker(AddressOf mnuReport.ShowDropDown))
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mnuCopy.Checked selects the branch. When it is unchecked, the open BOM's key and description
    ''' are saved in OrigKey and OrigDesc, and the Load command is relabelled to pick a destination.
    ''' When it is checked, the copy is cancelled and the saved BOM is reloaded, so the first branch
    ''' must have run to fill OrigKey.
    ''' </summary>
    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next
        If mnuCopy.Checked = False Then
            OrigKey = OpenBOMKey
            OrigDesc = OpenBomDescription
            hideqty()
            mnuReport.Enabled = False
            mnuEXPCurrent.Enabled = False
            mnuTextExportXDB.Enabled = False

            cmdLoadBOM.Text = "Destination BOM"
            Toolbar1.Items(1).ToolTipText = "Choose this P/N for destination BOM"
            Toolbar1.Items(1).ImageIndex = 7
            mnuLoad.Text = "Destination BOM"
            mnuLoad.Image = ImageList1.Images(2)

            Toolbar1.Items(2).ToolTipText = "Cancel Copy BOM"
            mnuCopy.Text = "Cancel Copy BOM"
            mnuCopy.Image = ImageList1.Images(2)

            ' The destination button and menu start disabled, and txtPN is cleared so a
            ' destination part number can be typed.
            Toolbar1.Items(1).Enabled = False
            mnuLoad.Enabled = False


            ' Toolbar items 4, 5 and 6 are disabled while a copy is pending.
            Toolbar1.Items(6).Enabled = False
            Toolbar1.Items(4).Enabled = False
            Toolbar1.Items(5).Enabled = False
            GridParts.Visible = True
            GridPrfx.Visible = True
            Label1.Visible = True
            hideqty()

            mnuCopy.Checked = True
            CType(Toolbar1.Items(2), System.Windows.Forms.ToolStripButton).Checked = True
            txtPN.Text = ""
            txtPN.Visible = True
            txtPN.Focus()
            MsgBox("Choose Destination BOM P/N")


        Else
            ' Cancel branch: restores the Load and Copy captions and icons and re-enables the
            ' Reports menu.
            showrefs()
            mnuReport.Enabled = True
            cmdLoadBOM.Text = "Load BOM"


            Toolbar1.Items(1).ToolTipText = "Load BOM"
            Toolbar1.Items(1).ImageIndex = 3
            mnuLoad.Text = "Load BOM"
            mnuLoad.Image = ImageList1.Images(8)

            Toolbar1.Items(2).ToolTipText = "Copy BOM"

            mnuCopy.Text = "Copy BOM"
            mnuCopy.Image = ImageList1.Images(2)

            GridParts.Visible = True
            GridPrfx.Visible = True
            txtPN.Text = ""
            Label1.Visible = True
            hideqty()
            ' The original description is set before the saved key is reloaded into GridBom.
            CurrentBOMDesc = OrigDesc
            LoadBOMData(OrigKey, GridBom)
            mnuCopy.Checked = False
            CType(Toolbar1.Items(2), System.Windows.Forms.ToolStripButton).Checked = False
            txtPN.Text = ""
            txtPN.Focus()
        End If
    End Sub


    Private Sub mnuCost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCost.Click
        On Error Resume Next
        ' Unchecking Cost re-enables the pick list only when a BOM is open and clears minimum
        ' cost. Checking it disables the pick list and Redline, and clears minimum cost unless
        ' labour cost is checked.
        If mnuCost.Checked Then
            If OpenBOMKey <> "" Then mnuReportPickList.Enabled = True
            mnuCost.Checked = False
            mnuMinCost.Checked = False
        Else
            mnuReportPickList.Enabled = False
            mnuRedline.Enabled = False

            mnuCost.Checked = True

            If mnuLabCost.Checked = False Then mnuMinCost.Checked = False
        End If
        ' Menu state is processed before the Reports menu opens again.
        Application.DoEvents()
        BeginInvoke(New MethodInvoker(AddressOf mnuReport.ShowDropDown))
    End Sub

    Private Sub mnuCustomFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCustomFilter.Click
        On Error Resume Next
        ' The prefix is uppercased. Empty input, which InputBox also returns on Cancel, exits
        ' without printing.
        Dim prfx As String = UCase(InputBox("Enter prefix filter:"))
        If prfx = "" Then Exit Sub
        ' Text output is used when mnuTextfrmt is checked; otherwise the output is EXCEL.
        If mnuTextfrmt.Checked Then
            BOMPrint(prfx, "TEXT")
        Else
            BOMPrint(prfx, "EXCEL")
        End If

    End Sub

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        On Error Resume Next
        Close()
    End Sub

    Private Sub mnuExpAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExpAll.Click
        On Error Resume Next
        Dim response As MsgBoxResult
        ' In a Yes/No dialog, only No aborts.
        response = MsgBox("This action will export all PDM BOMs to the external database.  PROCEED?", MsgBoxStyle.YesNo)
        If response = MsgBoxResult.No Then Exit Sub
        ExportAllBoms()
        ' Calls the Load handler directly, with mnuLoad as the sender, after the export.
        mnuLoad_Click(mnuLoad, New System.EventArgs())

    End Sub


End Class
