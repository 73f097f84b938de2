Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Math
Imports System.IO
Imports System.IO.File
Imports System.Reflection
Imports System.Reflection.Assembly

Partial Module PDM1

    Public OptPrefixA As String
    Public OptPrefixB As String
    Public OptPrefixC As String

    Public Sub LoadCondBOM(ByRef bomtoload As String, ByRef inlist As ListBox)
        ' Any failing step is skipped and the next one still runs, so a bad line never stops the
        ' load.
        On Error Resume Next
        Dim i As Integer
        Dim j As Integer
        Dim pn As String
        Dim qty As String
        Dim rf As String
        Dim pa As PARTATTRIB

        Dim qty2 As String
        Dim rf2 As String


        inlist.Items.Clear() 'bombox on main page 'we use this as a buffer

        Cursor.Current = Cursors.WaitCursor

        LoadfiletoList(bomtoload, frmNull.lstBOM)
        'load the unconditionally consolidated BOM into frmNull.lstBOM
        'Now add depending on how the user selected '
        For i = 0 To frmNull.lstBOM.Items.Count - 1
            If frmMakeEdit.Visible Then
                ' Only the first visible, checked option applies, in the order A, B, C. With none
                ' checked, lines are filtered by length alone.
                If frmMakeEdit.mnuOpt1.Visible And frmMakeEdit.mnuOpt1.Checked Then
                    If Len(frmNull.lstBOM.Items(i)) > minpnlen And Left(frmNull.lstBOM.Items(i).ToString, Len(OptPrefixA)) = OptPrefixA Then
                        inlist.Items.Add(frmNull.lstBOM.Items(i))
                    End If
                ElseIf (frmMakeEdit.mnuOpt2.Visible) And frmMakeEdit.mnuOpt2.Checked Then
                    If Len(frmNull.lstBOM.Items(i)) > minpnlen And Left(frmNull.lstBOM.Items(i).ToString, Len(OptPrefixB)) = OptPrefixB Then
                        inlist.Items.Add(frmNull.lstBOM.Items(i))
                    End If
                ElseIf (frmMakeEdit.mnuOpt3.Visible) And frmMakeEdit.mnuOpt3.Checked Then
                    If Len(frmNull.lstBOM.Items(i)) > minpnlen And Left(frmNull.lstBOM.Items(i).ToString, Len(OptPrefixC)) = OptPrefixC Then
                        inlist.Items.Add(frmNull.lstBOM.Items(i))
                    End If
                Else
                    If Len(frmNull.lstBOM.Items(i)) > minpnlen Then inlist.Items.Add(frmNull.lstBOM.Items(i))
                End If
            Else
                'this is for the main form
                If Len(frmNull.lstBOM.Items(i)) > minpnlen Then inlist.Items.Add(frmNull.lstBOM.Items(i))
            End If
        Next

        'Now that we have a refined BOM in list we consolidate that BOM '
        'we operate on the list box directly..since it is much smaller now
        'i and j loops thru the items

        For i = 0 To inlist.Items.Count - 2
            Dim bl = inlist.Items(i).ToString
            pn = GetBOMLinePN(bl) 'these variables will be used repeatedly in the next two loops
            For j = i + 1 To inlist.Items.Count - 1
                ' Blanked lines are skipped so an already merged duplicate is not counted twice.
                If inlist.Items(j).ToString <> "" And pn = GetBOMLinePN(inlist.Items(j).ToString) Then
                    ' Line i is reread on every match, so it keeps growing across several
                    ' duplicates. For example, qty 2 with R1, then qty 3 with R2, gives "5" with
                    ' "R1, R2".
                    Dim bl1 = inlist.Items(i).ToString
                    Dim bl2 = inlist.Items(j).ToString
                    'get the qty of the base line
                    qty = GetBOMLineQty(bl1)
                    'get the refs of the base line
                    rf = GetBOMLineRefs(bl1)
                    'get the qty of the line to be consolidated
                    qty2 = GetBOMLineQty(bl2)
                    'get the refs of the line to be consolidated
                    rf2 = GetBOMLineRefs(bl2)
                    'consolidate the qty  and refs
                    qty = Trim(Str(Val(qty) + Val(qty2)))
                    ' A comma is added only when both sides have references. Otherwise the
                    ' non-empty side is kept.
                    If rf <> "" And rf2 <> "" Then
                        rf = rf & ", " & rf2
                    ElseIf rf2 <> "" Then
                        rf = rf2
                    End If

                    'replace the line in the listbox with the consolidated line

                    Support.SetItemString(inlist, i, pn & TB & qty & TB & rf)
                    'empty the doubling line in listbox
                    Support.SetItemString(inlist, j, "")
                End If
            Next
        Next

        'Now cut out the empty lines and sort this conditional and consolidated BOM in frmNull.lstBOM
        frmNull.lstSortBOM.Items.Clear()
        ' Blank lines left by the merge are dropped here, and the rest is copied back into inlist.
        For i = 0 To inlist.Items.Count - 1
            If inlist.Items(i).ToString <> "" Then frmNull.lstSortBOM.Items.Add(inlist.Items(i))
        Next
        inlist.Items.Clear()
        For i = 0 To frmNull.lstSortBOM.Items.Count - 1
            inlist.Items.Add(frmNull.lstSortBOM.Items(i))
        Next

        'finally display the conditionally consolidated and sorted BOM

        For i = 0 To inlist.Items.Count - 1
            Dim bl = inlist.Items(i).ToString
            pn = GetBOMLinePN(bl)
            bl = inlist.Items(i).ToString
            ' Val followed by Str normalises the quantity text, so "03" becomes "3". Trim removes
            ' the leading space Str gives positive numbers.
            qty = Trim(Str(Val(GetBOMLineQty(bl))))
            bl = inlist.Items(i).ToString
            rf = GetBOMLineRefs(bl)
            pa = GetPartAttribs(pn)
            ' Numbering starts at 1. Each line holds number, part, quantity with unit, description
            ' and references.
            Support.SetItemString(inlist, i, Trim(Str(i + 1)) & TB & DisplayPN(pa.pn) & TB & qty & " " & pa.uom & TB & pa.desc & TB & rf)
        Next

        Cursor.Current = Cursors.Default

    End Sub
    Public Function GetAllBOMs(ByVal tkey As String) As ArrayList
        On Error Resume Next
        Dim obl As ArrayList = New ArrayList
        Dim i As Integer
        Dim ancestor As String


        obl.Add(tkey) 'add the top level BOM key

        i = 0
        ' Count is read again on every pass, so sub-BOMs appended during the walk are walked too,
        ' breadth first. A sub-BOM used twice is listed twice.
        Do While i < obl.Count
            For Each line In GetBOMItems(obl(i).ToString)
                ancestor = GetLineArg(line, 1)
                If BOMexists(ancestor) Then obl.Add(ancestor)
            Next
            i += 1
        Loop
        GetAllBOMs = obl

    End Function
    Public Function GetBOMItems(ByVal tkey As String) As String()
        On Error Resume Next

        Dim retv As String()
        Dim i As Integer
        Dim t As String() 'this will hold the BOM until we convert it back to rennenia

        Dim tmp As String
        Dim k As String

        k = tkey

        retv = Nothing
        t = Nothing

        ' The "+update" suffix is kept while only the part before it is converted.
        If InStr(k, "+update") > 0 Then 'handles where update is build on suppressed parent

            tmp = GetLeftOf(k, "+update")
            k = ConverToDocPN(tmp) & "+update"

        Else

            k = ConverToDocPN(k)

        End If

        ' Returns Nothing when the BOM file is missing, so callers get no array at all.
        If Not File.Exists(NetworkDrive & BOMPath & _
                                           k & BOMPattern) Then Return retv

        'BOM exists..read it
        t = ReadAllLines(NetworkDrive & BOMPath & _
                                         k & BOMPattern)
        'now convert doc pn to pn before returning
        For i = 0 To t.Length - 1
            ' Only the first field is converted from DocPN format. The rest of the line after the
            ' tab is kept as read.
            tmp = GetLineArg(t(i), 1)     'convert the bom sub from DocPN format
            k = ConverDocToPN(tmp)
            t(i) = k & TB & GetRightOf(t(i), TB)
        Next
        retv = t

        Return retv

    End Function


End Module
