' Helpers for a part-data module: they build ECO-approval and BOM file names, look up a quantity
' in a BOM, produce an HTML redline report comparing two BOM revisions, do small string jobs, and
' check an export list for a circular BOM. The redline path runs MakeRedlineBOM, which loads both
' BOMs into frmNull list boxes and builds marked rows in lstImpBOM. RedlineBOMRptScreenHeader and
' PrintRefs then append to lstPrint, so they must run after the HTML head lines are added and
' before the file is written. Those list boxes are shared scratch buffers, and each call clears or
' overwrites them. Nearly every routine runs under On Error Resume Next, so a failing step is
' skipped and the routine keeps the value it has so far.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Partial Module PDM1
	
	''' <summary>
	''' Read by CheckforCircularBOM: when set, the revision in field 3 is joined to the part number
	''' in field 2 with revsepform before the check.
	''' </summary>
	Public ExportSepRev As Boolean
	
    Public Function GetECOApprovalFileName(ByVal ECOtoApprove As String, ByVal tdate As String) As String
        On Error Resume Next
        Dim tecolist, TempECO As String

        GetECOApprovalFileName = ""

        ' A "+" is tested first, so an input holding both "+" and "~" takes this branch. Only the
        ' part left of "+" is converted, and a date-time code from tdate is appended after the
        ' "+".
        If InStr(ECOtoApprove, "+") > 0 Then 'add_updated code for ECO update activity control
            tecolist = Trim(ECOtoApprove)
            TempECO = ConverToDocPN(GetLeftOf(tecolist, "+"))
            GetECOApprovalFileName = TempECO & "+" & GetDateTimeCode(tdate)
        ElseIf InStr(ECOtoApprove, "~") > 0 Then  'add code for analyst substitution
            ' The text right of "~" is kept unchanged after the converted part number.
            tecolist = Trim(GetLeftOf(ECOtoApprove, "~"))
            TempECO = ConverToDocPN(tecolist)
            GetECOApprovalFileName = TempECO & "~" & GetRightOf(ECOtoApprove, "~")
        Else
            TempECO = Trim(ECOtoApprove)
            GetECOApprovalFileName = ConverToDocPN(TempECO)
        End If

    End Function
    Public Function GetBOMFileName(ByVal tbom As String) As String
        On Error Resume Next
        Dim tecolist, TempECO As String

        GetBOMFileName = ""

        ' Any "+" name maps to a fixed file name: the converted text left of "+" followed by
        ' "+update".
        If InStr(tbom, "+") > 0 Then 'add_updated code for ECO update activity control
            tecolist = Trim(tbom)
            TempECO = ConverToDocPN(GetLeftOf(tecolist, "+"))
            GetBOMFileName = TempECO & "+update"
        Else
            TempECO = Trim(tbom)
            GetBOMFileName = ConverToDocPN(TempECO)
        End If


    End Function
	
	Public Function GetQtyinBOM(ByVal tbom As String, ByVal tpn As String) As String
		
		On Error Resume Next
		Dim I As Integer
		Dim tempstr As String
		
		GetQtyinBOM = ""
		
		' Loading the BOM overwrites frmNull.lstFile. The first row whose field 1 equals tpn
		' supplies field 2, and "" is returned when no row matches.
		LoadBOMfile(tbom, frmNull.lstFile)
		
		For I = 0 To frmNull.lstFile.Items.Count - 1
			tempstr = frmNull.lstFile.Items(I).ToString
			If GetLineArg(tempstr, 1) = tpn Then
				GetQtyinBOM = GetLineArg(tempstr, 2)
				Exit Function
			End If
		Next 
	End Function
	
	Public Sub MakeRedlineBOM(ByVal inkey As String, ByVal prevrev As String)
		'generate bom redline report here
		
		Dim I As Integer
		Dim II As Integer
		Dim previtempstr As String
		Dim newtempstr As String = ""
		Dim newtitemn As String = ""
		Dim prevtitemn As String
		Dim newtdesc As String
		Dim prevtdesc As String
		Dim newtqty As String
		Dim prevtqty As String
		Dim prevtref As String
		Dim newtref As String
		Dim FoundItem As Boolean
		Dim tempstr As String
		
		On Error Resume Next
		
		If Not BOMexists(prevrev) Then
			MsgBox("No previous revision BOM exists for this part number to create redline BOM from.")
			Exit Sub
		End If
		
		If File.Exists(LocalDataPath & "TEMPBOM.HTM") Then
			DeleteFile(LocalDataPath & "TEMPBOM.HTM", True)
		End If
		
		LoadBOMfile(prevrev, frmNull.lstprev)
		LoadBOMfile(inkey, frmNull.lstnew)
		
		frmNull.lstImpBOM.Items.Clear()
		frmNull.lstPrint.Items.Clear()
		frmNull.lstPrint.Items.Add("<html>")
		frmNull.lstPrint.Items.Add("<head>")
		frmNull.lstPrint.Items.Add("<title>PDMLynx Redline BOM Report</title>")
		frmNull.lstPrint.Items.Add("<meta http-equiv=" & QT & "Content-Type" & QT & " content=" & QT & "text/html; charset=iso-8859-1" & QT & ">")
		frmNull.lstPrint.Items.Add("</head>")
		frmNull.lstPrint.Items.Add("<body bgcolor=" & QT & "#FFFFFF" & QT & " text=" & QT & "#000000" & QT & ">")
		
		RedlineBOMRptScreenHeader(prevrev, inkey)
		
		' AllowDownrev stays True while the two BOMs are compared and keeps that value afterward
		' only when IncludeRev is set.
		AllowDownrev = True
		
		
		'!!!for each part in the bom, find items that are removed, moved, and added!!!
		
		
		'!!! look for removed items and modified items
		For I = 0 To frmNull.lstprev.Items.Count - 1
			FoundItem = False
			previtempstr = frmNull.lstprev.Items(I).ToString
			prevtitemn = GetLineArg(previtempstr, 1)
			prevtqty = GetLineArg(previtempstr, 2)
			prevtref = GetLineArg(previtempstr, 3)
			prevtdesc = ReturnDescription(prevtitemn)
			If Len(prevtdesc) > 44 Then
				prevtdesc = Left(prevtdesc, 44)
			End If
			
			For II = 0 To frmNull.lstnew.Items.Count - 1
				newtempstr = frmNull.lstnew.Items(II).ToString
				newtitemn = GetLineArg(newtempstr, 1)
				If newtitemn = prevtitemn Then
					Exit For
				End If
			Next 
			
			' After Exit For, II holds the matching index; a loop that runs to the end leaves II
			' equal to Count. An empty new BOM therefore marks every old item as removed.
			If II >= frmNull.lstnew.Items.Count Then
				'item not present in new bom
				frmNull.lstImpBOM.Items.Add(DisplayPN(prevtitemn) & TB & prevtqty & TB & prevtdesc & TB & prevtref & "<sf>")
			Else
				newtqty = GetLineArg(newtempstr, 2)
				newtref = GetLineArg(newtempstr, 3)
				newtdesc = ReturnDescription(newtitemn)
				If Len(newtdesc) > 44 Then
					newtdesc = Left(newtdesc, 44)
				End If
				
				' Each row ends with a four-character marker that the writing loop reads back:
				' "<sf>" removed, "< f>" added, "< q>" quantity changed, "< r>" refs changed,
				' "<qr>" both changed, "<  >" unchanged. New values are appended as extra fields 5
				' and 6.
				tempstr = "<  >"
				
				If newtqty <> prevtqty And newtref <> prevtref Then
					tempstr = TB & newtqty & TB & newtref & "<qr>"
				ElseIf newtqty <> prevtqty Then 
					tempstr = TB & newtqty & "< q>"
				ElseIf newtref <> prevtref Then 
					tempstr = TB & newtref & "< r>"
				End If
				
				'found it! item present in both boms
				frmNull.lstImpBOM.Items.Add(DisplayPN(prevtitemn) & TB & prevtqty & TB & prevtdesc & TB & prevtref & tempstr)
			End If
		Next 
		
		'!!! search for added items
		For I = 0 To frmNull.lstnew.Items.Count - 1
			newtempstr = frmNull.lstnew.Items(I).ToString
			newtitemn = GetLineArg(newtempstr, 1)
			
			For II = 0 To frmNull.lstprev.Items.Count - 1
				previtempstr = frmNull.lstprev.Items(II).ToString
				prevtitemn = GetLineArg(previtempstr, 1)
				If newtitemn = prevtitemn Then
					Exit For
				End If
			Next 
			If II >= frmNull.lstprev.Items.Count Then
				newtqty = GetLineArg(newtempstr, 2)
				newtdesc = ReturnDescription(newtitemn)
				newtref = GetLineArg(newtempstr, 3)
				frmNull.lstImpBOM.Items.Add(DisplayPN(newtitemn) & TB & newtqty & TB & newtdesc & TB & newtref & "< f>")
			End If
		Next 
		
		If Not IncludeRev Then
			AllowDownrev = False
		End If
		
		'write out to html file now
		II = 1
		For I = 0 To frmNull.lstImpBOM.Items.Count - 1
			previtempstr = frmNull.lstImpBOM.Items(I).ToString
			' Removes the trailing marker so only the fields are left.
			tempstr = Right(previtempstr, 4)
			previtempstr = GetLeftOf(previtempstr, tempstr)
			
			prevtitemn = GetLineArg(previtempstr, 1)
			If Len(prevtitemn) < 40 Then
				' Pads the part number to 40 characters so the quantity column lines up, because
				' no separator follows it.
				prevtitemn = prevtitemn & New String(" ", 40 - Len(prevtitemn))
			End If
			prevtqty = GetLineArg(previtempstr, 2)
			prevtdesc = GetLineArg(previtempstr, 3)
			prevtref = GetLineArg(previtempstr, 4)
			
			If tempstr = "<sf>" Then
				'removed item; strike through
				frmNull.lstPrint.Items.Add(RedStrikeThroughHTM(Trim(Str(II)) & TB & prevtitemn & prevtqty & TB & prevtdesc))
				PrintRefs(prevtref, frmNull.lstPrint, "<sf>")
				' A removed row does not use up an item number: II is lowered here and raised
				' again at the end of the loop. If item 1 is removed, it prints as "1" and the
				' next row also prints as "1".
				II = II - 1
			ElseIf tempstr = "< f>" Then 
				'added item; green text
				frmNull.lstPrint.Items.Add(GreenHTM(Trim(Str(II)) & TB & prevtitemn & prevtqty & TB & prevtdesc))
				PrintRefs(prevtref, frmNull.lstPrint, "< f>")
			ElseIf tempstr = "< q>" Then 
				'item q changed; all three must be printed to show changes
				newtqty = GetLineArg(previtempstr, 5)
				' Shows the old quantity struck through beside the new one. The refs have not
				' changed, so they print unstyled.
				frmNull.lstPrint.Items.Add(Trim(Str(II)) & TB & prevtitemn & RedStrikeThroughHTM(prevtqty) & GreenHTM(newtqty) & TB & prevtdesc)
				PrintRefs(prevtref, frmNull.lstPrint, "<  >")
			ElseIf tempstr = "< r>" Then 
				'item r changed; all three must be printed to show changes
				newtref = GetLineArg(previtempstr, 5)
				frmNull.lstPrint.Items.Add(Trim(Str(II)) & TB & prevtitemn & prevtqty & TB & prevtdesc)
				PrintRefs(prevtref, frmNull.lstPrint, "<sf>")
				PrintRefs(newtref, frmNull.lstPrint, "< f>")
			ElseIf tempstr = "<qr>" Then 
				newtqty = GetLineArg(previtempstr, 5)
				newtref = GetLineArg(previtempstr, 6)
				frmNull.lstPrint.Items.Add(Trim(Str(II)) & TB & prevtitemn & RedStrikeThroughHTM(prevtqty) & GreenHTM(newtqty) & TB & prevtdesc)
				PrintRefs(prevtref, frmNull.lstPrint, "<sf>")
				PrintRefs(newtref, frmNull.lstPrint, "< f>")
			ElseIf tempstr = "<  >" Then 
				'no change
				frmNull.lstPrint.Items.Add(Trim(Str(II)) & TB & prevtitemn & prevtqty & TB & prevtdesc)
				PrintRefs(prevtref, frmNull.lstPrint, "<  >")
			End If
			II = II + 1
		Next 
		
		' The file is written only when lstPrint has more than four entries. LaunchHTM is called
		' either way.
		If frmNull.lstPrint.Items.Count > 4 Then
			WriteHTMFileList(LocalDataPath & "TEMPBOM.HTM", frmNull.lstPrint, False)
		End If
		
		frmNull.lstPrint.Items.Clear()
		
		LaunchHTM(LocalDataPath & "TEMPBOM.HTM")
	End Sub
	
	Public Sub RedlineBOMRptScreenHeader(ByVal prevrev As String, ByVal newrev As String)
		'create screen header for redline BOM report here
		
		On Error Resume Next
		Dim pheader As String
		
		frmNull.lstPrint.Items.Add(CmpnyNm & ", " & VB6.Format(Now, "ddddd ttttt"))
		
		If IncludeRev Then
			' With IncludeRev set, the full part strings are shown. Otherwise each is split into
			' root and revision. The finished line is then cut to 84 characters.
			pheader = "Redline BOM report for: " & prevrev & " > " & newrev & ", " & VB.Trim(ReturnDescription(newrev))
		Else
			pheader = "Redline BOM report for: " & GetPNRoot(prevrev) & ", Rev " & GetPNRev(prevrev) & " > " & GetPNRoot(newrev) & ", Rev " & GetPNRev(newrev) & ", " & VB.Trim(ReturnDescription(newrev))
		End If
		If Len(pheader) > 84 Then
			pheader = Left(pheader, 84)
		End If
		
		frmNull.lstPrint.Items.Add(pheader)
		frmNull.lstPrint.Items.Add("")
		frmNull.lstPrint.Items.Add("Item#   Part#                                   Qty.    Description")
		frmNull.lstPrint.Items.Add("                                                        Refs: (optional)")
		frmNull.lstPrint.Items.Add("----------------------------------------------------------------------------------------------------")
		frmNull.lstPrint.Items.Add("")
		
	End Sub
	
	Public Sub PrintRefs(ByRef inrefs As String, ByRef inlist As System.Windows.Forms.ListBox, ByRef instyle As String)
		On Error Resume Next
		Dim tempstr As String
		
		' Blank refs add nothing. Otherwise "Refs: " plus the refs is cut into 44-character
		' pieces, each on its own line after seven TB prefixes and styled by instyle. A
		' 100-character string prints as 44, 44 and 12.
		If Trim(inrefs) = "" Then Exit Sub
		
		tempstr = "Refs: " & inrefs
		While tempstr <> ""
			If Len(tempstr) > 43 Then
				If instyle = "<sf>" Then
					inlist.Items.Add(TB & TB & TB & TB & TB & TB & TB & RedStrikeThroughHTM(Left(tempstr, 44)))
				ElseIf instyle = "< f>" Then 
					inlist.Items.Add(TB & TB & TB & TB & TB & TB & TB & GreenHTM(Left(tempstr, 44)))
				Else
					inlist.Items.Add(TB & TB & TB & TB & TB & TB & TB & Left(tempstr, 44))
				End If
				' A piece of exactly 44 characters leaves Right(tempstr, 0), an empty string,
				' which ends the loop.
				tempstr = Right(tempstr, Len(tempstr) - 44)
			Else 
				If instyle = "<sf>" Then
					inlist.Items.Add(TB & TB & TB & TB & TB & TB & TB & RedStrikeThroughHTM(tempstr))
				ElseIf instyle = "< f>" Then 
					inlist.Items.Add(TB & TB & TB & TB & TB & TB & TB & GreenHTM(tempstr))
				Else
					inlist.Items.Add(TB & TB & TB & TB & TB & TB & TB & tempstr)
				End If
				tempstr = ""
			End If
		End While
		
	End Sub
	
	Function InstrReplace(ByVal tstr As String, ByVal searchstr As String, ByVal replstr As String, ByVal firstonly As Boolean) As String
		
		On Error Resume Next
		
		Dim tstr2 As String
		Dim searchlen As Integer
		Dim i As Integer
		
		tstr2 = tstr
		searchlen = Len(searchstr)
		
		i = InStr(tstr2, searchstr)
		
		' After each replacement the search resumes just past the inserted text.
		While i > 0
			' Checks whether text remains after the match. When the match ends the string, only
			' the left part and replstr are kept. For example, "a.b." with "." replaced by "-"
			' gives "a-b-".
			If Len(tstr2) - (i + (searchlen - 1)) > 0 Then
				tstr2 = Left(tstr2, i - 1) & replstr & Right(tstr2, Len(tstr2) - (i + (searchlen - 1)))
			Else
				tstr2 = Left(tstr2, i - 1) & replstr
			End If
			
			If firstonly Then
				InstrReplace = tstr2
				Exit Function
			End If
			
			i = InStr(i + Len(replstr), tstr2, searchstr)
		End While
		
		InstrReplace = tstr2
		
	End Function
	
	Public Function RemoveOutsideQuotes(ByVal tstr As String) As String
		
		On Error Resume Next
		Dim returnstr As String
		
		returnstr = tstr
		
		' One leading and one trailing QT character are removed, each checked on its own, so a
		' single unbalanced one is still stripped.
		If Left(returnstr, 1) = QT Then
			returnstr = Right(returnstr, Len(returnstr) - 1)
		End If
		
		If Right(returnstr, 1) = QT Then
			returnstr = Left(returnstr, Len(returnstr) - 1)
		End If
		
		RemoveOutsideQuotes = returnstr
	End Function
	
	Function StripOutQuotes(ByVal inline As String) As String
		
		On Error Resume Next
		Dim returnstr, tstr As String
		Dim i As Integer
		
		returnstr = ""
		' Every QT character anywhere in the line is dropped, not only those at the ends.
		For i = 1 To Len(inline)
			tstr = Mid(inline, i, 1)
			
			If tstr <> QT Then
				returnstr = returnstr & tstr
			End If
		Next 
		
		StripOutQuotes = returnstr
		
	End Function
	
	Public Function NumStrInstances(ByVal Inputstr As String, ByVal cmpstr As String) As Integer
		
		On Error Resume Next
		
		Dim I As Integer
		Dim searchlen As Integer
		Dim numinstances As Integer
		
		numinstances = 0
		searchlen = Len(cmpstr)
		' An input that is shorter than cmpstr counts zero.
		' Overlapping matches are counted, so "aaa" contains "aa" twice.
		If Len(Inputstr) < searchlen Then
			NumStrInstances = numinstances
			Exit Function
		End If
		
		' The last start position is Len(Inputstr) - searchlen + 1, so the compared slice never
		' runs past the end.
		For I = 1 To Len(Inputstr) - (searchlen - 1)
			If cmpstr = Mid(Inputstr, I, searchlen) Then
				numinstances = numinstances + 1
			End If
		Next 
		NumStrInstances = numinstances
	End Function
	
	Public Function ReplaceChars(ByVal tstr As String, ByVal inchar As String, ByVal outchar As String) As String
		
		On Error Resume Next
		Dim I As Integer
		Dim tstr2, tstr3 As String
		
		tstr2 = ""
		For I = 1 To Len(tstr)
			tstr3 = Mid(tstr, I, 1)
			' The compare is one character at a time, so an inchar longer than one character never
			' matches. outchar may be any length; replacing "-" with "--" in "a-b" gives "a--b".
			If tstr3 = inchar Then
				tstr2 = tstr2 & outchar
			Else
				tstr2 = tstr2 & tstr3
			End If
		Next 
		ReplaceChars = tstr2
	End Function
	
	' A CSV line with its field separators turned into tabs. A quote opens a quoted field only at
	' the start of a field; inside one, commas are kept and a doubled quote stands for one quote.
	Public Function CsvLineToTabs(ByVal line As String) As String
		Dim sb As New System.Text.StringBuilder()
		Dim inQuotes As Boolean = False
		Dim c As Char
		Dim p As Integer
		For p = 0 To line.Length - 1
			c = line.Chars(p)
			If inQuotes Then
				' Inside a quoted field, a doubled quote adds one quote and skips the second. A
				' single quote closes the field, and any characters after it are kept until the
				' next comma. For example, a,"b,c",d becomes a, then b,c, then d, with TB between
				' them.
				If c = """"c Then
					If p + 1 < line.Length AndAlso line.Chars(p + 1) = """"c Then
						sb.Append(c)
						p += 1
					Else
						inQuotes = False
					End If
				Else
					sb.Append(c)
				End If
			ElseIf c = """"c AndAlso (p = 0 OrElse line.Chars(p - 1) = ","c) Then
				inQuotes = True
			ElseIf c = ","c Then
				sb.Append(TB)
			Else
				sb.Append(c)
			End If
		Next p
		Return sb.ToString()
	End Function
	
	Public Function MakeStringLength(ByVal tstr As String, ByVal tlen As Integer, ByVal prepad As Boolean) As String
		'add specified # of spaces to string so it is as long as specified
		
		On Error Resume Next
		
		Dim tstr2 As String
		
		tstr2 = tstr
		' The string is cut first and then padded, so the result is always exactly tlen long. With
		' ("ab", 5, True) the result is "   ab", and with prepad False it is "ab   ".
		If Len(tstr2) > tlen Then
			tstr2 = Left(tstr2, tlen)
		End If
		
		If prepad Then
			While Len(tstr2) < tlen
				tstr2 = " " & tstr2
			End While
		Else
			While Len(tstr2) < tlen
				tstr2 = tstr2 & " "
			End While
		End If
		
		MakeStringLength = tstr2
	End Function
	
	Public Function MaxStringLength(ByVal tstr As String, ByVal tlen As Integer) As String
		'limit string length to tlen characters
		
		On Error Resume Next
		
		Dim tstr2 As String
		
		tstr2 = tstr
		' Only cuts; a shorter string is returned unchanged with no padding.
		If Len(tstr2) > tlen Then
			tstr2 = Left(tstr2, tlen)
		End If
		
		MaxStringLength = tstr2
	End Function
	
	Public Function CheckforCircularBOM(ByVal inlist As System.Windows.Forms.ListBox, ByVal cmpbom As String, ByVal cmpkey As String) As String
		On Error Resume Next
		Dim I As Integer
		Dim tempstr, tempstr2 As String
		
		CheckforCircularBOM = ""
		
		frmNull.lstCircBOM.Items.Clear()
		' Takes the part number from field 2 of each row (joined with the field 3 revision when
		' ExportSepRev is set) and keeps only values IsPN accepts. frmNull.lstCircBOM is used as
		' the lookup list.
		For I = 0 To inlist.Items.Count - 1
			tempstr = inlist.Items(I).ToString
			If ExportSepRev Then
				tempstr2 = GetLineArg(tempstr, 3)
				tempstr = GetLineArg(tempstr, 2)
				If tempstr2 <> "" Then
					tempstr = tempstr & revsepform & tempstr2
				End If
			Else
				tempstr = GetLineArg(tempstr, 2)
			End If
			
			If IsPN(tempstr) Then
				frmNull.lstCircBOM.Items.Add(tempstr)
			End If
		Next 
		If frmNull.lstCircBOM.Items.Count > 0 Then
			' A match for cmpkey, index above -1, means the BOM being exported lists its own key,
			' so an error message is returned. Otherwise the result stays "".
			I = CompleteStringInList(frmNull.lstCircBOM, cmpkey, True, 0)
			
			If I > -1 Then
				CheckforCircularBOM = "EXPORT ERROR!  Circular BOM detected.  Remove '" & DisplayPN(cmpkey) & "' from '" & DisplayPN(cmpbom) & "' BOM."
			End If
		End If
		
	End Function
End Module
