Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Compatibility

Partial Module PDM1
    ''' <summary>
    ''' Read by WhereUsedAllBOMtrees after each testforeco call. The revision written into the line
    ''' comes from GetPNRev(newkey).
    ''' </summary>
    Public newkey As String
    ''' <summary>
    ''' Checked right after testforeco. When True, the current where-used line is rebuilt with the
    ''' revision from newkey.
    ''' </summary>
    Public opeco As Boolean
    ''' <summary>
    ''' Builds every where-used tree for tpn in outlist, widening it one parent level per pass until
    ''' no line gains a parent. Each tree is listed top parent first, with each lower level indented
    ''' two more spaces. Returns False as soon as AllWhereUsed fails or a circular BOM is found.
    ''' Returns True once the trees are built.
    ''' </summary>
    Public Function WhereUsedAllBOMtrees(ByRef tpn As String, ByRef outlist As ListBox, ByRef withdesc As Boolean) As Boolean

        On Error Resume Next

        ' Both lists are scratch controls on frmNull. PNList collects the next pass and DList
        ' holds the parents of one part.
        Dim PNList As ListBox = frmNull.lstTemp3
        Dim DList As ListBox = frmNull.lstTemp2

        outlist.Items.Clear()

        outlist.Items.Add(Trim(tpn))


        Dim outstring As String
        Dim instring As String

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer


        Dim loopagain As Boolean = False

        ' A line starting with "~" is a finished tree line and is kept as it is. A line with no
        ' prefix is a current top part still to be expanded. An indented line is a child of the
        ' top line above it.
        Do

            PNList.Items.Clear()

            loopagain = False

            For i = 0 To outlist.Items.Count - 1
                instring = outlist.Items(i).ToString
                If Not (Left(instring, 1) = " ") And Not (Left(instring, 1) = "~") Then
                    DList.Items.Clear()
                    ' Only top lines are looked up. Indented and "~" lines are passed over here,
                    ' but they are copied below when their top line is expanded.
                    If Not AllWhereUsed(Trim(instring), DList, True, True) Then Return False
                    ' return false on first circular BOM.
                    If DList.Items.Count > 0 Then
                        ' For each parent, the whole block under the current top line is copied
                        ' below that parent with two more spaces. If A is used in B and C, [A]
                        ' becomes [B, "  A", C, "  A"].
                        For j = 0 To DList.Items.Count - 1
                            loopagain = True
                            outstring = DList.Items(j).ToString
                            PNList.Items.Add(outstring)
                            PNList.Items.Add("  " & instring)
                            For k = i + 1 To outlist.Items.Count - 1
                                outstring = outlist.Items(k).ToString
                                ' The block ends at the next top line or "~" line. Only indented
                                ' lines belong to the current tree.
                                If Left(outstring, 1) = " " And (InStr(outstring, "~") = 0) Then

                                    'required for circular BOM detector
                                    For l As Integer = 0 To DList.Items.Count - 1

                                        ' A part further down the block that is also a parent of
                                        ' the top line means the tree loops back on itself.
                                        If Trim(outstring) = Trim(DList.Items(l).ToString) Then
                                            MsgBox("ERROR!  Circular BOM detected.  Remove '" & DisplayPN(instring) & "' from '" & DisplayPN(outstring) & "' BOM.")
                                            Return False
                                        End If

                                    Next

                                    PNList.Items.Add("  " & outstring)
                                Else
                                    Exit For
                                End If

                            Next
                        Next
                    Else
                        ' A top line with no parents is complete. It and its indented block are
                        ' copied with a "~" prefix so later passes keep them unchanged.
                        PNList.Items.Add("~" & instring)
                        'i is previous line, k is the following.
                        For k = i + 1 To outlist.Items.Count - 1
                            outstring = outlist.Items(k).ToString
                            If Left(outstring, 1) = " " And (InStr(outstring, "~") = 0) Then
                                PNList.Items.Add("~" & outstring)
                            Else
                                Exit For
                            End If
                        Next
                    End If

                End If
            Next

            ' When no top line found a parent, outlist already holds the final trees. PNList is
            ' discarded, so "~" marks only lines finished in earlier passes.
            If Not loopagain Then
                Exit Do
            End If

            ' Removes every line not starting with "~". After each RemoveAt the scan restarts from
            ' index 0, because later indexes have shifted. Finished trees stay first, and the new
            ' pass is appended after them.
            Do
                For i = 0 To outlist.Items.Count - 1
                    If Not (Left(outlist.Items(i).ToString, 1) = "~") Then
                        outlist.Items.RemoveAt(i)
                        Continue Do
                    End If
                Next
                Exit Do
            Loop
            For i = 0 To PNList.Items.Count - 1
                outlist.Items.Add(PNList.Items(i))
            Next
        Loop

        Dim tpnstring, tqty As String


        ' For example, with A used in B and C and C used in D, the list ends as [B, "  A", D, "
        ' C", "    A"]. The first two lines lose their "~" here.
        For i = 0 To outlist.Items.Count - 1

            instring = outlist.Items(i).ToString
            If Left(instring, 1) = "~" Then
                VB6.SetItemString(outlist, i, GetRightOf(instring, "~"))
            End If
            instring = outlist.Items(i).ToString
            ' The description is appended after a TB, so the later GetLineArg calls see the part
            ' number as argument 1.
            If withdesc Then ' keep the withdesc flag in case have have to do this in the sub assy BOM as well.
                VB6.SetItemString(outlist, i, instring & TB & ReturnDescription(Trim(instring)))
            End If


            tpnstring = Trim(GetLineArg(outlist.Items(i).ToString, 1))
            tqty = GetLineArg(outlist.Items(i).ToString, 2)
            testforeco(tpnstring)

            If opeco Then
                ' The indent is rebuilt as GetIndents(line) copies of Chr(VIEW_BACKLOG). The line
                ' becomes part number, "~", revsepform, the revision of newkey, then TB and the
                ' quantity. Any description on the line is dropped.
                VB6.SetItemString(outlist, i, (New String(Chr(VIEW_BACKLOG), GetIndents(outlist.Items(i).ToString))) & tpnstring & "~" & revsepform & GetPNRev(newkey) & TB & tqty)
            End If

        Next

        outlist.Refresh()

        Return True

    End Function
    ''' <summary>
    ''' Rewrites an existing pass file. Each character's code is raised by 119, and the file is
    ''' written as Unicode. wfltype is the StreamWriter append flag. If the file does not exist,
    ''' nothing is written.
    ''' </summary>
    Public Sub WritePassFileList(ByRef infile As String, ByRef inlist As ListBox, ByRef wfltype As Boolean)

        On Error Resume Next
        Dim i As Integer
        Dim ii As Integer

        Dim instring As String
        Dim tempstring As String

        Dim dbs As String

        If File.Exists(infile) Then
            ' The file is kept hidden between writes, so the attribute is cleared before opening
            ' it and set again afterwards.
            SetAttr(infile, FileAttribute.Normal)
        Else
            Exit Sub
        End If

        'exit here if file doesn't exist

        Dim objwriteout As StreamWriter = New StreamWriter(infile, wfltype, System.Text.Encoding.Unicode)

        Using (objwriteout)

            For i = 0 To inlist.Items.Count - 1

                instring = inlist.Items(i).ToString

                tempstring = ""

                For ii = 1 To Len(instring)
                    ' MakePassLine uses the same shift, so GetPassLine and LoadPassfile can read
                    ' the lines back.
                    tempstring = tempstring & ChrW(AscW(Mid(instring, ii, 1)) + 119)
                Next

                objwriteout.WriteLine(tempstring)

            Next

            objwriteout.Close()

        End Using

        SetAttr(infile, FileAttribute.Hidden)

        ' Only writes to CONFIG\WRKSTN2.PSW are spread to the other databases listed in
        ' dblist.dat.
        If File.Exists(NetworkDrive & "CONFIG\dblist.dat") Then

            If InStr(infile, "CONFIG\WRKSTN2.PSW") > 0 Then

                LoadfiletoList((NetworkDrive & "CONFIG\dblist.dat"), frmNull.lstDBs)

                For i = 0 To frmNull.lstDBs.Items.Count - 1

                    instring = frmNull.lstDBs.Items(i).ToString
                    ' Argument 2 of each dblist line is a database root path, uppercased. The name
                    ' SAMPLE maps to the local SAMPLEDB folder.
                    dbs = Trim(UCase((GetLineArg(instring, 2))))
                    If dbs = "SAMPLE" Then
                        dbs = LocalDataPath & "SAMPLEDB\"
                    End If

                    ' The network drive holds the master copy and is not copied onto itself.
                    If Not (dbs = Trim(UCase(NetworkDrive))) Then

                        ' The copy runs only when the target is missing or its modified date
                        ' differs from the master's. The target is unhidden first so File.Copy can
                        ' overwrite it, then hidden again.
                        If (Not File.Exists(dbs & "CONFIG\WRKSTN2.PSW")) Or Not (GetFileDateModified(dbs & "CONFIG\WRKSTN2.PSW") = GetFileDateModified(NetworkDrive & "CONFIG\WRKSTN2.PSW")) Then
                            SetAttr(dbs & "CONFIG\WRKSTN2.PSW", FileAttribute.Normal)
                            File.Copy(NetworkDrive & "CONFIG\WRKSTN2.PSW", dbs & "CONFIG\WRKSTN2.PSW", True)
                            SetAttr(dbs & "CONFIG\WRKSTN2.PSW", FileAttribute.Hidden)
                        End If
                    End If
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Writes one line with the same +119 shift as WritePassFileList. Unlike that method, it
    ''' creates the file when it is missing. wfltype chooses between append and overwrite.
    ''' </summary>
    Public Sub WritePassFileLine(ByRef infile As String, ByRef inline As String, ByRef wfltype As Boolean)

        On Error Resume Next

        Dim i As Integer

        Dim tempstring As String

        Dim instr1 As String

        instr1 = inline

        If File.Exists(infile) Then
            SetAttr(infile, FileAttribute.Normal)
        End If

        Dim objwriteout As StreamWriter = New StreamWriter(infile, wfltype, System.Text.Encoding.Unicode)

        Using (objwriteout)

            tempstring = ""

            For i = 1 To Len(instr1)
                tempstring = tempstring & ChrW(AscW(Mid(instr1, i, 1)) + 119)
            Next

            objwriteout.WriteLine(tempstring)

            objwriteout.Close()

        End Using

        SetAttr(infile, FileAttribute.Hidden)

    End Sub
    ''' <summary>
    ''' Shifts each character code up by 119, giving the form that GetPassLine and LoadPassfile
    ''' undo. A code too large for ChrW after the shift raises an error. On Error Resume Next skips
    ''' that concatenation, so the character is left out.
    ''' </summary>
    Public Function MakePassLine(ByRef inline As String) As String

        On Error Resume Next

        Dim i As Integer

        MakePassLine = ""

        For i = 1 To Len(inline)
            MakePassLine = MakePassLine & ChrW(AscW(Mid(inline, i, 1)) + 119)
        Next

    End Function
    ''' <summary>
    ''' Undoes the +119 shift. Characters whose code is below 119 are kept unchanged, so text that
    ''' was never shifted passes through.
    ''' </summary>
    Public Function GetPassLine(ByRef inline As String) As String

        On Error Resume Next

        Dim i As Integer

        Dim t As Integer

        GetPassLine = ""

        For i = 1 To Len(inline)
            t = AscW(Mid(inline, i, 1))
            If t >= 119 Then
                GetPassLine = GetPassLine & ChrW(t - 119)
            Else
                GetPassLine = GetPassLine & ChrW(t)
            End If
        Next

    End Function
    ''' <summary>
    ''' Clips the check box to a region 4 pixels in from every edge, hiding its outer border.
    ''' RaiseButton restores the full region.
    ''' </summary>
    Public Sub FlattenButton(ByRef inbut As CheckBox)

        On Error Resume Next

        Dim v As IntPtr

        v = inbut.Handle

        ' SetWindowRgn takes the region created here. The last argument asks the window to redraw.
        ADVAPI32.SetWindowRgn(v.ToInt32, ADVAPI32.CreateRectRgn(4, 4, inbut.Width - 4, inbut.Height - 4), True)

    End Sub
    Public Sub RaiseButton(ByRef inbut As CheckBox)

        On Error Resume Next

        Dim v As IntPtr

        v = inbut.Handle

        ' The region is the whole control again, undoing FlattenButton.
        ADVAPI32.SetWindowRgn(v.ToInt32, ADVAPI32.CreateRectRgn(0, 0, inbut.Width, inbut.Height), True)

    End Sub
    ''' <summary>
    ''' Loads a Unicode pass file written by WritePassFileList or WritePassFileLine into inctl,
    ''' lowering each character code by 119. The list is cleared before the existence check, so a
    ''' missing file leaves it empty and returns False.
    ''' </summary>
    Public Function LoadPassfile(ByRef infile As String, ByRef inctl As System.Windows.Forms.ListBox) As Boolean

        inctl.Items.Clear()

        Dim i As Integer

        Dim tempstring As String
        Dim instring As String

        LoadPassfile = False

        If Not IO.File.Exists(infile) Then Exit Function

        Dim objr As FileIO.TextFieldParser = New FileIO.TextFieldParser(infile, System.Text.Encoding.Unicode)

        Using (objr)
            Do While Not objr.EndOfData
                Try
                    tempstring = ""
                    instring = objr.ReadLine 'get the text line
                    For i = 1 To Len(instring)
                        tempstring = tempstring & ChrW(AscW(Mid(instring, i, 1)) - 119) 'decode
                    Next i
                    inctl.Items.Add(tempstring)
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    ' Returns False and keeps the lines already added.
                    Exit Function
                End Try
            Loop
        End Using

        LoadPassfile = True

    End Function

    ''' <summary>
    ''' Reads an older pass file character by character through the legacy file functions. It
    ''' decodes with Asc, not AscW, minus 119. It returns True once the file exists, even if reading
    ''' later fails.
    ''' </summary>
    Public Function LoadOldPassfile(ByRef infile As String, ByRef inctl As System.Windows.Forms.ListBox) As Boolean

        On Error Resume Next

        inctl.Items.Clear()

        Dim i As Integer
        Dim ii As Integer
        Dim t As String
        Dim s As String

        LoadOldPassfile = False

        If Not File.Exists(infile) Then Exit Function

        LoadOldPassfile = True

        i = FreeFile()

        FileOpen(i, infile, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

        Do While Not EOF(i)
            s = ""
            ' A line ends at CR, and LF characters are dropped. A line longer than 1000 characters
            ' is split into parts, one item per part. A character read at end of file is not
            ' added.
            For ii = 1 To 1000 'this loop is a failsafe.
                t = InputString(i, 1)
                If EOF(i) Then Exit For
                If t = CR Then Exit For
                If t <> LF Then
                    s = s & ChrW(Asc(t) - 119)
                End If
            Next
            ' Empty lines and lines starting with ";" are not added.
            If Len(s) > 0 And Not (Left(s, 1) = ";") Then inctl.Items.Add(s)
        Loop

        FileClose(i)

    End Function

    ''' <summary>
    ''' Lists the names of EXE files, then HTM files, found directly in inpath. If the folder does
    ''' not exist, the list keeps its old contents.
    ''' </summary>
    Sub Loaddirexeclist(ByRef inpath As String, ByRef inctl As System.Windows.Forms.ListBox)

        On Error Resume Next

        Dim tstr As String

        If Not IO.Directory.Exists(inpath) Then Exit Sub

        inctl.Items.Clear()

        For Each tstr In My.Computer.FileSystem.GetFiles( _
                    inpath, FileIO.SearchOption.SearchTopLevelOnly, "*.EXE")
            ' getfilefrompath reduces each full path to its file name.
            inctl.Items.Add(getfilefrompath(tstr))
        Next

        For Each tstr In My.Computer.FileSystem.GetFiles( _
                    inpath, FileIO.SearchOption.SearchTopLevelOnly, "*.HTM")
            inctl.Items.Add(getfilefrompath(tstr))
        Next

    End Sub

    ''' <summary>
    ''' Fills inctl with the raw lines of infile. It returns False if the file is missing or a
    ''' MalformedLineException occurs. The goto skips the success assignment and keeps the lines
    ''' read so far.
    ''' </summary>
    Public Function LoadfiletoList(ByRef infile As String, ByRef inctl As System.Windows.Forms.ListBox) As Boolean

        inctl.Items.Clear()

        LoadfiletoList = False

        If Not File.Exists(infile) Then Exit Function

        Dim objr As FileIO.TextFieldParser = New FileIO.TextFieldParser(infile)

        Using (objr)
            Do While Not objr.EndOfData
                Try
                    inctl.Items.Add(objr.ReadLine)
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    GoTo làm_lại_rồi
                End Try
            Loop
        End Using
        LoadfiletoList = True
Làm_lại_rồi:
    End Function
    ''' <summary>
    ''' Same as LoadfiletoList, except the list is not cleared, so the lines are added after the
    ''' existing items.
    ''' </summary>
    Public Function LoadfiletoListAppend(ByRef infile As String, ByRef inctl As System.Windows.Forms.ListBox) As Boolean

        LoadfiletoListAppend = False

        If Not File.Exists(infile) Then Exit Function

        Dim objr As FileIO.TextFieldParser = New FileIO.TextFieldParser(infile)

        Using (objr)
            Do While Not objr.EndOfData
                Try
                    inctl.Items.Add(objr.ReadLine)
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    GoTo làm_lại_rồi
                End Try
            Loop
        End Using
        LoadfiletoListAppend = True
Làm_lại_rồi:
    End Function
    ''' <summary>
    ''' Trims each line and skips lines that are blank after trimming.
    ''' </summary>
    Public Function LoadfiletoListTrim(ByRef infile As String, ByRef inctl As System.Windows.Forms.ListBox) As Boolean

        inctl.Items.Clear()

        Dim tempstring As String

        LoadfiletoListTrim = False

        If Not File.Exists(infile) Then Exit Function

        Dim objr As FileIO.TextFieldParser = New FileIO.TextFieldParser(infile)

        Using (objr)
            Do While Not objr.EndOfData
                Try
                    tempstring = Trim(objr.ReadLine)
                    If Not tempstring = "" Then
                        inctl.Items.Add(tempstring)
                    End If
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    GoTo làm_lại_rồi
                End Try
            Loop
        End Using
        LoadfiletoListTrim = True
Làm_lại_rồi:
    End Function
    ''' <summary>
    ''' Adds only argument 1 of each line, as returned by GetLineArg, to the combo box.
    ''' </summary>
    Public Function Loadfiletocombo(ByRef infile As String, ByRef inctl As System.Windows.Forms.ComboBox) As Boolean

        inctl.Items.Clear()

        Loadfiletocombo = False

        If Not File.Exists(infile) Then Exit Function

        Dim objr As FileIO.TextFieldParser = New FileIO.TextFieldParser(infile)

        Using (objr)
            Do While Not objr.EndOfData
                Try
                    inctl.Items.Add(GetLineArg(objr.ReadLine, 1))
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    Loadfiletocombo = False
                    GoTo làm_lại_rồi
                End Try
            Loop
        End Using
        Loadfiletocombo = True
Làm_lại_rồi:
    End Function
    ''' <summary>
    ''' Reads lines the same way as LoadfiletoList.
    ''' </summary>
    Public Function LoadfileZeroLen(ByRef infile As String, ByRef inctl As System.Windows.Forms.ListBox) As Boolean

        inctl.Items.Clear()

        LoadfileZeroLen = False

        If Not File.Exists(infile) Then Exit Function

        Dim objr As FileIO.TextFieldParser = New FileIO.TextFieldParser(infile)

        Using (objr)
            Do While Not objr.EndOfData
                Try
                    inctl.Items.Add(objr.ReadLine)
                Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    LoadfileZeroLen = False
                    GoTo làm_lại_rồi
                End Try
            Loop
        End Using
        LoadfileZeroLen = True
Làm_lại_rồi:
    End Function
    ''' <summary>
    ''' Writes the list to the BOM file for pn at NetworkDrive &amp; BOMPath &amp; name &amp;
    ''' BOMPattern. With wfltype as the append flag, it can add to or replace that file.
    ''' </summary>
    Public Sub WriteBOMFileList(ByRef pn As String, ByRef inlist As ListBox, ByRef wfltype As Boolean)

        On Error Resume Next

        Dim i As Integer

        Dim outstring As String

        If Trim(pn) = "" Then Exit Sub

        Dim newext As String
        Dim line1, line2 As String

        ' A "+update" name converts only the part before the suffix, then puts the suffix back.
        ' The update BOM gets its own file next to the main one.
        If InStr(pn, "+update") > 0 Then

            line1 = GetLeftOf(pn, "+update")
            newext = ConverToDocPN(line1) & "+update"
        Else
            newext = ConverToDocPN(pn)
        End If

        Dim objwriteout As StreamWriter = New StreamWriter(NetworkDrive & BOMPath & newext & BOMPattern, wfltype, System.Text.Encoding.Unicode)

        Using (objwriteout)
            For i = 0 To inlist.Items.Count - 1

                line2 = inlist.Items(i).ToString
                ' The text before TB is passed through ConverToDocPN. The text after TB is written
                ' unchanged.
                line1 = GetLeftOf(line2, TB)
                line2 = inlist.Items(i).ToString
                outstring = GetRightOf(line2, TB)
                objwriteout.WriteLine(ConverToDocPN(line1) & TB & outstring)
            Next
            objwriteout.Close()
        End Using

    End Sub

    ''' <summary>
    ''' Writes a BOM file from grid rows, with the file named the same way as in WriteBOMFileList.
    ''' </summary>
    Public Sub WriteBOMFileGrid(ByRef pn As String, ByRef ingrid As DataGridView, ByRef wfltype As Boolean)

        On Error Resume Next

        Dim i As Integer

        Dim instring As String
        Dim outstring As String

        Dim newline As String

        If Trim(pn) = "" Then Exit Sub

        Dim newext As String
        Dim c As String

        If InStr(pn, "+update") > 0 Then

            c = GetLeftOf(pn, "+update")
            newext = ConverToDocPN(c) & "+update"
        Else
            newext = ConverToDocPN(pn)
        End If

        Dim objwriteout As StreamWriter = New StreamWriter(NetworkDrive & BOMPath & newext & BOMPattern, wfltype, System.Text.Encoding.Unicode)

        Using (objwriteout)
            For i = 0 To ingrid.Rows.Count - 1
                ' The grid's blank new-entry row holds no data and is skipped.
                If ingrid.Rows(i).IsNewRow Then Continue For
                ' newext is reused to hold the column 6 part number of each row. Columns 6, 3 and
                ' 5 are written in that order, separated by TB.
                newext = Convert.ToString(ingrid.Rows(i).Cells(6).Value)
                instring = Trim(Convert.ToString(ingrid.Rows(i).Cells(3).Value))
                ' Only the text in column 3 before the first space is written. For example, "4 EA"
                ' becomes "4".
                If InStr(instring, " ") > 0 Then
                    c = " "
                    instring = GetLeftOf(instring, c)
                End If
                outstring = Convert.ToString(ingrid.Rows(i).Cells(5).Value)
                newline = ConverToDocPN(newext) & TB & instring & TB & outstring
                objwriteout.WriteLine(newline)
            Next
            objwriteout.Close()
        End Using

    End Sub

End Module
