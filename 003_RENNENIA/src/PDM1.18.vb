' Builds bill-of-materials report lines, keeps a recent-documents list in the registry, looks up
' open ECO entries for a part, and deletes files and folders. PrintGridBOMtoListData fills a
' ListBox from grid rows, and OutputBOMReport writes that list to a temporary file and opens it.
' SetLastDocs and RefreshLastDocsMenu share registry values LastDoc1 to LastDoc8 under one
' per-user key. Each write reorders the values and then rebuilds the frmDocs menu from them.
' testforeco and testforrooteco reset and then set the shared opeco, oldkey and newkey values, and
' callers such as GetLatestRevPNinclECO read those values straight after the call.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.IO
Imports System.Security
Imports System.Security.Permissions
Imports System.Drawing.Color
Imports System.Collections.ObjectModel
Imports Microsoft
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.DirectoryServices

Partial Module PDM1
    ''' <summary>
    ''' Labor cost per unit of quantity, as text. PrintGridBOMtoListData multiplies it by each row's
    ''' quantity and adds it once more for the parent assembly in the totals.
    ''' </summary>
    Public curlabcost As String
    ''' <summary>
    ''' Both totals are reset to zero at the start of each PrintGridBOMtoListData call and
    ''' accumulate only while wcost is True.
    ''' </summary>
    Public MatCostTotal As Double, LabCostTotal As Double
    ''' <summary>
    ''' Set by testforeco from the third argument of the matching open-ECO entry. Both ECO lookups
    ''' clear it, but testforrooteco never sets it.
    ''' </summary>
    Public CurECOtype As String

    'global variables

    Public Sub PrintGridBOMtoListData(ByVal inkey As String, ByRef ingrid As DataGridView, ByRef filterprfx As String, ByRef Qty As String, ByRef outlist As ListBox, ByRef wcost As Boolean, ByVal wrefs As Boolean, ByVal frmt As String, ByVal usemincost As Boolean, ByVal matonly As Boolean)
        ' Errors are skipped, so a failing cost lookup or cell read does not stop the loop and the
        ' row is still written with whatever the variables hold.
        On Error Resume Next
        Dim costStrNL As String, MatCost As String, curcost As String, onerow As String, onerown As String
        Dim i As Integer, r As Integer, tempstr1 As String, tempstr2 As String, itemno As String
        Dim tempkey As String, Temp As String, key As String, refstr As String
        Dim adj As Integer, tempdes As String, Temp2 As String, tempnote As String
        ' r numbers only the rows that pass the filter, so the output numbering stays 1, 2, 3 even
        ' when grid rows are skipped.
        r = 1
        MatCostTotal = 0
        LabCostTotal = 0
        Dim r1 As Integer = 0
        For i = r1 To ingrid.Rows.Count - 1
            itemno = Convert.ToString(ingrid.Rows(i).Cells(2).Value)
            ' An empty prefix takes every row. Otherwise the item number must start with the
            ' prefix, e.g. prefix "12" keeps "12-400" and drops "13-100".
            If filterprfx = "" Or Left(itemno, Len(filterprfx)) = filterprfx Then
                key = itemno
                tempdes = Convert.ToString(ingrid.Rows(i).Cells(4).Value)
                onerown = Trim(Str(r))
                ' Quantity is the multiplier Qty times the leading number of column 3. For
                ' example, Qty "2" and a cell of "3 EA" give Val 3, so tempstr2 is "6".
                tempstr2 = Trim(Str(Val(Qty) * Val(ingrid.Rows(i).Cells(3).Value)))
                tempstr1 = Convert.ToString(ingrid.Rows(i).Cells(3).Value)
                ' onerow is the extended quantity followed by the text after the cell's first
                ' space. Later Val(onerow) reads only the leading number back out.
                onerow = Trim(tempstr2) & " " & GetRightOf(tempstr1, " ")
                tempnote = Trim(Convert.ToString(ingrid.Rows(i).Cells(5).Value))
                refstr = BufferText(tempnote)
                If wcost = True Then 'if we are calculating costs
                    ' The cost is looked up once per row. The usemincost flag is passed through to
                    ' getPNcost unchanged.
                    MatCost = getPNcost(key, True, usemincost)
                    ' Extended material cost rounded to two decimals. For example, quantity 6 at
                    ' unit cost 1.25 gives "7.50", and Val of that string is what adds into the
                    ' total.
                    curcost = VB6.Format(Val(onerow) * Val(MatCost), "#######0.00")
                    MatCostTotal = MatCostTotal + Val(curcost)

                    ' Labor for the row is the same extended quantity times the global per-unit
                    ' labor rate.
                    costStrNL = VB6.Format(Val(onerow) * Val(curlabcost), "#######0.00")
                    LabCostTotal = LabCostTotal + Val(costStrNL)
                    ' TEXT builds fixed-width columns with MakeStringLength. Any other format
                    ' joins the fields with TB instead.
                    If frmt = "TEXT" Then
                        If matonly Then
                            ' With matonly, the unit material cost goes in the column that
                            ' otherwise holds the row's labor cost.
                            outlist.Items.Add(MakeStringLength(onerown, 6, False) & MakeStringLength(key & ", " & tempdes, 44, False) & "  " & MakeStringLength(onerow, 10, True) & MakeStringLength(MatCost, 11, True) & MakeStringLength(curcost, 11, True))
                        Else
                            outlist.Items.Add(MakeStringLength(onerown, 6, False) & MakeStringLength(key & ", " & tempdes, 44, False) & "  " & MakeStringLength(onerow, 10, True) & MakeStringLength(costStrNL, 11, True) & MakeStringLength(curcost, 11, True))
                        End If
                        If wrefs Then
                            ' In this costed layout, reference text wraps at 35 characters and
                            ' each line is indented 14 spaces. An 80-character piece prints as 35,
                            ' 35 and 10 characters.
                            adj = 35
                            While refstr <> ""
                                Temp = refstr
                                ' References are split on "||". Each piece is wrapped separately,
                                ' and the text after the separator is processed on the next pass.
                                If InStr(refstr, "||") > 0 Then 'If we have encountered the non filename character, remove it
                                    Temp = GetLeftOf(refstr, "||")
                                End If
                                While Temp <> ""
                                    If Len(Temp) > adj Then
                                        outlist.Items.Add(Space(14) & Left(Temp, adj))
                                        Temp = Right(Temp, Len(Temp) - adj)
                                    Else
                                        outlist.Items.Add(Space(14) & Temp)
                                        Temp = ""
                                    End If
                                End While
                                If InStr(refstr, "||") > 0 Then 'If we have encountered the non filename character, remove it
                                    refstr = GetRightOf(refstr, "||")
                                Else
                                    refstr = ""
                                End If
                            End While
                            ' A blank line separates rows only when references are printed. The
                            ' uncosted TEXT layout adds one after every row.
                            outlist.Items.Add("")
                        End If
                    Else
                        If wrefs Then
                            If matonly Then
                                ' In the delimited output, the whole reference string is quoted as
                                ' a single field after AntiBufferText.
                                outlist.Items.Add(onerown & TB & key & TB & tempdes & TB & Trim(onerow) & TB & Trim(MatCost) & TB & Trim(curcost) & TB & """" & AntiBufferText(refstr) & """")
                            Else
                                outlist.Items.Add(onerown & TB & key & TB & tempdes & TB & Trim(onerow) & TB & Trim(costStrNL) & TB & Trim(curcost) & TB & """" & AntiBufferText(refstr) & """")
                            End If
                        Else
                            If matonly Then
                                outlist.Items.Add(onerown & TB & key & TB & tempdes & TB & Trim(onerow) & TB & Trim(MatCost) & TB & Trim(curcost))
                            Else
                                outlist.Items.Add(onerown & TB & key & TB & tempdes & TB & Trim(onerow) & TB & Trim(costStrNL) & TB & Trim(curcost))
                            End If
                        End If
                    End If
                    ' Rows whose extended cost rounds to zero are also listed in frmNull.lstTemp5,
                    ' with item, description and quantity.
                    If (wcost) And (Val(curcost) = 0) Then
                        frmNull.lstTemp5.Items.Add(Convert.ToString(ingrid.Rows(i).Cells(2).Value) & ", " & Convert.ToString(ingrid.Rows(i).Cells(4).Value) & ", " & Trim(onerow))
                    End If
                Else
                    If frmt = "TEXT" Then
                        outlist.Items.Add(MakeStringLength(onerown, 6, False) & MakeStringLength(key & ", " & tempdes, 66, False) & "  " & MakeStringLength(onerow, 10, True))
                        If wrefs Then
                            ' Without cost columns the description field is 66 wide, so references
                            ' wrap at 57 characters instead of 35.
                            adj = 57
                            While refstr <> ""
                                Temp = refstr
                                If InStr(refstr, "||") > 0 Then 'if we have encountered the non filename character, remove it
                                    Temp = GetLeftOf(refstr, "||")
                                End If
                                While Temp <> ""
                                    If Len(Temp) > adj Then
                                        outlist.Items.Add(Space(14) & Left(Temp, adj))
                                        Temp = Right(Temp, Len(Temp) - adj)
                                    Else
                                        outlist.Items.Add(Space(14) & Temp)
                                        Temp = ""
                                    End If
                                End While
                                If InStr(refstr, "||") > 0 Then 'If we have encountered the non filename character, remove it
                                    refstr = GetRightOf(refstr, "||")
                                Else
                                    refstr = ""
                                End If
                            End While
                        End If
                        outlist.Items.Add("")
                    Else
                        If wrefs Then
                            outlist.Items.Add(onerown & TB & key & TB & tempdes & TB & onerow & TB & """" & AntiBufferText(refstr) & """")
                        Else
                            outlist.Items.Add(onerown & TB & key & TB & tempdes & TB & onerow)
                        End If
                    End If
                End If
                r = r + 1
            End If
        Next
        If wcost Then
            ' The totals block describes the parent part inkey, not the rows. Its own cost lookup
            ' passes False where the rows pass True.
            tempkey = DisplayPN(inkey)
            itemno = tempkey & ", " & ReturnDescription(inkey)
            MatCost = getPNcost(inkey, False, usemincost)
            tempstr2 = MakeStringLength(VB6.Format(Trim(Str(MatCostTotal)), "#######0.00"), 11, True)
            ' Labor total is the sum over the rows plus one more unit of curlabcost for the
            ' parent. For example, rows summing to 12.00 at a rate of 3.00 print 15.00.
            tempstr1 = MakeStringLength(VB6.Format(Trim(Str(LabCostTotal + Val(curlabcost))), "#######0.00"), 11, True)
            If frmt = "TEXT" Then
                ' The 84 dashes match the TEXT row width: 6 + 44 + 2 + 10 + 11 + 11.
                outlist.Items.Add(New String("-"c, 84))
                If matonly Then
                    outlist.Items.Add(Space(50) & "Total Material Costs:  " & tempstr2)
                Else
                    outlist.Items.Add(MakeStringLength(itemno, 49, False) & " Labor Cost :" & MakeStringLength(curlabcost, 11, True))
                    outlist.Items.Add(Space(50) & "Total Costs:" & tempstr1 & tempstr2)
                End If
            Else
                If matonly Then
                    outlist.Items.Add(TB & TB & TB & "Total Material Cost" & TB & TB & tempstr2)
                Else
                    outlist.Items.Add(itemno & TB & TB & TB & "Labor Cost" & TB & curlabcost)
                    outlist.Items.Add(TB & TB & TB & "Totals" & TB & tempstr1 & TB & tempstr2)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the entry for this document and mode to the top of the most-recent list, shifts the
    ''' older entries down one slot, then rebuilds the menu. Registry failures jump to the empty
    ''' handler and are ignored.
    ''' </summary>
    Public Sub SetLastDocs(ByRef ind As Integer, ByRef appid As Integer, ByRef key As String, ByRef editor As Boolean)
        On Error GoTo setlasterr
        Dim i As Integer, tempstr As String, skeylbl As String, delfrom As Integer, tempstr2 As String
        Dim tempstrArray() As String
        If editor = False Then
            ' The view/edit tag is part of the stored string, so the same document opened both
            ' ways takes two separate slots.
            tempstr2 = "(view)"
        Else
            tempstr2 = "(edit)"
        End If
        ' 8 means "not found". Slots 1 to 7 then shift into 2 to 8, so the old slot 8 value is
        ' overwritten and dropped.
        delfrom = 8
        For i = 1 To 7 'Max 7 files list
            tempstr = ADVAPI32.RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastDoc" & Trim(Str(i)))
            tempstr = Trim(tempstr)
            ' Each entry has the form key, a space, the description from doc, "~", ind-appid, and
            ' the mode tag. Only an exact match counts as already present.
            If tempstr = key & " " & doc(ind, appid, 2) & "~" & Trim(Str(ind)) & "-" & Trim(Str(appid)) & "-" & tempstr2 Then 'this is already in the list
                delfrom = i
                Exit For
            End If
        Next
        If delfrom = 1 Then Exit Sub 'Nothing to do, already moved up the list
        ' Shifts from the bottom up so no slot is overwritten before it is copied. For example, a
        ' match in slot 4 copies 3 to 4, then 2 to 3, then 1 to 2.
        For i = delfrom - 1 To 1 Step -1
            tempstr = "" 'Move down the list
            tempstr = Trim(ADVAPI32.RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastDoc" & Trim(Str(i))))
            ' Empty slots are not copied, so a blank slot leaves the next slot's old value in
            ' place.
            If Not tempstr = "" Then 'Only concerned about saving non blank values
                ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastDoc" & Trim(Str(i + 1)), tempstr)
            End If
        Next
        ' Slot 1 is written last, after the shift has freed it.
        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastDoc1", key & " " & doc(ind, appid, 2) & "~" & Trim(Str(ind)) & "-" & Trim(Str(appid)) & "-" & tempstr2) 'Add this one at the front of the list
        Application.DoEvents()
        RefreshLastDocsMenu()
        Exit Sub
setlasterr:
    End Sub

    ''' <summary>
    ''' Rebuilds menu items 1 to 8 from the stored entries. The separator mnudash3 is shown only if
    ''' at least one entry is valid.
    ''' </summary>
    Public Sub RefreshLastDocsMenu()
        On Error GoTo refreshLasterr
        Dim tempstr1 As String, i As Short, tempstr2 As String, tempstr3 As String

        frmDocs.mnudash3.Visible = False
        For i = 1 To 8 'Roll up the last docs
            tempstr1 = ADVAPI32.RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastDoc" & Trim(Str(i)))
            tempstr1 = Trim(tempstr1)
            tempstr2 = ""
            ' The mode tag is read before the "~" suffix is cut away, because the tag sits after
            ' the "~".
            If InStr(tempstr1, "(view)") Then
                tempstr2 = " (view)"
            ElseIf InStr(tempstr1, "(edit)") Then
                tempstr2 = " (edit)"
            End If
            If InStr(tempstr1, "~", CompareMethod.Binary) Then
                tempstr1 = GetLeftOf(tempstr1, "~")
            End If
            ' The part number is the text before the first space, and the description is
            ' everything after it.
            tempstr3 = GetLeftOf(tempstr1, " ")
            tempstr1 = GetRightOf(tempstr1, " ")
            ' When IncludeRev is False, the stored key is passed through DisplayPN before it is
            ' shown.
            If Not IncludeRev Then tempstr3 = DisplayPN(tempstr3)
            ' An entry needs both a part number and a description, otherwise its menu item is
            ' hidden.
            If Not tempstr1 = "" And Not tempstr3 = "" Then
                frmDocs.mnudash3.Visible = True
                ' The leading "&" makes the slot number the item's keyboard accelerator.
                frmDocs.mnuLast(i).Text = "&" & Trim(Str(i)) & " " & tempstr3 & ", " & tempstr1 & tempstr2
                frmDocs.mnuLast(i).Visible = True
            Else
                frmDocs.mnuLast(i).Visible = False
            End If
        Next
        Exit Sub
refreshLasterr:
    End Sub

    ''' <summary>
    ''' Finds the first open-ECO entry whose beginning revision has the same root as key. It sets
    ''' opeco, oldkey, newkey and CurECOtype, and leaves them cleared when nothing matches.
    ''' </summary>
    Public Sub testforeco(ByRef key As String)
        'returns oldkey that matches key.
        On Error Resume Next
        opeco = False
        Dim i As Integer, tempstr3 As String, rootstr As String

        rootstr = key
        ' Strips a trailing "+update" only when the key is longer than 9 characters. "ABC+update"
        ' is stripped, while "AB+update" keeps its suffix.
        If Len(rootstr) > 9 Then
            If Right(rootstr, 7) = "+update" Then rootstr = GetLeftOf(rootstr, "+update")
        End If
        rootstr = GetPNRoot(rootstr)
        oldkey = ""
        newkey = ""
        CurECOtype = ""
        ' Only the first matching line is used, because the loop exits as soon as it finds one.
        For i = 0 To frmNull.lstOpenECOs.Items.Count - 1
            tempstr3 = GetBegrevFromStr(frmNull.lstOpenECOs.Items.Item(i).ToString())
            If rootstr = GetPNRoot(tempstr3) Then
                opeco = True
                oldkey = GetBegrevFromStr(frmNull.lstOpenECOs.Items.Item(i).ToString())
                newkey = GetEndrevFromStr(frmNull.lstOpenECOs.Items.Item(i).ToString())
                CurECOtype = GetLineArg(frmNull.lstOpenECOs.Items.Item(i).ToString(), 3)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the latest revision for inkey's root. The exception is when inkey is itself the
    ''' ending revision of an open ECO, in which case inkey is returned.
    ''' </summary>
    Public Function GetLatestRevPNinclECO(ByRef inkey As String) As String
        On Error Resume Next
        Dim outstr As String, rootstr As String
        rootstr = GetPNRoot(inkey)
        outstr = GetLatestRevPN(rootstr)
        ' Called for its side effects on opeco and newkey, which the next test reads.
        testforeco(inkey)
        If (opeco = True) And (newkey = inkey) Then
            outstr = inkey
        End If
        GetLatestRevPNinclECO = outstr
        Exit Function
    End Function

    ''' <summary>
    ''' Unlike testforeco, key is compared as a root directly: it is not reduced with GetPNRoot and
    ''' "+update" is not stripped. CurECOtype is cleared but never set here.
    ''' </summary>
    Public Sub testforrooteco(ByRef key As String)
        On Error Resume Next
        opeco = False
        Dim i As Integer, tempstr3 As String, rootstr As String
        rootstr = key
        oldkey = ""
        newkey = ""
        CurECOtype = ""
        For i = 0 To frmNull.lstOpenECOs.Items.Count - 1
            rootstr = GetBegrevFromStr(frmNull.lstOpenECOs.Items.Item(i).ToString())
            tempstr3 = GetPNRoot(rootstr)
            If key = tempstr3 Then
                opeco = True
                oldkey = GetBegrevFromStr(frmNull.lstOpenECOs.Items.Item(i).ToString())
                newkey = GetEndrevFromStr(frmNull.lstOpenECOs.Items.Item(i).ToString())
                Exit For
            End If
        Next
        Exit Sub
    End Sub


    Sub DeleteFolder(ByRef foldtodel As String)
        On Error Resume Next
        Dim foldone As String
        foldone = foldtodel
        If Len(foldone) < 1 Then
            MsgBox("No folder specified to delete.")
            Exit Sub
        End If
        If Right(foldone, 1) = "\" Then foldone = Left(foldone, Len(foldone) - 1)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        ' Deletes the folder and everything beneath it. Errors are ignored and the wait cursor is
        ' restored afterwards.
        If My.Computer.FileSystem.DirectoryExists(foldtodel) Then My.Computer.FileSystem.DeleteDirectory(foldtodel, FileIO.DeleteDirectoryOption.DeleteAllContents)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' A "*" in the path first deletes every match of the file-name pattern in that directory. The
    ''' exact path is then deleted if it still exists.
    ''' </summary>
    Sub DeleteFile(ByRef filetodel As String, ByVal stoponerror As Boolean)
        'This deletes a file and throws up a msgbox if any problem
        Dim zz As MsgBoxResult
        Do
            If Len(filetodel) < 1 Then
                MsgBox("No file specified to delete.")
                Exit Sub
            End If
            zz = MsgBoxResult.Cancel
            Try
                If InStr(filetodel, "*") > 0 Then Array.ForEach(Directory.GetFiles(getpathfromfile(filetodel), getfilefrompath(filetodel)), AddressOf File.Delete)
                If File.Exists(filetodel) Then
                    File.Delete(filetodel)
                End If
            Catch
                ' A prompt appears only when the file still exists after the failure. Retry
                ' repeats the whole attempt. Cancel, or stoponerror being False, ends the loop.
                If File.Exists(filetodel) Then
                    If stoponerror Then
                        zz = MsgBox("Could not delete file: " & filetodel & " - file may be in use.", MsgBoxStyle.RetryCancel)
                    Else
                        zz = MsgBoxResult.Ignore
                    End If
                End If
            End Try
        Loop While zz = MsgBoxResult.Retry
    End Sub

    ''' <summary>
    ''' Deletes every file in the same directory that shares the base name. For example,
    ''' "C:\x\part.dwg" removes "part.*" such as part.dwg and part.bak.
    ''' </summary>
    Sub DeleteAllExtensions(ByRef filetodel As String, ByVal stoponerror As Boolean)
        'This deletes a file and throws up a msgbox if any problem
        Dim zz As MsgBoxResult, SingleFile As String, templist As ReadOnlyCollection(Of String)
        Dim filetodel2 As String, dirtosearch As String, filelist() As String, i As Integer, mystrarray() As String
        If Len(filetodel) < 1 Then
            MsgBox("No file specified to delete.")
            Exit Sub
        End If
        filetodel2 = GetFileWithoutExtension(filetodel)
        filetodel2 = getfilefrompath(filetodel2)
        dirtosearch = getpathfromfile(filetodel)
        SingleFile = ""
        templist = My.Computer.FileSystem.GetFiles(dirtosearch, FileIO.SearchOption.SearchTopLevelOnly, filetodel2 & ".*")
        ReDim filelist(templist.Count)
        i = 0
        For Each SingleFile In templist
            filelist(i) = SingleFile
            i = i + 1
        Next SingleFile
        ' If nothing matched, there is nothing to delete and no prompt is shown.
        If i = 0 Then Exit Sub
        Do
            zz = MsgBoxResult.Cancel
            Try
                ' The upper bound is read from i once, when the loop starts. After the loop, or
                ' inside Catch, i points at the file being processed or one past the last.
                For i = 0 To i - 1
                    If (File.Exists(filelist(i))) And (Not filelist(i) = "") Then
                        File.Delete(filelist(i))
                    End If
                Next
            Catch
                If File.Exists(filelist(i)) Then
                    If stoponerror Then
                        ' Retry tries all the files again. Ignore blanks the failing entry so
                        ' later passes skip it. Abort stops.
                        zz = MsgBox("Could not delete file: " & filelist(i) & " - file may be in use.", MsgBoxStyle.AbortRetryIgnore)
                    Else
                        zz = MsgBoxResult.Ignore
                    End If
                End If
            End Try
            If zz = MsgBoxResult.Retry Then
                ' Resetting i to the file count makes the next pass cover every collected entry
                ' again, including ones already deleted. Those are skipped by the File.Exists
                ' test.
                i = templist.Count
            ElseIf zz = MsgBoxResult.Ignore Then
                filelist(i) = ""
                i = templist.Count
            Else
                Exit Do
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Needs more than 4 list lines to produce anything. TEXT writes TEMPBOM-n.TXT under
    ''' LocalDataPath and opens it with ViewFile, and other formats write a .TDF opened with
    ''' LaunchFile.
    ''' </summary>
    Public Sub OutputBOMReport(ByRef fileno As Integer, ByVal frmt As String, ByVal inlist As ListBox)
        'This generates a report file and displays it
        On Error GoTo outputbomerr
        If inlist.Items.Count > 4 Then
            Dim outfil As String
            Dim tempstr3 As String, outok As Boolean
            If frmt = "TEXT" Then
                ' Using fileno in the name gives each caller number its own temporary file, and a
                ' later run with the same number overwrites it.
                outfil = LocalDataPath & "TEMPBOM-" & Trim(Str(fileno)) & ".TXT"
                outok = WriteFileListVerbose(outfil, inlist, False)
                outfil = LocalDataPath & "TEMPBOM-" & Trim(Str(fileno)) & ".TXT"
                ViewFile(outfil, "")
            Else
                outfil = LocalDataPath & "TEMPBOM-" & Trim(Str(fileno)) & ".TDF"
                outok = WriteFileListVerbose(outfil, inlist, False)
                outfil = LocalDataPath & "TEMPBOM-" & Trim(Str(fileno)) & ".TDF"
                LaunchFile(outfil)
            End If
        End If
        Exit Sub
outputbomerr:
    End Sub


End Module
