' Handlers for three menu commands on the parts form: exporting every part to the external
' database, enabling the clipboard copy item, and importing a Master Parts List from Excel,
' tab-delimited or CSV files. Export walks the prefix grid, and for each prefix row it calls the
' grid's click handler to fill the parts grid. It then clicks each part in turn so CurPart is
' loaded before ExportPartListAdd runs. Import first gathers all source rows into lstPrint as
' tab-separated lines, then parses each one into a PARTATTRIB, fills its blank fields from the
' stored part, saves it and tags the line OK or ERROR for the report. Both long loops set
' searchinprogress and call DoEvents so the window keeps repainting.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Partial Friend Class frmParts
	Inherits System.Windows.Forms.Form

    '***********************************************
    '*
    '* ADVANCED USER EVENTS.
    '*
    '**********************************************
    'UPGRADE_WARNING: Event mnuExpXDB.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuExpXDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExpXDB.Click
		'only adds
		
		On Error Resume Next
		' i walks prefix rows and t walks part rows of the currently loaded prefix.
		Dim i, t As Integer
		Dim DBresult As MsgBoxResult
		
		DBresult = MsgBox("This action will export the entire PDM Master Parts List (MPL) to the external database.  PROCEED?", MsgBoxStyle.YesNo)
		If DBresult = MsgBoxResult.No Then Exit Sub
		
		' searchinprogress marks a long operation in form-wide state; with On Error Resume Next a
		' failing part does not stop the loop, and the flag is still cleared at the end.
		searchinprogress = True
		Cursor.Current = Cursors.WaitCursor
		
		For i = 0 To GridPrfx.Rows.Count - 1
			GridPrfx.Rows(i).Selected = True
            ' Calling the prefix grid's click handler directly, for column 0 and row i, reuses its
            ' selection logic so GridParts is refilled for this prefix before the inner loop reads
            ' its row count.
            GridPrfx_CellMouseClick(GridPrfx, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, i, 0, 0, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
			GridPrfx.CurrentCell = GridPrfx(0, i)
			
			For t = 0 To GridParts.Rows.Count - 1
				GridParts.Rows(t).Selected = True
				' The part grid's click handler is what loads CurPart, so it must run before the
				' export call below.
				Call GridParts_CellMouseClick(GridParts, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, t, 0, 0, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
                ' The same part number is passed as both the first and third argument, with action
                ' "UPD".
                ExportPartListAdd(CurPart.pn, "UPD", CurPart.pn)
			Next t
			
			' DoEvents runs once per prefix, not once per part.
			System.Windows.Forms.Application.DoEvents()
		Next i
		
        searchinprogress = False
		Cursor.Current = Cursors.Default
	End Sub
	
	'UPGRADE_WARNING: Event mnuFile.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFile.Click
		' Runs as the File menu opens, so the copy item is enabled only when txtDesc holds text.
		On Error Resume Next
		
		If txtDesc.Text = "" Then
			mnuCopyClip.Enabled = False
		Else
			mnuCopyClip.Enabled = True
		End If
	End Sub
	
	'UPGRADE_WARNING: Event mnuImpMPL.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Public Sub mnuImpMPL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImpMPL.Click
		' The Excel objects are late-bound Objects driven through COM; they stay Nothing unless
		' the Excel branch runs, which the Catch block relies on.
		Dim xlAPP, xlBook, xlSheet, xlRange As Object
		Dim i, r, c As Integer

		Dim impline As String
		Dim value As Integer
		Dim impfilex As String
		Dim pnvr, pnprfx As String
		Dim comps As String
		Dim PartInfo As PARTATTRIB
		Dim OldPart As PARTATTRIB

		Dim DBresult As MsgBoxResult
		DBresult = MsgBox("This action will add to " & ProductName & "'s existing Master Parts List.  It is recommended that the '" & NetworkDrive & "parts\' folder is backed up before the import process is started.  Invalid part numbers and duplicates will be ignored.  Make sure to first close the application from which the import file was created.  For Excel files, import data must be contained in 'Sheet1'.  PROCEED?", MsgBoxStyle.YesNo)
		If DBresult = MsgBoxResult.No Then
			Exit Sub
		End If

		Dim dgrslt As DialogResult

		Try

		' With no remembered import folder the dialog starts in LocalDataPath.
		If Trim(LastImportPath) = "" Then LastImportPath = LocalDataPath

		diaImportOpen.Title = "Master Parts List Import"

		diaImportOpen.InitialDirectory = LastImportPath
		diaImportOpen.Filter = "Excel Files (*.XLSX, XLS)|*.XLS*|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
		diaImportOpen.FileName = "MPL Import"
		dgrslt = diaImportOpen.ShowDialog
		' An empty file name or Cancel ends the import before anything is changed.
		If diaImportOpen.FileName = "" Or dgrslt = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

		impfilex = diaImportOpen.FileName
		' The chosen folder is stored in the registry so the next import dialog opens there.
		LastImportPath = getpathfromfile(impfilex)
        Dim regkey As String = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
        Dim keyname As String = "LastImportPath"
		Call RegSetValue(regkey, keyname, LastImportPath)

		Cursor.Current = Cursors.WaitCursor

        ' The test is InStr on the upper-cased extension, so both .XLS and .XLSX take this branch.
        If InStr(UCase(GetFileExtension(impfilex)), "XLS") > 0 Then

            lstPrint.Items.Clear()

            xlAPP = CreateObject("excel.application", "")
            ' Val turns the Version string into a number; below 9 Excel is quit and the import is
            ' abandoned.
            If Val(xlAPP.Version) < 9 Then
                xlAPP.Quit()
                Cursor.Current = Cursors.Default
                MsgBox("Excel import only works with Excel versions 2000 or later.")
                Exit Sub
            End If

            xlBook = xlAPP.Workbooks.Open(impfilex)
            ' Only the worksheet named Sheet1 is read, bounded by its used range.
            xlSheet = xlBook.Worksheets("Sheet1")
            xlRange = xlSheet.usedrange

            impline = ""
            For r = 1 To xlRange.Rows.Count
                impline = ""
                For c = 1 To xlRange.Columns.Count
                    ' A tab is appended after every cell, so the last character is always a
                    ' surplus tab.
                    impline = impline & xlRange.cells(r, c).value & TB
                Next c
                ' Left drops that trailing tab; lines that end up empty are not added to lstPrint.
                impline = Trim(VB.Left(impline, Len(impline) - 1))
                If impline <> "" Then
                    lstPrint.Items.Add(impline)
                End If
            Next r

            xlBook.Close()
            xlAPP.Quit()
            xlAPP.Caption = ProductName & " Import" & TimeOfDay
        ElseIf InStr(UCase(GetFileExtension(impfilex)), "CSV") > 0 Then
            ' CSV lines are converted to tabs in place, so all three formats reach the parser in
            ' the same tab-separated shape.
            LoadfiletoList(impfilex, lstPrint)
            For i = 0 To lstPrint.Items.Count - 1
                impline = CsvLineToTabs(lstPrint.Items.Item(i).ToString)
                VB6.SetItemString(lstPrint, i, impline)
            Next i
        Else
            ' Any other extension is loaded as is and treated as already tab-delimited.
            LoadfiletoList(impfilex, lstPrint)
        End If

		System.Windows.Forms.Application.DoEvents()

		' Columns read below: 1 P/N, 2 revision, 3 description, 4 note, 5 unit, 6 critical flag, 7
		' status, 8 source code, 9 comma-separated compliances, 10 to 21 custom values.
		If lstPrint.Items.Count > 0 Then
			value = 0
			' frmNull serves as the progress window; its labels are relabeled or hidden here and
			' restored after the loop and in the Catch block.
			frmNull.Show()
			frmNull.Label1.Text = "Adding:"
			frmNull.Label2.Visible = False
			frmNull.lblBOM.Visible = False
			frmNull.Text = "MPL Import"
			'UPGRADE_WARNING: Couldn't resolve default property of object frmNull.ProgBar.Min. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			frmNull.ProgBar.Minimum = 0
			'UPGRADE_WARNING: Couldn't resolve default property of object frmNull.ProgBar.Max. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			frmNull.ProgBar.Maximum = (lstPrint.Items.Count - 1)

			searchinprogress = True

            Dim PrfxFile As String = NetworkDrive & "parts\rennenia.PRF"
            ' The prefix list is loaded so prefixes new to this import can be added and the full
            ' list written back after the loop.
            LoadfiletoList(PrfxFile, lstPrfx)

            For i = 0 To lstPrint.Items.Count - 1
                ' If searchinprogress turns False while DoEvents lets other handlers run, the loop
                ' jumps to updfin, so the lines done so far are still saved.
                If Not searchinprogress Then GoTo updfin
                impline = lstPrint.Items.Item(i).ToString

                frmNull.ProgBar.Value = i

                ' value counts lines; when it passes 20 it resets, so DoEvents runs on every 21st
                ' line.
                value = value + 1
                If value > 20 Then
                    value = 0
                    System.Windows.Forms.Application.DoEvents()
                End If

                With PartInfo
                .pn = Trim(UCase(GetLineArg(impline, 1)))
                ' With IncludeRev, a P/N ending in the revision separator plus "*" is replaced by
                ' its latest revision. Without it, the revision from column 2, if any, is appended.
                If IncludeRev Then
                    If VB.Right(.pn, 2) = revsepform & "*" Then
                        .pn = VB.Left(.pn, .pn.Length - 2)
                        If IsPN(.pn) Then .pn = GetLatestRevPN(.pn)
                    End If
                End If
                ' The revision from column 2 is appended only when IncludeRev is off; with it on,
                ' pnvr is computed but unused.
                pnvr = checkrevformat(GetLineArg(impline, 2))
                If Not IncludeRev And pnvr <> "" Then .pn = .pn & revsepform & pnvr
                End With

				'line below must be after all changes to PART PN are made
				pnprfx = GetPNPrfx(PartInfo.pn)
                ' A result of -1 means the prefix was not found, so it is added with a default
                ' description of the prefix followed by " prefix".
                If StringInList(lstPrfx, pnprfx & TB, False, 0) = -1 Then lstPrfx.Items.Add(pnprfx & TB & pnprfx & " prefix")

                frmNull.lblPN.Text = PartInfo.pn
				frmNull.lblPN.Refresh()

				PartInfo.desc = Trim(GetLineArg(impline, 3))
				' Descriptions are cut to 60 characters.
				If Len(PartInfo.desc) > 60 Then PartInfo.desc = VB.Left(PartInfo.desc, 60)
				PartInfo.note = Trim(GetLineArg(impline, 4))
				PartInfo.note = BufferText(PartInfo.note)
				PartInfo.uom = Trim(UCase(GetLineArg(impline, 5)))
				' Any Y anywhere in column 6, as in "YES", marks the part critical.
				If InStr(UCase(GetLineArg(impline, 6)), "Y") > 0 Then
					PartInfo.crit = True
				Else
					PartInfo.crit = False
				End If
				PartInfo.status = Trim(UCase(GetLineArg(impline, 7)))
				PartInfo.srccode = Trim(UCase(GetLineArg(impline, 8)))
				' A source code starting with PHANTOM puts "(PHANTOM) " in front of the
				' description.
				If UCase(VB.Left(PartInfo.SrcCode, Len("PHANTOM"))) = "PHANTOM" Then
					PartInfo.desc = "(PHANTOM) " & PartInfo.desc
				End If
                PartInfo.StatBy = "IMPORT"

				If IsPN(PartInfo.pn) Then
                    ' For a part already listed, blank imported fields keep the stored values, so
                    ' only fields the file supplies are overwritten.
                    If IsListedPN(PartInfo.pn) Then
                        With PartInfo
                        OldPart = GetPartAttribs(PartInfo.pn)
                            If .desc = "" Then
                                .desc = OldPart.desc
                            End If
                            ' A blank description already given the phantom prefix trims to
                            ' "(PHANTOM)" and is treated as blank too.
                            If Trim(.desc) = "(PHANTOM)" Then
                                .desc = OldPart.desc
                            End If
                            If .note = "" Then
                                .note = OldPart.note
                            End If
                            If .uom = "" Then
                                .uom = OldPart.uom
                            End If
                            ' crit is a Boolean and cannot show blank, so the raw column 6 text
                            ' decides whether the stored flag is kept.
                            If Trim(GetLineArg(impline, 6)) = "" Then
                                .crit = OldPart.crit
                            End If
                            If .status = "" Then
                                .status = OldPart.status
                            End If
                            If .srccode = "" Then
                                .srccode = OldPart.srccode
                            End If
                        End With
                    End If
                    SetPartAttribs(PartInfo, PartInfo.pn)

                    ' Each report line is the source line plus a tab and "OK:" with the final P/N.
                    VB6.SetItemString(lstPrint, i, lstPrint.Items.Item(i).ToString & TB & "OK:" & PartInfo.pn)

                    comps = UCase(GetLineArg(impline, 9))
                    If comps <> "" Then
                        lstComp.Items.Clear()
                        ' Splits on commas, for example "A,B,C" adds A and B here and C on the
                        ' next line; the compliance file is rewritten only when column 9 has text.
                        Do While InStr(comps, ",", CompareMethod.Binary) <> 0
                            lstComp.Items.Add(VB.Left(comps, InStr(comps, ",", CompareMethod.Binary) - 1))
                            comps = VB.Right(comps, Len(comps) - InStr(comps, ",", CompareMethod.Binary))
                        Loop
                        If Len(comps) > 0 Then lstComp.Items.Add(comps)
                        WriteFileList(NetworkDrive & "CONFIG\Compliances\" & ConverToDocPN(PartInfo.pn) & ".DAT", lstComp, False)
                    End If

                    Dim cntval As Boolean = False
                    Dim relval As String

                    Dim i2 As Short
                    lstComp.Items.Clear()
                    ' All twelve slots are added, blanks included, so each value keeps its
                    ' position; the custom file is written only if at least one slot is non-empty.
                    For i2 = 0 To 11 'i2 = 10 to 21 (totally 12 components i.e. 10 is 0)

                        relval = UCase(GetLineArg(impline, 10 + i2))
                        If relval <> "" Then
                            cntval = True
                        End If
                        lstComp.Items.Add(relval)

                    Next i2

                    If cntval Then
                        WriteFileList(NetworkDrive & "parts\Custom\" & ConverToDocPN(PartInfo.pn) & ".DAT", lstComp, False)
                    End If
                Else
                    VB6.SetItemString(lstPrint, i, lstPrint.Items.Item(i).ToString & TB & "ERROR:INVALID P/N")
                End If


                Cursor.Current = Cursors.WaitCursor
            Next i

' Reached both after the last line and on an early exit, so the prefix list is saved either way.
updfin:
            WriteFileList(NetworkDrive & "parts\rennenia.PRF", lstPrfx, False)

            searchinprogress = False
            frmNull.Text = "MPL Import"
            frmNull.Label1.Text = "Searching for:"
            frmNull.Label2.Visible = True
            frmNull.lblBOM.Visible = True
            frmNull.Visible = False

            ' Grids and fields are reloaded and cleared so the form shows the new prefixes and no
            ' stale part.
            LoadPrefixGridData(GridPrfx)
            txtPN.Text = ""
            Call ClearAllCustFields()
            Call clearallsupfields()
            Call clearallfields()
			Cursor.Current = Cursors.Default

            WriteFileList(LastImportPath & "MPL Import Report.TXT", lstPrint, False)

            DBresult = MsgBox("View MPL Import report?  The results of imported P/Ns will appear at the end of each report line.", MsgBoxStyle.YesNo)
			If DBresult = MsgBoxResult.Yes Then
                LaunchFile(LastImportPath & "MPL Import Report.TXT")
            End If
        Else
            Cursor.Current = Cursors.Default
            MsgBox("No data found for import.")
        End If
		
		Catch ex As Exception
		' If the failure came during the per-line loop, the progress window is restored and the
		' prefix list and report so far are still written.
		If searchinprogress Then
			searchinprogress = False
			frmNull.Label1.Text = "Searching for:"
			frmNull.Label2.Visible = True
			frmNull.lblBOM.Visible = True
			frmNull.Visible = False
			WriteFileList(NetworkDrive & "parts\rennenia.PRF", lstPrfx, False)
			WriteFileList(LastImportPath & "MPL Import Report.TXT", lstPrint, False)
		End If
		Cursor.Current = Cursors.Default
		' Errors whose message contains this code are not shown to the user.
		If InStr(ex.Message, "0x800A03EC", CompareMethod.Binary) = 0 Then
			MsgBox(ex.Message)
		End If
		
		' Excel is closed only if it was started before the error.
		If Not xlAPP Is Nothing Then
			If Not xlBook Is Nothing Then xlBook.Close()
			xlAPP.Quit()
			xlAPP.Caption = ProductName & " Import" & TimeOfDay
		End If
		End Try
		
	End Sub
End Class
