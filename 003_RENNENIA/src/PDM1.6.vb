' Loads bill-of-materials files, part list files and keyed settings into WinForms list boxes and a
' grid, all read from paths built on NetworkDrive. LoadBOMfile turns a BOM file into TB-joined
' list items, and LoadBOMtoGridData builds grid rows from that list with quantities run through
' FormatBOMqty, which follows the shared BOMqtyFormat setting. The part-file loaders append to a
' caller's list, and LoadPartfileAppend drops older revisions unless IncludeRev is set. The
' Load*Param functions look up keyed text in a list already filled from a settings file, and
' LoadFileStrParam reads a key straight from a file.
Imports System.IO


Partial Module PDM1

    ''' <summary>
    ''' Chooses the quantity style in FormatBOMqty; only the exact option strings tested there take
    ''' effect, and any other value, including Nothing, gets the plain unformatted number.
    ''' </summary>
    Public BOMqtyFormat As String

    ''' <summary>
    ''' Clears inctl first, so a missing BOM file leaves the list empty rather than stale. pn is
    ''' only copied, so the caller's value is never changed. Each item is the line's key converted
    ''' to PN form, then TB, then the rest of the line unchanged.
    ''' </summary>
    Public Sub LoadBOMfile(ByRef pn As String, ByRef inctl As ListBox)
        inctl.Items.Clear()
        Dim tempct As String = pn
        ' For a "+update" name, only the part before the suffix goes through ConverToDocPN and the
        ' suffix is added back afterwards, so the conversion never sees it.
        If InStr(tempct, "+update") > 0 Then
            tempct = ConverToDocPN(GetLeftOf(tempct, "+update")) & "+update"
        Else
            tempct = ConverToDocPN(tempct)
        End If
        If Not File.Exists(NetworkDrive & BOMPath & tempct & BOMPattern) Then
            Exit Sub
        End If
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(NetworkDrive & BOMPath & tempct & BOMPattern)
            Dim currentRow As String
            Do While Not MyReader.EndOfData
                Try
                    currentRow = MyReader.ReadLine
                    If Len(currentRow) > 0 Then
                        tempct = GetLeftOf(currentRow, TB)
                        ' Lines with nothing left of TB are skipped, as are empty lines.
                        If tempct <> "" Then
                            currentRow = GetRightOf(currentRow, TB)
                            inctl.Items.Add(ConverDocToPN(tempct) & TB & currentRow)
                        End If
                    End If
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    ' A malformed line ends the load, and the items already added stay in the
                    ' list.
                    Exit Sub
                End Try
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' Only the text before the first space is used, so "2.5 EA" is read as "2.5"; blank input
    ''' gives "". Val reads leading digits and ignores the rest, and non-numeric text becomes 0.
    ''' </summary>
    Public Function FormatBOMqty(ByVal inqty As String) As String
        On Error Resume Next
        FormatBOMqty = ""
        If InStr(inqty, " ") > 0 Then
            inqty = GetLeftOf(inqty, " ")
        End If
        If Trim(inqty) = "" Then
            Exit Function
        End If
        Dim tnumber As Double = Val(inqty)
        If BOMqtyFormat = "No Numeric formatting" Then
            ' Str puts a leading space before positive numbers, which Trim removes.
            Return Trim(Str(Val(inqty)))
        ElseIf BOMqtyFormat = "1 (integer only)" Then
            ' Int rounds down, so with this option 2.7 gives "2" and -2.5 gives "-3".
            Return Trim(Str(Int(Val(inqty))))
        ElseIf BOMqtyFormat = "1.0" Then
            ' Val always reads "." as the decimal point, while Format writes the current culture's
            ' separator; with "1.00", "2.5" becomes "2.50".
            Return Format(tnumber, "0.0")
        ElseIf BOMqtyFormat = "1.00" Then
            Return Format(tnumber, "0.00")
        ElseIf BOMqtyFormat = "1.000" Then
            Return Format(tnumber, "0.000")
        ElseIf BOMqtyFormat = "1.0000" Then
            Return Format(tnumber, "0.0000")
        ElseIf BOMqtyFormat = "1.00000" Then
            Return Format(tnumber, "0.00000")
        ElseIf BOMqtyFormat = "1.000000" Then
            Return Format(tnumber, "0.000000")
        Else
            Return Trim(Str(Val(inqty)))
        End If
    End Function

    ''' <summary>
    ''' bomtoload is ByRef, so the caller's variable loses everything from TB onward. inlist is
    ''' refilled by LoadBOMfile and serves as the source for the rows. Returns the caption text
    ''' built from the BOM name and its description.
    ''' </summary>
    Public Function LoadBOMtoGridData(ByRef bomtoload As String, ByRef ingrid As DataGridView, ByRef inlist As ListBox) As String
        ' With Resume Next, a failure on one row skips only that statement and the loop carries
        ' on, so a bad line can leave a partly filled row.
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        ingrid.Rows.Clear()
        If InStr(bomtoload, TB) > 0 Then
            bomtoload = GetLeftOf(bomtoload, TB)
        End If
        LoadBOMfile(bomtoload, inlist)
        Dim iddex As Integer
        Dim templine As String
        Dim tpdoc As String
        Dim paratt As PARTATTRIB
        Dim sqty As String
        Dim rbnote As String
        For iddex = 0 To inlist.Items.Count - 1
            templine = inlist.Items(iddex).ToString
            tpdoc = GetLineArg(templine, 1)
            ' List lines whose first argument fails IsPN get no grid row.
            If IsPN(tpdoc) Then
                sqty = GetLineArg(templine, 2)
                rbnote = GetLineArg(templine, 3)
                paratt = GetPartAttribs(tpdoc)
                ' Columns: row number (the count before the add, plus one), icon, display PN,
                ' quantity with unit, description, note, and the raw PN kept last for later
                ' lookups.
                Dim newrow As Object() = {Trim(Str(ingrid.Rows.Count + 1)), _
                  GetGridItemIcon(tpdoc), _
                  DisplayPN(tpdoc), _
                  FormatBOMqty(sqty) & " " & paratt.uom, _
                  paratt.desc, _
                  rbnote, tpdoc}
                ingrid.Rows.Add(newrow)
                ' Columns 2 to 5 all take the color GetStatColor gives for the part's status.
                ' Column 2 is set first and the others copy it.
                ingrid.Item(2, ingrid.Rows.Count - 1).Style.BackColor = GetStatColor(paratt.status)
                ingrid.Item(3, ingrid.Rows.Count - 1).Style.BackColor = ingrid.Item(2, ingrid.Rows.Count - 1).Style.BackColor
                ingrid.Item(4, ingrid.Rows.Count - 1).Style.BackColor = ingrid.Item(2, ingrid.Rows.Count - 1).Style.BackColor
                ingrid.Item(5, ingrid.Rows.Count - 1).Style.BackColor = ingrid.Item(2, ingrid.Rows.Count - 1).Style.BackColor
            End If
        Next
        ' With IncludeRev the name is shown as it is; otherwise root and revision are split out as
        ' "root, rev X".
        If IncludeRev Then
            tpdoc = bomtoload & ", " & ReturnDescription(bomtoload)
        Else
            tpdoc = GetPNRoot(bomtoload) & ", rev " & GetPNRev(bomtoload) & ", " & ReturnDescription(bomtoload)
        End If
        ' Clears the selection the grid picks automatically, so no row looks chosen after the
        ' load.
        If ingrid.SelectedRows.Count > 0 Then ingrid.SelectedRows(0).Selected = False
        Cursor.Current = Cursors.Default
        Return tpdoc
    End Function

    ''' <summary>
    ''' Reads Prefix.DAT through LoadfiletoList into frmNull.lstTemp3, which is used as a buffer,
    ''' then copies lines into inctl. Only lines longer than minpnlen that contain TB are kept.
    ''' pnonly keeps just the converted key; otherwise the rest of the line follows after TB.
    ''' </summary>
    Public Sub LoadPartFile(ByRef Prefix As String, ByRef inctl As ListBox, ByVal pnonly As Boolean)
        On Error Resume Next
        inctl.Items.Clear()
        Dim tvar As String = NetworkDrive & PartsPath & Prefix & ".DAT"
        If LoadfiletoList(tvar, frmNull.lstTemp3) Then
            Dim iddex As Integer
            Dim templine As String
            If pnonly Then
                For iddex = 0 To frmNull.lstTemp3.Items.Count - 1
                    templine = frmNull.lstTemp3.Items(iddex).ToString
                    If Len(templine) > minpnlen And InStr(templine, TB) > 0 Then
                        inctl.Items.Add(ConverDocToPN(GetLeftOf(templine, TB)))
                    End If
                Next
            Else
                For iddex = 0 To frmNull.lstTemp3.Items.Count - 1
                    templine = frmNull.lstTemp3.Items(iddex).ToString
                    If Len(templine) > minpnlen And InStr(templine, TB) > 0 Then
                        inctl.Items.Add(ConverDocToPN(GetLeftOf(templine, TB)) & TB & GetRightOf(templine, TB))
                    End If
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Appends to inctl without clearing it. Returns False when the file is missing or a line is
    ''' malformed, and lines added before the failure stay. Each line goes through
    ''' ConvertPartDataLine.
    ''' </summary>
    Public Function LoadMPLfileAppend(ByRef prfx As String, ByRef inctl As ListBox) As Boolean
        LoadMPLfileAppend = False
        If Not File.Exists(NetworkDrive & PartsPath & prfx & ".DAT") Then
            Exit Function
        End If
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(NetworkDrive & PartsPath & prfx & ".DAT")
            Do While Not MyReader.EndOfData
                Try
                    inctl.Items.Add(ConvertPartDataLine(MyReader.ReadLine))
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    Return False
                End Try
            Loop
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Appends parts from prfx.DAT. Unless IncludeRev is set, an entry is dropped when its PN
    ''' differs from the one GetLatestRevPN returns for its root, so only the latest revision of
    ''' each part is listed.
    ''' </summary>
    Public Function LoadPartfileAppend(ByRef prfx As String, ByRef inctl As ListBox, ByVal pnonly As Boolean) As Boolean
        LoadPartfileAppend = False
        If Not File.Exists(NetworkDrive & PartsPath & prfx & ".DAT") Then
            Exit Function
        End If
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(NetworkDrive & PartsPath & prfx & ".DAT")
            Dim currentRow As String
            Dim tpn As String
            Dim lineval As String
            Dim iddex As Short
            Dim rootpn As String
            Do While Not MyReader.EndOfData
                Try
                    ' In full-line mode the check runs on argument 1 of the converted line. In
                    ' PN-only mode it runs on argument 1 of the raw line after ConverDocToPN.
                    If Not pnonly Then
                        currentRow = MyReader.ReadLine
                        tpn = ConvertPartDataLine(currentRow)
                        If Not IncludeRev Then
                            iddex = 1
                            lineval = GetLineArg(tpn, iddex)
                            iddex = 1
                            currentRow = GetLineArg(tpn, iddex)
                            rootpn = GetPNRoot(currentRow)
                            If lineval <> GetLatestRevPN(rootpn) Then tpn = ""
                        End If
                    Else
                        lineval = MyReader.ReadLine
                        iddex = 1
                        currentRow = GetLineArg(lineval, iddex)
                        tpn = ConverDocToPN(currentRow)
                        If Not IncludeRev Then
                            If tpn <> GetLatestRevPN(GetPNRoot(tpn)) Then tpn = ""
                        End If
                    End If
                    ' A dropped entry is marked with an empty string, so it is not added.
                    If tpn <> "" Then inctl.Items.Add(tpn)
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    Return False
                End Try
            Loop
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Same reading as LoadPartfileAppend, but every revision is kept.
    ''' </summary>
    Public Function LoadPartfileAppendAllRevs(ByRef prfx As String, ByRef inctl As ListBox, ByVal pnonly As Boolean) As Boolean
        LoadPartfileAppendAllRevs = False
        If Not File.Exists(NetworkDrive & PartsPath & prfx & ".DAT") Then
            Exit Function
        End If
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(NetworkDrive & PartsPath & prfx & ".DAT")
            Do While Not MyReader.EndOfData
                Try
                    If Not pnonly Then
                        inctl.Items.Add(ConvertPartDataLine(MyReader.ReadLine))
                    Else
                        inctl.Items.Add(ConverDocToPN(GetLineArg(MyReader.ReadLine, 1)))
                    End If
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    Return False
                End Try
            Loop
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Returns the first non-empty line. Returns "" when the file is missing or every line is
    ''' empty. On a malformed line it returns whatever was read last.
    ''' </summary>
    Public Function getfirstline(ByRef infile As String) As String
        getfirstline = ""
        If Not File.Exists(infile) Then
            Exit Function
        End If
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(infile)
            Do While Not MyReader.EndOfData
                Try
                    getfirstline = MyReader.ReadLine
                    If Len(getfirstline) > 0 Then Exit Function
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    Exit Function
                End Try
            Loop
        End Using
    End Function

    ''' <summary>
    ''' Clears inctl and keeps the lines that contain filterstr anywhere. InStr with an empty
    ''' filterstr returns 1, so every line, including empty ones, is kept. Returns False on a
    ''' missing file or a malformed line.
    ''' </summary>
    Public Function Loadfilterfile(ByRef infile As String, ByRef inctl As ListBox, ByRef filterstr As String) As Boolean
        inctl.Items.Clear()
        Loadfilterfile = False
        If Not File.Exists(infile) Then
            Exit Function
        End If
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(infile)
            Dim currentRow As String
            Do While Not MyReader.EndOfData
                Try
                    currentRow = MyReader.ReadLine
                    If InStr(currentRow, filterstr) > 0 Then inctl.Items.Add(currentRow)
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    Exit Function
                End Try
            Loop
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Returns Val of the text after keytext for the first item that starts with keytext and is
    ''' longer than it. For example, "Width=12" with key "Width=" gives 12. An item equal to the key
    ''' is skipped and the search goes on. Returns 0 when nothing matches.
    ''' </summary>
    Public Function LoadIntParam(ByRef keytext As String, ByRef inlist As ListBox) As Short
        On Error Resume Next
        Dim iddex As Integer
        LoadIntParam = 0
        For iddex = 0 To inlist.Items.Count - 1
            If Len(inlist.Items(iddex)) > Len(keytext) And Left(inlist.Items(iddex).ToString, Len(keytext)) = keytext Then
                Return Val(Right(inlist.Items(iddex).ToString, Len(inlist.Items(iddex)) - Len(keytext)))
            End If
        Next
    End Function

    ''' <summary>
    ''' Stops at the first item that starts with keytext, even if nothing follows the key, and then
    ''' returns "". The value is trimmed, so "Mode= Y " gives "Y". Returns "" when nothing matches.
    ''' </summary>
    Public Function LoadStrParam(ByRef keytext As String, ByRef inlist As ListBox) As String
        On Error Resume Next
        LoadStrParam = ""
        Dim iddex As Integer
        Dim tfn As String, tstr As String
        For iddex = 0 To inlist.Items.Count - 1
            tstr = inlist.Items(iddex).ToString
            If Len(tstr) >= Len(keytext) And Left(tstr, Len(keytext)) = keytext Then
                tfn = Trim(GetRightOf(tstr, keytext))
                If Len(tfn) > 0 Then
                    LoadStrParam = tfn
                End If
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' With TrueDefault, only a value of exactly "N" gives False; without it, only exactly "Y"
    ''' gives True. A missing key gives the default.
    ''' </summary>
    Public Function LoadBoolParam(ByRef keytext As String, ByRef inlist As ListBox, Optional ByVal TrueDefault As Boolean = False) As Boolean
        On Error Resume Next
        If TrueDefault Then
            LoadBoolParam = True
            If LoadStrParam(keytext, inlist) = "N" Then LoadBoolParam = False
        Else
            LoadBoolParam = False
            If LoadStrParam(keytext, inlist) = "Y" Then LoadBoolParam = True
        End If
    End Function


    ''' <summary>
    ''' Matches like LoadStrParam, but each item is first passed through GetPassLine, and the key is
    ''' tested against that result.
    ''' </summary>
    Public Function LoadStrPassParam(ByRef keytext As String, ByRef inlist As ListBox) As String
        On Error Resume Next
        LoadStrPassParam = ""
        Dim iddex As Integer
        Dim tfn As String, tstr As String
        For iddex = 0 To inlist.Items.Count - 1
            tstr = GetPassLine(inlist.Items(iddex).ToString)
            If Len(tstr) >= Len(keytext) And Left(tstr, Len(keytext)) = keytext Then
                tfn = Trim(GetRightOf(tstr, keytext))
                If Len(tfn) > 0 Then
                    LoadStrPassParam = tfn
                End If
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' Reads the file directly and compares the key ignoring case through UCase. Unlike
    ''' LoadStrParam, it returns the text after the key untrimmed. Returns "" for a missing file, no
    ''' match, or a malformed line.
    ''' </summary>
    Public Function LoadFileStrParam(ByRef keytext As String, ByRef infile As String) As String
        LoadFileStrParam = ""
        If Not File.Exists(infile) Then
            Exit Function
        End If
        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(infile)
            Dim currentRow As String
            Do While Not MyReader.EndOfData
                Try
                    currentRow = MyReader.ReadLine
                    If Len(currentRow) > 0 Then
                        If UCase(keytext) = UCase(Left(currentRow, Len(keytext))) Then
                            LoadFileStrParam = GetRightOf(currentRow, keytext)
                            Exit Function
                        End If
                    End If
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    Exit Function
                End Try
            Loop
        End Using
    End Function

End Module
