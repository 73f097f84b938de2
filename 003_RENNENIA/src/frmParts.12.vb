' Exports the master parts list to an Excel workbook or a delimited text file. It also attaches,
' replaces or deletes a part's datasheet on the network drive, and closes the form from the Exit
' menu. The export builds every row in lstPrint with fields joined by PDM1.TB. Excel output writes
' each row into the sheet; text output swaps in the chosen delimiter and writes the list to the
' file. While the export runs, the notification timer is off and searchinprogress is set. Its
' Finally block restores both, along with the grids and the cleared part fields, on every exit
' path.
Imports System.Collections.ObjectModel
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmParts
	Inherits System.Windows.Forms.Form

#Region "Declares"
#End Region

	Sub EvbefenMPLExport()
		Dim strTB As String   'Tab/field delimiting character
		Dim strFileName As String 'File name
		Dim strFileContents As String
		Dim strPartNum As String
		Dim strDesc As String
		Dim lngCount As Integer
		Dim intRet As MsgBoxResult
		Dim intDlgRet As System.Windows.Forms.DialogResult
		Dim strInputListintersection As String
		Dim strNotes As String
		Dim strECNRef As String
		Dim strAsyPrt As String
		Dim strTmp As String
		Dim strTemp As String
		Dim strLine As String
		Dim strRow As String
		Dim Xlapp As Object = Nothing
		Dim XLBook As Object = Nothing
		Dim XLSheet As Object = Nothing
		Dim intCount As Integer
		Dim astrInputSplitByPN() As String

		Dim colFilesVB As ReadOnlyCollection(Of String)
		Dim strFile As String

		Dim IsExcelDoc As Boolean

		Dim bCancelled As Boolean

		ReDim astrInputSplitByPN(1)

		' Pause notifications before the first dialog; DoEvents lets a tick already queued run
		' first. Finally turns the timer back on.
		frmPDM.TimerNotifs.Enabled = False
		System.Windows.Forms.Application.DoEvents()
		searchinprogress = True

		' Starts as cancelled so every early exit skips the "Open report?" prompt in Finally and
		' closes Excel without saving; it is cleared only after the file is saved.
		bCancelled = True
		IsExcelDoc = False
		' Rows are always assembled with PDM1.TB. strTB only decides the delimiter written to a
		' text file, and is switched to a comma for CSV below.
		strTB = PDM1.TB
		strFileName = ""
		'Record beginning file contents
		strFileContents = ""

		Try

			lngCount = 1

			' An empty remembered export folder falls back to the local data folder.
			If Trim(PDM1.LastExportPath) = "" Then PDM1.LastExportPath = PDM1.LocalDataPath

			diaImportSave.Title = "Select name and path for MPL export file."
			diaImportSave.InitialDirectory = PDM1.LastExportPath
			diaImportSave.Filter = "Excel Files (*.XLS)|*.XLS|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
			diaImportSave.FileName = "MPLexport"
			intDlgRet = diaImportSave.ShowDialog()
			' A cancelled dialog or empty name leaves through Finally. Because bCancelled is still
			' True, no report prompt appears.
			If diaImportSave.FileName = "" Or intDlgRet = System.Windows.Forms.DialogResult.Cancel Then
				frmPDM.TimerNotifs.Enabled = True
				Exit Sub
			Else
				strFileName = diaImportSave.FileName
			End If
			If strFileName = "" Then
				frmPDM.TimerNotifs.Enabled = True
				Exit Sub
			End If

			PDM1.LastExportPath = PDM1.getpathfromfile(strFileName)
			' The chosen folder is stored in the registry so the next export starts there.
			RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", PDM1.LastExportPath)

			' Any existing file is deleted first. If it still exists afterwards it is treated as
			' locked and the export stops.
			If System.IO.File.Exists(strFileName) Then

				PDM1.DeleteFile(strFileName, False)

			End If


			If System.IO.File.Exists(strFileName) Then
				MsgBox("ERROR - Can't write to file '" & strFileName & "' as it may be in use.")
				Exit Sub
			End If


			' Only the last three characters are checked, ignoring case. "CSV" gives
			' comma-separated text and "XLS" gives an Excel workbook; any other extension, such as
			' TXT, stays PDM1.TB-delimited text.
			If UCase(VB.Right(strFileName, 3)) = "CSV" Then strTB = "," Else If UCase(VB.Right(strFileName, 3)) = "XLS" Then IsExcelDoc = True

			If chkLatRev.CheckState = CheckState.Checked Then
				strTemp = "Purpose: Current Revision Parts List "
			Else
				strTemp = "Purpose: All Revisions Parts List "
			End If


			' Yes exports every part file, No asks for a list or range, and Cancel stops.
			intRet = MsgBox("Export All Part Numbers?  (NO to export a range of part numbers)", MsgBoxStyle.YesNoCancel)

			If intRet = MsgBoxResult.Cancel Then Exit Sub

			strInputListintersection = ""

			If intRet = MsgBoxResult.Yes Then
				strLine = "for all Part Numbers"
			Else
				' The prompt is repeated with the last entry as its default text. It ends when
				' ParseLinetoList puts at least one part number into lstRpt, which is sorted, or
				' when the user declines to retry.
				Do
					strInputListintersection = Trim(UCase(InputBox("Enter individual part numbers seperated by commas, and/or" & _
						" a range of part numbers seperated by a tilde (startPN~stopPN).  Start and stop range of P/Ns must have the same prefix." & _
						"  Start-of-range P/N must be listed before the end-of-range P/N.  ALL P/Ns MUST BE LISTED IN MASTER PARTS LIST.", _
						"Selected Part Numbers...", strInputListintersection)))
					If strInputListintersection = "" Then
						intRet = MsgBox("No part numbers entered.  Try again?", MsgBoxStyle.YesNo)
						If intRet = MsgBoxResult.Yes Then Continue Do
						Exit Sub
					End If
					strLine = "For selected P/Ns: " & strInputListintersection
					lstRpt.Sorted = True
					ParseLinetoList(strInputListintersection, lstRpt)
					If lstRpt.Items.Count = 0 Then
						intRet = MsgBox("None of the part numbers entered are valid or listed part numbers.  Try again?", MsgBoxStyle.YesNo)
						If intRet = MsgBoxResult.Yes Then Continue Do
						lstRpt.Sorted = False
						Exit Sub
					End If
					Exit Do
				Loop
				' Str gives a leading space for positive numbers, so Trim is needed; for example
				' Str(12) is " 12", which becomes "12".
				intRet = MsgBox(Trim(Str(lstRpt.Items.Count)) & " P/Ns identified.  Continue?", MsgBoxStyle.YesNo)
				If intRet = MsgBoxResult.No Then Exit Sub
			End If

			Me.Enabled = False
			lstPrint.Items.Clear()
			' Excel older than major version 9 is rejected. For text, the heading is written to
			' the file now and lstPrint is cleared, so the later write holds only data rows.
			If IsExcelDoc Then
				Xlapp = CreateObject("excel.application")
				If Val(Xlapp.Version) < 9 Then
					MsgBox("Report only works with Excel versions 2000 or later.")
					lstRpt.Sorted = False
					Exit Sub
				End If
				XLBook = Xlapp.Workbooks.Add
				XLSheet = Xlapp.Worksheets(1)
				AddExcelReportHeading("Master Parts List Export Report.  " & strTemp & strLine, _
					"Count" & PDM1.TB & "Part Number" & PDM1.TB & "Revision" & PDM1.TB & "UOM" & PDM1.TB & "Description" & PDM1.TB & _
					"Src Code" & PDM1.TB & "Status" & PDM1.TB & "Notes" & PDM1.TB & "ASSY/PART" & PDM1.TB & "ECN", 0, XLSheet)
			Else
				AddReportHeading("Master Parts List Export Report.  " & strTemp & strLine, lstPrint, _
					"Count" & strTB & "Part Number" & strTB & "Revision" & strTB & "UOM" & strTB & "Description" & strTB & _
					"Src Code" & strTB & "Status" & strTB & "Notes" & strTB & "ASSY/PART" & strTB & "ECN", 0)
				If Not WriteFileListVerbose(strFileName, lstPrint, False) Then
					lstRpt.Sorted = False
					Exit Sub
				End If
			End If

			lstPrint.Items.Clear()
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			GridParts.Visible = False
			GridPrfx.Visible = False
			System.Windows.Forms.Application.DoEvents()

			If strInputListintersection = "" Then
				' All-parts path: every top-level .DAT file in the parts folder is appended into
				' lstPrint, except names containing TMPL.DAT.
				colFilesVB = My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "parts\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
				frmProgress.Show()
				frmProgress.Text = "Loading all Part Files..."
				frmProgress.Prog1.Value = 0
				frmProgress.Prog1.Maximum = colFilesVB.Count
				For Each strFile In colFilesVB
					If InStr(UCase(strFile), "TMPL.DAT") = 0 Then
						LoadfiletoListAppend(strFile, lstPrint)
					End If
					frmProgress.Prog1.Value = frmProgress.Prog1.Value + 1
					System.Windows.Forms.Application.DoEvents()
				Next

				frmProgress.Text = "Processing all Part Numbers..."
				frmProgress.Prog1.Value = 0
				frmProgress.Prog1.Maximum = lstPrint.Items.Count
				' Each loaded line is rewritten in place. Field 1 holds the document name, 2 the
				' description, 3 notes, 4 UOM, 6 status and 8 source code. Lines that fail IsPN
				' keep their loaded text and do not advance lngCount.
				For intCount = 0 To lstPrint.Items.Count - 1
					strTmp = lstPrint.Items(intCount).ToString
					strPartNum = ConverDocToPN(GetLineArg(strTmp, 1))
					If IsPN(strPartNum) Then
						strNotes = GetLineArg(strTmp, 3)
						If strNotes <> "" Then strNotes = ReportBufferText(GetLineArg(strTmp, 3))
						' A part with a BOM is reported as an assembly.
						If BOMexists(strPartNum) Then strAsyPrt = "ASSY" Else strAsyPrt = "PART"
						strECNRef = GetLatestECORef(strPartNum)
						strDesc = GetLineArg(strTmp, 2)
						' A leading "(PHANTOM) " is removed; for example "(PHANTOM) BRACKET"
						' becomes "BRACKET".
						If VB.Left(strDesc, Len("(PHANTOM) ")) = "(PHANTOM) " Then strDesc = VB.Right(strDesc, Len(strDesc) - Len("(PHANTOM) "))
						' Field order must match the heading: Count, root part number, revision,
						' UOM, description, source code, status, notes, ASSY/PART, latest ECO.
						lstPrint.Items(intCount) = Trim(Str(lngCount)) & PDM1.TB & GetPNRoot(strPartNum) & PDM1.TB & GetPNRev(strPartNum) & PDM1.TB & _
							GetLineArg(strTmp, 4) & PDM1.TB & strDesc & PDM1.TB & GetLineArg(strTmp, 8) & PDM1.TB & GetLineArg(strTmp, 6) & PDM1.TB & _
							strNotes & PDM1.TB & strAsyPrt & PDM1.TB & strECNRef
						lngCount = lngCount + 1
					End If
					frmProgress.Prog1.Value = frmProgress.Prog1.Value + 1
					System.Windows.Forms.Application.DoEvents()
				Next
			Else
				frmProgress.Show()
				frmProgress.Text = "Loading selected Part Numbers..."
				frmProgress.Prog1.Value = 0
				frmProgress.Prog1.Maximum = lstRpt.Items.Count
				For intCount = 0 To lstRpt.Items.Count - 1
					' Selected path: attributes come from GetPartAttribs into the shared CurPart.
					' Rows are added rather than replaced, and notes pass through BufferText
					' before ReportBufferText.
					CurPart = GetPartAttribs(GetLineArg(lstRpt.Items(intCount).ToString, 1))
					If IsPN(CurPart.pn) Then
						If CurPart.note <> "" Then
							strNotes = ReportBufferText(BufferText(CurPart.note))
						Else
							strNotes = ""
						End If
						If BOMexists(CurPart.pn) Then strAsyPrt = "ASSY" Else strAsyPrt = "PART"
						strECNRef = GetLatestECORef(CurPart.pn)
						strDesc = CurPart.desc
						If VB.Left(strDesc, Len("(PHANTOM) ")) = "(PHANTOM) " Then strDesc = VB.Right(strDesc, Len(strDesc) - Len("(PHANTOM) "))
						lstPrint.Items.Add(Trim(Str(lngCount)) & PDM1.TB & GetPNRoot(CurPart.pn) & PDM1.TB & GetPNRev(CurPart.pn) & PDM1.TB & _
							CurPart.uom & PDM1.TB & strDesc & PDM1.TB & CurPart.srccode & PDM1.TB & CurPart.status & PDM1.TB & _
							strNotes & PDM1.TB & strAsyPrt & PDM1.TB & strECNRef)
						lngCount = lngCount + 1
					End If
					frmProgress.Prog1.Value = frmProgress.Prog1.Value + 1
					System.Windows.Forms.Application.DoEvents()
				Next
			End If

			lstRpt.Sorted = False
			frmProgress.Prog1.Value = 0
			frmProgress.Prog1.Maximum = lstPrint.Items.Count
			If IsExcelDoc Then frmProgress.Text = "Writing Excel fields..." Else frmProgress.Text = "Writing Text fields..."
			If IsExcelDoc Then
				' Text format on columns B and C stops Excel from turning part numbers and
				' revisions into numbers.
				XLSheet.columns("B").NumberFormat = "@"
				XLSheet.columns("C").NumberFormat = "@"
			End If
			For intCount = 0 To lstPrint.Items.Count - 1
				strTmp = lstPrint.Items(intCount).ToString
				If IsExcelDoc Then
					' Data starts on row 8 below the heading. The end column is a letter from the
					' field count: 10 fields gives Chr(74) = "J", so the range is "A8:J8". This
					' only works up to 26 fields.
					strRow = Trim(Str(intCount + 8))
					astrInputSplitByPN = ConvStringToArray(strTmp)
					XLSheet.Range("A" & strRow & ":" & Chr(astrInputSplitByPN.Length + 64) & strRow) = astrInputSplitByPN
				Else
					strTmp = lstPrint.Items(intCount).ToString
					' PDM1.TB is replaced by the delimiter chosen from the extension, so a CSV
					' export gets commas.
					VB6.SetItemString(lstPrint, intCount, ReplaceChars(strTmp, PDM1.TB, strTB))
				End If
				frmProgress.Prog1.Value = frmProgress.Prog1.Value + 1
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			Next

			If IsExcelDoc Then
				' Newer Excel is told to save as file format 56 (xlExcel8), the .XLS workbook
				' format that matches the extension. Older versions save in their default format.
				If Val(Xlapp.Version) > 11 Then
					XLSheet.SaveAs(strFileName, 56)
				Else
					XLSheet.saveas(strFileName)
				End If
			Else
				If Not WriteFileListVerbose(strFileName, lstPrint, True) Then Exit Sub
			End If

			' Reached only after the file is saved, so only a completed export offers to open the
			' report.
			bCancelled = False

		Catch ex As Exception
			' Exceptions whose message contains this COM error code are not shown, but the export
			' still counts as cancelled.
			If InStr(ex.Message, "0x800A03EC") = 0 Then MsgBox(ex.Message)
			bCancelled = True
		Finally
			' Runs on every exit, including the early ones. It re-enables the form and grids,
			' clears the selected part and its supplier fields, and restores the timer and cursor.
			frmProgress.Close()
			Me.Enabled = True
			GridParts.Visible = True
			GridPrfx.Visible = True
			txtPN.Text = ""
			CurrentPartKey = ""
			clearallfields()
			clearallsupfields()
			Label22.Text = "Suppliers"
			searchinprogress = False
			frmPDM.TimerNotifs.Enabled = True
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			' On success the workbook is closed and Excel quits before the file is offered for
			' opening. On failure the workbook is closed without saving and Excel quits.
			If Not bCancelled Then
				If IsExcelDoc Then
					XLBook.Close()
					Xlapp.Quit()
					Xlapp.Caption = Me.ProductName & " Export" & TimeOfDay
				End If
				If System.IO.File.Exists(strFileName) Then
					intRet = MsgBox("Open report?", MsgBoxStyle.YesNo)
					If intRet = MsgBoxResult.Yes Then LaunchFile(strFileName)
				End If
			ElseIf Xlapp IsNot Nothing Then
				If XLBook IsNot Nothing Then XLBook.Close(False)
				Xlapp.Quit()
			End If
		End Try
	End Sub

	''' <summary>
	''' Needs at least one of the edit, administer or engineering-manager rights. On Error Resume
	''' Next keeps going past failures; the copy result is checked through Err after an explicit
	''' Err.Clear.
	''' </summary>
	Public Sub mnuDatasheet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDatasheet.Click
		On Error Resume Next
		Dim intRet As MsgBoxResult
		Dim strFile As String
		Dim strDest As String
		Dim strOld As String = ""

		If Not IsUserAllowed(EDIT_PARTS) And Not IsUserAllowed(ADMINISTER) And Not IsUserAllowed(ENG_MGR) Then Exit Sub

		' The datasheet is named after the part's document number, with no extension yet. fdir
		' finds an existing file with that base name under any extension.
		strDest = NetworkDrive & "parts\Datasheets\" & ConverToDocPN(CurrentPartKey)
		strFile = fdir(strDest & ".*")
		' Menu text containing "Change" means a datasheet is already attached.
		If InStr(mnuDatasheet.Text, "Change") > 0 Then
			intRet = MsgBox("Delete Datasheet?  (NO to replace with new document)", MsgBoxStyle.YesNoCancel)
			If intRet = MsgBoxResult.Cancel Then Exit Sub
			' On Yes the old file is deleted now; on No it is kept until a replacement is copied.
			strOld = strFile
			If intRet = MsgBoxResult.Yes Then
				' Yes deletes the datasheet and puts the menu and toolbar items 6 and 7 back into
				' the attach state.
				DeleteFile(NetworkDrive & "parts\Datasheets\" & strFile, True)
				mnuDatasheet.Text = "&Attach Datasheet"
				mnuDatasheet.Image = ImageList1.Images(4)
				Toolbar1.Items(6).ImageIndex = 4
				Toolbar1.Items(6).ToolTipText = "Attach Datasheet"
				Toolbar1.Items(7).Enabled = False
				Exit Sub
			End If
		Else
			' When attaching over a datasheet that is already there, the user must confirm the
			' overwrite.
			If strFile <> "" Then
				intRet = MsgBox("There is an existing datasheet attached to this part number.  Overwrite?", MsgBoxStyle.YesNo)
				If intRet = MsgBoxResult.No Then Exit Sub
			End If
		End If

		strFile = browsefordoc("Select datasheet for '" & DisplayPN(CurrentPartKey) & "'.")
		If strFile = "" Then Exit Sub
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' The source file's extension is kept; for example, a chosen "spec.pdf" is copied to the
		' part's base name plus ".pdf".
		strDest = strDest & GetFileExtension(strFile)
		Err.Clear()
		CpyFileOverwrite(strFile, strDest, True)
		If Err.Number <> 0 Then
			MsgBox("ERROR - Datasheet could not be copied. " & Err.Description)
		Else
			' On No (replace), the old file is deleted only if its name differs from the new one,
			' for example a different extension. A same-named file was already overwritten by the
			' copy. In attach mode intRet is never No here, so nothing is deleted.
			If intRet = MsgBoxResult.No And UCase(NetworkDrive & "parts\Datasheets\" & strOld) <> UCase(strDest) Then DeleteFile(NetworkDrive & "parts\Datasheets\" & strOld, True)
			Logxfer(strFile, strDest)
			System.Windows.Forms.Application.DoEvents()
			If System.IO.File.Exists(strDest) Then LaunchFile(strDest)
		End If
		' Menu and toolbar state follow whether the destination file exists, so a failed copy
		' leaves the attach state showing.
		Toolbar1.Items(6).Enabled = True
		If System.IO.File.Exists(strDest) Then
			mnuDatasheet.Text = "&Change/Delete Datasheet"
			mnuDatasheet.Image = ImageList1.Images(5)
			Toolbar1.Items(6).ImageIndex = 5
			Toolbar1.Items(6).ToolTipText = "Delete Datasheet"
			Toolbar1.Items(7).Enabled = True
		Else
			mnuDatasheet.Text = "&Attach Datasheet"
			mnuDatasheet.Image = ImageList1.Images(4)
			Toolbar1.Items(6).ImageIndex = 4
			Toolbar1.Items(6).ToolTipText = "Attach Datasheet"
			Toolbar1.Items(7).Enabled = False
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' Closes the form; any error during closing is ignored.
	''' </summary>
	Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
		On Error Resume Next
		Close()
	End Sub

End Class
