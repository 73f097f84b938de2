' Handles three actions on the parts form: deleting the current part number, saving edits to an
' existing part, and opening a view-only copy of the part's datasheet. Each CheckStateChanged
' handler resets a Checked button to Unchecked and exits, so its work runs on the second event
' that the reset raises. Deletion passes through several guards, then scans every BOM file for
' uses of the part and optionally removes it from those BOMs. It then strips the part from the
' prefix part list, category lists and config, supply and datasheet folders. The frmNull lists
' serve as scratch buffers, and the shared flags dontloadforms, searchinprogress and
' CurrentPartKey carry state between steps.
#Region "Imports"

Imports System
Imports System.io
Imports System.data
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Partial Friend Class frmParts
    Inherits System.Windows.Forms.Form

#Disable Warning BC42105 ' Function doesn't return a value on all code paths

#Region "Delete Part Number"


    ''' <summary>
    ''' Because On Error Resume Next is in effect, a failing step falls through to the next
    ''' statement instead of ending the delete, so later removals still run.
    ''' </summary>
    Private Sub cmdDelete_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.CheckStateChanged

        On Error Resume Next

        If cmdDelete.CheckState = System.Windows.Forms.CheckState.Checked Then cmdDelete.CheckState = System.Windows.Forms.CheckState.Unchecked : Exit Sub

        txtPN.Enabled = True

        'check to assure not locked
        If cmbStat.Text = "LOCKED" Then MsgBox("Part number is locked.  No changes to this part number.") : setforexistingpart() : Exit Sub


        Dim i As Integer
        Dim J As Integer
        'Check to assure the current part represents the highest revision.
        Dim LatRev As String = GetLatestRevPN(GetPNRoot(CurrentPartKey))
        ' Only the highest revision can be deleted: if a later revision exists for the same root,
        ' GetLatestRevPN returns a key different from CurrentPartKey and the delete is refused.
        If LatRev <> CurrentPartKey Then MsgBox("Can only delete the latest revision of part number.") : setforexistingpart() : Exit Sub

        'CheckForECO
        testforeco(CurrentPartKey)
        ' testforeco sets the shared opeco flag read on this line, so it must be called first.
        If opeco = True Then MsgBox("Part number has open " & CmpnyECOname & " - no delete.") : setforexistingpart() : Exit Sub

        Dim resp As MsgBoxResult = MsgBox("Confirm delete?", MsgBoxStyle.YesNo)
        If resp = MsgBoxResult.No Then Me.Activate() : Exit Sub
        ' searchinprogress is checked once per BOM file, and the DoEvents calls in the loop let
        ' other events run, so clearing it during the scan abandons the delete and restores the
        ' form.
        dontloadforms = True
        searchinprogress = True
        ' prfx is taken from the edited text here because PN is reused inside the loop for each
        ' BOM's own part number.
        Dim PN As String = CompletePN(txtPN.Text, cmbRevs.Text)
        Dim prfx As String = GetPNPrfx(PN)
        Cursor.Current = Cursors.WaitCursor

        'Search BOM records
        Dim TestPN As String = CurrentPartKey
        Dim Bfile As String
        Dim bomfile As String
        Dim BOMStrArray() As String
        Dim itpn As String
        Dim itnt As String

        frmNull.Show()
        frmNull.lblPN.Text = TestPN
        frmNull.lstSearch.Items.Clear()
        frmNull.File1.Path = NetworkDrive & "boms\"
        ' The progress bar advances one step per BOM file read.
        frmNull.ProgBar.Maximum = frmNull.File1.Items.Count
        frmNull.ProgBar.Value = 0
        For Each foundfile As String In My.Computer.FileSystem.GetFiles _
                (NetworkDrive & "boms\", FileIO.SearchOption.SearchTopLevelOnly, "*.BOM")

            Bfile = foundfile
            ' PN now holds the part number of the BOM being read, derived from its file name; that
            ' name is what gets listed.
            PN = ConverDocToPN(getfilefrompath(GetFileWithoutExtension(Bfile)))

            If searchinprogress = False Then
                frmNull.Visible = False
                dontloadforms = False
                Me.Activate()
                setforexistingpart()
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            BOMStrArray = New String() {}
            BOMStrArray = File.ReadAllLines(Bfile)
            frmNull.ProgBar.Value = frmNull.ProgBar.Value + 1
            frmNull.lblBOM.Text = PN

            ' Field 1 of each BOM line is the item's part number. On the first match the BOM is
            ' listed and the rest of its lines are skipped, so a BOM appears once even if it holds
            ' the part on several lines.
            For i = 0 To BOMStrArray.GetLength(0) - 1
                itpn = ConverDocToPN(GetLineArg(BOMStrArray(i), 1))
                If itpn = TestPN Then
                    frmNull.lstSearch.Items.Add(PN)
                    Exit For
                End If
            Next i
            Application.DoEvents()
        Next

        If frmNull.lstSearch.Items.Count > 0 Then

            Dim resp2 As MsgBoxResult = MsgBox("Part used in BOMs.  Proceed with delete and remove from all listed BOMs?", MsgBoxStyle.YesNo)
            If resp2 = MsgBoxResult.No Then
                frmNull.Visible = False
                dontloadforms = False
                searchinprogress = False
                Cursor.Current = Cursors.Default
                Me.Activate()
                Exit Sub
            End If

            ' For each listed BOM, the file is loaded, the first line naming the part is removed,
            ' and the file is rewritten at once.
            For i = 0 To frmNull.lstSearch.Items.Count - 1
                Application.DoEvents()
                bomfile = frmNull.lstSearch.Items(i).ToString
                LoadBOMfile(bomfile, frmNull.lstFile)
                For J = 0 To frmNull.lstFile.Items.Count - 1
                    itnt = GetBOMLinePN(frmNull.lstFile.Items(J).ToString)
                    If TestPN = itnt Then
                        frmNull.lstFile.Items.RemoveAt(J)
                        WriteBOMFileList(bomfile, frmNull.lstFile, False)
                        Logevent("EDIT", "BOM", bomfile)
                        'Export BOM
                        If EXTDATA = True Then ExportBomPartDel(bomfile, TestPN)
                        ' Leaving the inner loop right after RemoveAt stops J from walking past
                        ' the shifted list; only one line is removed per BOM.
                        Exit For
                    End If
                Next J
            Next i

            MsgBox("Any open BOM tree may need to be refreshed to reflect part number deletion.")
            frmNull.Visible = False
            Cursor.Current = Cursors.Default
        Else

            Dim resp2 As MsgBoxResult = MsgBox("Part not used in any BOM.  Proceed with delete?", MsgBoxStyle.YesNo)
            If resp2 = MsgBoxResult.No Then
                frmNull.Visible = False
                dontloadforms = False
                Me.Activate()
                searchinprogress = False
                Cursor.Current = Cursors.Default
                Exit Sub
            Else
                frmNull.Visible = False
            End If

        End If
        Cursor.Current = Cursors.WaitCursor

        'delete BOM filel
        Bfile = NetworkDrive & "boms\" & ConverToDocPN(TestPN) & ".BOM"
        If File.Exists(Bfile) Then

            'Export BOM delete
            If EXTDATA = True Then
                bomfile = getfilefrompath(Bfile)
                bomfile = ConverDocToPN(GetFileWithoutExtension(bomfile))
                LoadBOMfile(bomfile, frmNull.lstFile)
                For J = 0 To frmNull.lstFile.Items.Count - 1
                    itnt = GetBOMLinePN(frmNull.lstFile.Items(J).ToString)
                    ExportBomPartDel(TestPN, itnt)
                Next J
            End If

            File.Delete(Bfile)
        End If
        Logevent("DELETE", "BOM", TestPN)

        'now delete part number
        txtPN.Text = ""
        Dim FOUND As Boolean = False    'search flag

        ' Assumes a row is selected in GridParts; the row is removed from the grid before the
        ' files change.
        GridParts.Rows.Remove(GridParts.SelectedRows.Item(0))

        Dim itmcnt As Integer
        ' Each pass reloads the prefix part list, removes the first matching line and rewrites the
        ' file. FOUND stays True after the first hit, so the loop ends when a pass finds nothing
        ' and the For counter finishes at itmcnt. Example: a match at index 2 of 5 leaves J=2, so
        ' the file is written and the list is reloaded; the next pass with no match leaves J=5 and
        ' exits.
        Do
            'Check parts "tmp.dat" file and eliminate
            LoadPartFile(prfx, frmNull.lstTPL, False)
            itmcnt = frmNull.lstTPL.Items.Count
            For J = 0 To itmcnt - 1
                ' Comparing Len(TestPN)+1 characters matches the part number followed by exactly
                ' one separator character (revsepform when revisions are not included, or TB), so
                ' a longer number that merely begins with TestPN is kept.
                If IncludeRev = False And TestPN & revsepform = Strings.Left(frmNull.lstTPL.Items(J).ToString, Len(TestPN) + 1) Then
                    frmNull.lstTPL.Items.RemoveAt(J) : FOUND = True : Exit For
                End If
                If TestPN & TB = Strings.Left(frmNull.lstTPL.Items(J).ToString, Len(TestPN) + 1) Then
                    frmNull.lstTPL.Items.RemoveAt(J) : FOUND = True : Exit For
                End If
            Next
            If FOUND = True Then
                If J < itmcnt Then WritePartFileList(prfx, frmNull.lstTPL, False) Else Exit Do
            Else
                ' If the first pass finds no line, the part-list export and the tmpl.dat write are
                ' both skipped.
                GoTo SkipExp
            End If
        Loop

        If EXTDATA = True Then ExportPartListDel(TestPN)

        'Touch tmpl.dat
        WriteFileLine(NetworkDrive & "parts\tmpl.dat", TimeOfDay & Today, False)

SkipExp:

        'Remove from MPL list
        frmNull.lstMPL.Items.Clear()

        'Refresh Parts grid
        i = GridPrfx.SelectedRows.Item(0).Index
        GridPrfx.FirstDisplayedScrollingRowIndex = i
        GridPrfx_CellMouseClick(GridPrfx, New System.Windows.Forms.DataGridViewCellMouseEventArgs _
                                (0, i, 0, 0, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
        GridPrfx.CurrentCell = GridPrfx.Item(0, i)

        'Remove part from CONFIG/Categories Files
        Dim foundfile0 As String
        ' Category files whose first line starts with "PREFIX:" are left alone. Other category
        ' files list document-form part numbers one per line; the first exact match is removed and
        ' the file is rewritten.
        For Each foundfile As String In My.Computer.FileSystem.GetFiles _
        (NetworkDrive & "CONFIG\Categories\", FileIO.SearchOption.SearchTopLevelOnly, "*.TXT")
            foundfile0 = foundfile
            LoadfiletoList(foundfile, frmNull.lstFile)
            If frmNull.lstFile.Items.Count > 0 Then
                If GetLineArg(frmNull.lstFile.Items(0).ToString, 1) <> "PREFIX:" Then
                    For i = 0 To frmNull.lstFile.Items.Count - 1
                        If ConverToDocPN(TestPN) = frmNull.lstFile.Items(i).ToString Then
                            frmNull.lstFile.Items.RemoveAt(i)
                            frmNull.lstFile.Refresh()
                            WriteFileList(foundfile0, frmNull.lstFile, False)
                            Exit For
                        End If
                    Next i
                End If
            End If
        Next

        'Remove part from CONFIG/Assignments file
        DeleteFile(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(TestPN) & ".DAT", False)
        'Remove part from CONFIG/Compliances file
        DeleteFile(NetworkDrive & "CONFIG\Compliances\" & ConverToDocPN(TestPN) & ".DAT", False)

        'Remove PN from parts\custom & parts\supply and supply docs
        If File.Exists(NetworkDrive & "parts\Custom\" & ConverToDocPN(TestPN) & ".DAT") Then DeleteFile(NetworkDrive & "parts\Custom\" & ConverToDocPN(TestPN) & ".DAT", False)
        If File.Exists(NetworkDrive & "parts\Supply\" & ConverToDocPN(TestPN) & ".DAT") Then DeleteFile(NetworkDrive & "parts\Supply\" & ConverToDocPN(TestPN) & ".DAT", False)
        ' fdir returns the first supply document named with the part number and "~"; ndir returns
        ' each following one until it yields an empty string, which ends the loop.
        Dim supdoc As String = UCase(fdir(NetworkDrive & "parts\Supply\Docs\" & ConverToDocPN(TestPN) & "~*.*"))
        Do Until supdoc = ""
            DeleteFile(NetworkDrive & "parts\Supply\Docs\" & supdoc, True)
            supdoc = UCase(ndir)
        Loop

        'Remove PN from parts\datasheets
        DeleteAllExtensions(NetworkDrive & "parts\Datasheets\" & ConverToDocPN(TestPN), True)

        ' The part deletion is logged only after every file removal has been attempted.
        Logevent("DELETE", "PART", TestPN)

        ClearAllCustFields()
        clearallsupfields()
        clearsupdetailfields()

        dontloadforms = False

        Me.Activate() : txtPN.Focus()
        searchinprogress = False
        Cursor.Current = Cursors.Default
        setforexistingpart()
        cmbRevs.Items.Clear()
        cmbRevs.Text = ""
        cmbRevs.Enabled = True
        clearallfields()
        cmbStat.BackColor = Color.White
        ' The part number box is refilled with the deleted part's prefix, plus prfxsepform when
        ' one is set, with the caret at the end, ready for the next number.
        txtPN.Text = GetPNPrfx(TestPN)
        If prfxsepform <> "" Then txtPN.Text = txtPN.Text & prfxsepform
        txtPN.SelectionStart = Len(txtPN.Text)
        txtPN.Focus()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' F1 on the button opens user help; the MouseMove handler below sets HelpID to this button's
    ''' topic while the pointer passes over it.
    ''' </summary>
    Private Sub cmdDelete_KeyUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdDelete.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        Select Case KeyCode
        Case System.Windows.Forms.Keys.F1 : LaunchUserHelp()
        End Select

    End Sub

    Private Sub cmdDelete_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdDelete.MouseMove
        On Error Resume Next : HelpID = "DeletePN"
    End Sub

#End Region

#Region "Edit PartNumber Description"

    ''' <summary>
    ''' Uses the same Checked-then-reset pattern as delete. Form fields are copied into CurPart and
    ''' written with SetPartAttribs, then the part is logged, the grid is reloaded and the form is
    ''' reset.
    ''' </summary>
    Private Sub cmdEditDesc_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdEditDesc.CheckStateChanged

        On Error Resume Next

        If cmdEditDesc.CheckState = System.Windows.Forms.CheckState.Checked Then cmdEditDesc.CheckState = System.Windows.Forms.CheckState.Unchecked : Exit Sub

        txtPN.Enabled = True

        'get current status
        Dim i As String = GridParts.SelectedRows.Item(0).Index
        Dim prfx As String = GetPNPrfx(UCase(txtPN.Text))

        'Test to assure pn has not changed (On Click Next PN)
        If CompletePN(txtPN.Text, cmbRevs.Text) <> CurPart.pn Then Exit Sub

        CurPart.desc = txtDesc.Text
        If cmbSrcCode.Text = "PHANTOM" Then CurPart.desc = "(PHANTOM) " & txtDesc.Text
        ' The 60-character limit includes the "(PHANTOM) " prefix, so a phantom part keeps at most
        ' 50 characters of its own description.
        If Len(CurPart.desc) > 60 Then CurPart.desc = Strings.Left(CurPart.desc, 60)
        CurPart.note = BufferText(txtNote.Text)
        CurPart.uom = cmbUOM.Text
        CurPart.crit = CBool(chkCritical.CheckState)
        CurPart.srccode = cmbSrcCode.Text
        ' The "(blank)" choice is stored as a single space; the status box uses the same rule
        ' below.
        If CurPart.srccode = "(blank)" Then CurPart.srccode = " "
        If cmbStat.Text <> "" Then

            CurPart.status = cmbStat.Text
            If CurPart.status = "(blank)" Then CurPart.status = " "
            ' An existing statby is kept; the current user is recorded only when it is empty.
            If CurPart.statby = "" Then CurPart.statby = UserName

        Else

            ' An empty status box clears both the status and who set it.
            CurPart.status = ""
            CurPart.statby = ""

        End If

        SetPartAttribs(CurPart, CurPart.pn)

        'Info if part number description has changed
        If txtDesc.Text <> CurrentPartDescription Then MsgBox("Any open BOM tree may need to be refreshed to reflect part number description change.")

        'Log and backup
        Logevent("UPDATE", "PART", CurPart.pn)

        'Refresh Parts grid
        LoadPrefixtoGridData(prfx, GridParts, chkLatRev.CheckState)
        If IsUserAllowed(EDIT_PARTS) = True Or IsUserAllowed(ADMINISTER) = True Or IsUserAllowed(ENG_MGR) = True Then
            mnuEditGuide.Enabled = True
            ' Toolbar item 14 is enabled only for users with edit, admin or engineering-manager
            ' rights, and only when the grid has rows.
            If GridParts.Rows.Count > 0 Then Toolbar1.Items(14).Enabled = True
        End If
        setforexistingpart()
        cmbRevs.Items.Clear()
        cmbRevs.Text = ""
        cmbRevs.Enabled = True
        cmbStat.BackColor = Color.White

        Application.DoEvents()

        clearallfields()
        txtPN.Text = GetPNPrfx(CurPart.pn)
        If prfxsepform <> "" Then txtPN.Text = txtPN.Text & prfxsepform
        txtPN.SelectionStart = Len(txtPN.Text)
        txtPN.Focus()
        Application.DoEvents()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdEditDesc_KeyUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdEditDesc.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        Select Case KeyCode
        Case System.Windows.Forms.Keys.F1 : LaunchUserHelp()
        End Select
    End Sub

    Private Sub cmdEditDesc_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdEditDesc.MouseMove
        On Error Resume Next : HelpID = "EditExistingPN"
    End Sub
#End Region

    ''' <summary>
    ''' Opens a temporary copy of the datasheet rather than the network file, after purging this
    ''' user's stale temporary copies.
    ''' </summary>
    Public Sub cmdDatasheet_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdDatasheet.CheckStateChanged

        On Error Resume Next

        If cmdDatasheet.CheckState = System.Windows.Forms.CheckState.Checked Then cmdDatasheet.CheckState = System.Windows.Forms.CheckState.Unchecked : Exit Sub

        Dim shortFN As String = NetworkDrive & "parts\Datasheets\" & ConverToDocPN(CurrentPartKey) & ".*"
        Dim sdsfile As String = fdir(shortFN)

        ' The datasheet is found by part number with any extension; if none exists the handler
        ' does nothing.
        If sdsfile = "" Then Exit Sub

        Dim curDay, checkdate As Double
        Dim filename, tmp, ext As String
        ' Format "y" gives the day of the year. A temporary file is purged when its last-access
        ' day differs from today by more than 1, e.g. today 100 and accessed 98 gives 2, so it is
        ' deleted.
        curDay = Val(VB6.Format(Today, "y"))

        For Each foundfile As String In My.Computer.FileSystem.GetFiles _
        (NetworkDrive & "nvtemp\", FileIO.SearchOption.SearchTopLevelOnly, UserName & "~*.*")
            filename = getfilefrompath(foundfile)
            checkdate = Val(VB6.Format(GetFileDateAccessed(foundfile.ToString), "y"))
            If Math.Abs(curDay - checkdate) > 1 Then DeleteAllExtensions(foundfile, False) : Application.DoEvents()
        Next

        'Make temporary file
        tmp = GetTempFilename(False)
        CpyAllFilesOverwrite(NetworkDrive & "parts\Datasheets\" & sdsfile, tmp)

        'Add existing extension to tmp name
        ext = ""
        If InStr(sdsfile, ".") <> 0 Then ext = GetFileExtension(sdsfile)
        ' The name passed to LaunchFile carries the datasheet's extension when the source name has
        ' one.
        If ext <> "" Then tmp = tmp & ext

        'launch Helper program
        AlertMode("VIEW ONLY", 49152)
        LaunchFile(tmp)

    End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

End Class
