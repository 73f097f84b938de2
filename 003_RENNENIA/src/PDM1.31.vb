Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Module PDM1
	
	''' <summary>
	''' Writes a multi-level BOM for tkey to tfile, as a workbook when useexcel is set, otherwise as
	''' text split by delim. Returns True only when the whole export was written. It returns False
	''' if Excel is older than version 9, a file write fails, a circular BOM is found, or an
	''' exception is caught.
	''' </summary>
	Public Function ExportMultiLevelBOM(ByVal tkey As String, ByVal tfile As String, ByVal useexcel As Boolean, ByVal verbose As Boolean, ByVal delim As String) As Boolean
		Dim s, symbol As String
		Dim part As PARTATTRIB
		Dim excel, xlbook, xlsheet As Object
		Dim success As Boolean
		Dim myindent As Integer
		'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
		Dim i2, k2, j2 As Integer
		Dim t, tparent As String
		Dim result As MsgBoxResult
		Dim fail As Integer
		
		success = False
		' Every GoTo CleanExport inside this block still runs the Finally with success False, so
		' any Excel instance already started is closed there.
		Try
			
			Dim t2 As String
			'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
			Dim i As Integer
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			frmNull.lstExport.Items.Clear()
			If useexcel Then
				excel = CreateObject("excel.application")
				' Excel 2000 reports version 9, so Val("9.0") is the lowest accepted value.
				If Val(excel.Version) < 9 Then
					MsgBox("Report only works with Excel versions 2000 or later.")
					GoTo CleanExport
				End If
				xlbook = excel.Workbooks.Add
				xlsheet = excel.Worksheets(1)
				If ExportSepRev Then
					t = "Multi-level BOM for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey)
					t2 = "Level" + TB + "Parent P/N" + TB + "Parent Rev" + TB + "Item P/N" + TB + "Item Rev" + TB + "Qty" + TB + "UOM" + TB + "Desc" + TB + "Refs"
					myindent = 0
					AddExcelReportHeading(t, t2, myindent, xlsheet)
				Else
					t = "Multi-level BOM for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey)
					t2 = "Level" + TB + "Parent P/N" + TB + "Item P/N" + TB + "Qty" + TB + "UOM" + TB + "Desc" + TB + "Refs"
					myindent = 0
					AddExcelReportHeading(t, t2, myindent, xlsheet)
				End If
			Else
				If ExportSepRev Then
					t = "Multi-level BOM for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey)
					t2 = "Level" + delim + "Parent P/N" + delim + "Parent Rev" + delim + "Item P/N" + delim + "Item Rev" + delim + "Qty" + delim + "UOM" + delim + "Desc" + delim + "Refs"
					myindent = 0
					AddReportHeading(t, frmNull.lstExport, t2, myindent)
				Else
					t = "Multi-level BOM for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey)
					t2 = "Level" + delim + "Parent P/N" + delim + "Item P/N" + delim + "Qty" + delim + "UOM" + delim + "Desc" + delim + "Refs"
					myindent = 0
					AddReportHeading(t, frmNull.lstExport, t2, myindent)
				End If
				' In text mode the heading goes to the file before the walk. lstExport is cleared
				' afterwards, so the final write adds only data rows.
				If Not WriteFileListVerbose(tfile, frmNull.lstExport, False) Then GoTo CleanExport
			End If


			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			frmNull.lstBOMs.Items.Clear()
			frmNull.lstBOMs.Items.Add(tkey)
			' lstExport holds the data rows from here on, and the circular check scans it. Heading
			' lines left in it would be read as BOM rows.
			frmNull.lstExport.Items.Clear()

			' Breadth-first walk. lstBOMs holds the parents of the current level, lstTemp2 gathers
			' the sub-assemblies of the next one, and i is the level number, starting at 1 for the
			' direct children of tkey.
			i = 1
			' The loop ends only when a level has no sub-assemblies. A cycle would refill lstBOMs
			' forever if the circular check below did not stop it.
			Do While frmNull.lstBOMs.Items.Count > 0
				frmNull.lstTemp2.Items.Clear()
				For i2 = 0 To frmNull.lstBOMs.Items.Count - 1
					tparent = frmNull.lstBOMs.Items(i2).ToString
					' each item in the list of BOMs is processed.  this will cause the BOM list to fill

					LoadBOMfile(tparent, frmNull.lstImpBOM)
					System.Windows.Forms.Application.DoEvents()
					' Cursor.Current goes back to default once messages are processed, so it is
					' set again after each DoEvents.
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
					For k2 = 0 To frmNull.lstImpBOM.Items.Count - 1
						s = frmNull.lstImpBOM.Items(k2).ToString
						' each item from the BOM is processed

						t = GetLineArg(s, 1)
						part = GetPartAttribs(t)

						frmNull.lstTemp4.Items.Clear()
						' Gathers tparent and every part above it in the rows exported so far.
						frmNull.lstTemp4.Items.Add(tparent)
						fail = 1
						Do While fail > 0
							fail = 0
							For j2 = 0 To frmNull.lstExport.Items.Count - 1
								t2 = frmNull.lstExport.Items(j2).ToString
								If CompleteStringInList(frmNull.lstTemp4, GetLineArg(t2, 3), True, 0) > -1 And CompleteStringInList(frmNull.lstTemp4, GetLineArg(t2, 2), True, 0) = -1 Then
									frmNull.lstTemp4.Items.Add(GetLineArg(t2, 2))
									fail = 1
								End If
							Next j2
						Loop

						' An item that is tparent or one of the parts above it is treated
						' as circular, and the export stops with nothing written.
						If frmNull.lstTemp4.Items.Count > 0 Then
							fail = CompleteStringInList(frmNull.lstTemp4, part.pn, True, 0)
							If fail > -1 Then
								MsgBox("EXPORT ERROR!  Circular BOM detected.  Remove '" & DisplayPN(part.pn) & "' from '" & DisplayPN(tparent) & "' BOM.")

								System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
								GoTo CleanExport
							End If
						End If
						' Stored field order is level, parent, item, desc, qty, uom, refs, and
						' fields 1 to 7 are read back by that position later. Str(2) gives " 2",
						' so Trim removes the leading space.
						t2 = Trim(Str(i)) + TB + tparent + TB + part.pn + TB + part.desc + TB + GetBOMLineQty(s) + TB + part.uom + TB + AntiBufferText(GetBOMLineRefs(s))
						frmNull.lstExport.Items.Add(t2)

						' Only items with their own BOM are expanded at the next level; plain
						' parts end here.
						If BOMexists(part.pn) Then
							frmNull.lstTemp2.Items.Add(part.pn)
						End If
					Next k2
					System.Windows.Forms.Application.DoEvents()
				Next i2

				' The next level replaces the current one, so each parent is loaded once per level
				' it shows up in.
				frmNull.lstBOMs.Items.Clear()
				For i2 = 0 To frmNull.lstTemp2.Items.Count - 1
					frmNull.lstBOMs.Items.Add(frmNull.lstTemp2.Items(i2))
				Next i2
				i = i + 1
			Loop

			If useexcel Then
				For i2 = 0 To frmNull.lstExport.Items.Count - 1
					s = frmNull.lstExport.Items(i2).ToString
					' A leading "~" on a stored row is dropped before output.
					If Left(s, 1) = "~" Then
						s = Right(s, Len(s) - 1)
					End If
					'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Range.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					xlsheet.Range("A" & Trim(Str(i2 + 8))).Value = GetLineArg(s, 1)
					' Output columns put qty and uom before desc, which differs from the stored
					' field order. With separate revisions, parent and item each split into root
					' and rev, making 9 columns instead of 7.
					If ExportSepRev Then
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().NumberFormat. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Cells.Range("B" & Trim(Str(i2 + 8))).NumberFormat = "@"
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("B" & Trim(Str(i2 + 8))).Value = GetPNRoot(GetLineArg(s, 2))
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().NumberFormat. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Cells.Range("C" & Trim(Str(i2 + 8))).NumberFormat = "@"
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("C" & Trim(Str(i2 + 8))).Value = GetPNRev(GetLineArg(s, 2))
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().NumberFormat. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Cells.Range("D" & Trim(Str(i2 + 8))).NumberFormat = "@"
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("D" & Trim(Str(i2 + 8))).Value = GetPNRoot(GetLineArg(s, 3))
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().NumberFormat. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Cells.Range("E" & Trim(Str(i2 + 8))).NumberFormat = "@"
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("E" & Trim(Str(i2 + 8))).Value = GetPNRev(GetLineArg(s, 3))
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().NumberFormat. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Cells.Range("F" & Trim(Str(i2 + 8))).NumberFormat = "@"
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("F" & Trim(Str(i2 + 8))).Value = FormatBOMqty(GetLineArg(s, 5))
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("G" & Trim(Str(i2 + 8))).Value = GetLineArg(s, 6)
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("H" & Trim(Str(i2 + 8))).Value = GetLineArg(s, 4)
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("I" & Trim(Str(i2 + 8))).Value = GetLineArg(s, 7)
					Else
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().NumberFormat. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Cells.Range("B" & Trim(Str(i2 + 8))).NumberFormat = "@"
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("B" & Trim(Str(i2 + 8))).Value = DisplayPN(GetLineArg(s, 2))
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().NumberFormat. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Cells.Range("C" & Trim(Str(i2 + 8))).NumberFormat = "@"
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("C" & Trim(Str(i2 + 8))).Value = DisplayPN(GetLineArg(s, 3))
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().NumberFormat. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Cells.Range("D" & Trim(Str(i2 + 8))).NumberFormat = "@"
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("D" & Trim(Str(i2 + 8))).Value = FormatBOMqty(GetLineArg(s, 5))
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("E" & Trim(Str(i2 + 8))).Value = GetLineArg(s, 6)
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("F" & Trim(Str(i2 + 8))).Value = GetLineArg(s, 4)
						'UPGRADE_WARNING: Couldn't resolve default property of object xlsheet.Cells().Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						xlsheet.Range("G" & Trim(Str(i2 + 8))).Value = GetLineArg(s, 7)
					End If
					System.Windows.Forms.Application.DoEvents()
				Next i2


				' Version 12 and later need format 56, the .xls workbook format, to match the
				' extension older versions save by default. Earlier versions use their default
				' format.
				If Val(excel.Version) > 11 Then
					xlsheet.SaveAs(tfile, 56)
				Else
					xlsheet.saveas(tfile)
				End If

			Else
				' Each stored row is rewritten in place into output order. The parent and item
				' become root and rev fields when revisions are separate, and all tabs then become
				' delim.
				For i2 = 0 To frmNull.lstExport.Items.Count - 1
					s = frmNull.lstExport.Items(i2)
					If Left(s, 1) = "~" Then
						s = Right(s, Len(s) - 1)
					End If

					tparent = GetLineArg(s, 2)
					symbol = GetLineArg(s, 3)
					If ExportSepRev Then
						tparent = GetPNRoot(tparent) & TB & GetPNRev(tparent)
						symbol = GetPNRoot(symbol) & TB & GetPNRev(symbol)
					Else
						tparent = DisplayPN(tparent)
						symbol = DisplayPN(symbol)
					End If
					s = GetLineArg(s, 1) & TB & tparent & TB & symbol & TB & FormatBOMqty(GetLineArg(s, 5)) & TB & GetLineArg(s, 6) & TB & GetLineArg(s, 4) & TB & GetLineArg(s, 7)
					' Any tab already in a field value is also turned into delim.
					VB6.SetItemString(frmNull.lstExport, i2, ReplaceChars(s, TB, delim))

					System.Windows.Forms.Application.DoEvents()
				Next i2
				If Not WriteFileListVerbose(tfile, frmNull.lstExport, True) Then GoTo CleanExport
			End If
			success = True
		Catch ex As Exception
			' Errors whose message contains this Excel code are dropped without a message. success
			' stays False, so Excel is still closed below.
			If InStr(ex.Message, "0x800A03EC") = 0 Then
				MsgBox(ex.Message)
			End If
		Finally

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			If success Then
				If useexcel Then
					'UPGRADE_WARNING: Couldn't resolve default property of object xlbook.Close(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					xlbook.Close()
					'UPGRADE_WARNING: Couldn't resolve default property of object excel.Quit. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					excel.Quit()
					'UPGRADE_WARNING: Couldn't resolve default property of object excel.Caption. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					excel.Caption = "PDMLynx Export" & TimeOfDay
				End If

				' Opening is offered only when verbose is set and the file really exists.
				If verbose And System.IO.File.Exists(tfile) Then
					result = MsgBox("Open report?", MsgBoxStyle.YesNo)
					If result = MsgBoxResult.Yes Then
						Call LaunchFile(tfile)
					End If
				End If

			Else
				' The workbook and Excel may not exist yet when the failure came early, for
				' example a text export or an old Excel version.
				If Not xlbook Is Nothing Then
					'UPGRADE_WARNING: Couldn't resolve default property of object xlbook.Close(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					xlbook.Close()
				End If
				If Not excel Is Nothing Then
					'UPGRADE_WARNING: Couldn't resolve default property of object excel.Quit. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					excel.Quit()
				End If

			End If
		End Try

CleanExport:
		ExportMultiLevelBOM = success
	End Function
End Module
