Partial Module PDM1

    Public StdPrfxSepChar As String 'Prefix separator-char '+' , '-', ' '
    Public StdRevSepChar As String 'Revision separator-char '+' , '-', ' '

    Function WriteFileListVerbose(ByRef infile As String, ByRef inlist As ListBox, ByRef wfltype As Boolean) As Boolean
        'inlist is a partlist Listbox
        'write the contents of inlist to infile
        'wfltype = True -> append to infile
        'wfltype = False -> overwrite infile
        'used for logfile
        'uses StreamWriter

        Dim sw As IO.StreamWriter
        'connect the handle to the file in system
        On Error GoTo errorfound
        ' Appending to a file written in another encoding would mix encodings in one file.
        sw = New IO.StreamWriter(infile, wfltype, System.Text.Encoding.Unicode) ' support  Chinese and Japanese characters
        Using sw
            Dim i As Integer
            For i = 0 To inlist.Items.Count - 1
                sw.WriteLine(inlist.Items.Item(i))
            Next
            sw.Close()
        End Using
        ' Any error, including failing to open the file, shows a message and returns False.
        WriteFileListVerbose = True
        Exit Function
errorfound:
        MsgBox(Err.Description)
        WriteFileListVerbose = False
        Exit Function
    End Function

    Sub WriteFileGridData(ByRef infile As String, ByRef ingrid As DataGridView, ByRef wfltype As Boolean)
        'ingrid is a data grid
        'write the contents of ingrid to infile, one tab separated line per row
        'wfltype = True -> append to infile
        'wfltype = False -> overwrite infile
        'uses StreamWriter

        Dim sw As IO.StreamWriter
        Dim templine As String, i As Integer, j As Integer 'i is an index
        'connect the handle to the file in system
        On Error Resume Next
        sw = New IO.StreamWriter(infile, wfltype, System.Text.Encoding.Unicode) ' support  Chinese and Japanese characters


        Using sw
            For i = 0 To ingrid.Rows.Count - 1
                templine = ""
                For j = 0 To ingrid.Columns.Count - 1
                    ' A cell whose Value is Nothing is written as an empty string, so the later
                    ' cells of the row keep their columns.
                    templine = templine & TB & Convert.ToString(ingrid.Rows(i).Cells(j).Value)
                Next j
                ' Every cell is written with a leading TB, so the first one is stripped: cells
                ' "A","B" give TB & "A" & TB & "B", which becomes "A" & TB & "B".
                If Left(templine, 1) = TB Then templine = Right(templine, Len(templine) - 1)
                sw.WriteLine(templine)
            Next i
            sw.Close()
        End Using
    End Sub

    Sub WriteHTMFileList(ByRef infile As String, ByRef inlist As ListBox, ByRef wfltype As Boolean)
        'inlist is a partlist Listbox
        'write the contents of inlist to infile, each line enclosed in <pre> tags
        'wfltype = True -> append to infile
        'wfltype = False -> overwrite infile
        'uses StreamWriter

        Dim sw As IO.StreamWriter
        Dim i As Integer 'i is an index
        'connect the handle to the file in system
        On Error GoTo errorfound
        ' Any failure, including the file not opening, shows a message and ends the write.
        sw = New IO.StreamWriter(infile, wfltype, System.Text.Encoding.Unicode) ' support  Chinese and Japanese characters
        Using sw
            For i = 0 To inlist.Items.Count - 1
                sw.WriteLine("<pre>" & inlist.Items.Item(i).ToString & "</pre>")
            Next
            sw.Close()
        End Using
        Exit Sub
errorfound:
        MsgBox(Err.Description)
    End Sub
    Sub WritePartFileList(ByRef prfx As String, ByRef inlist As ListBox, ByRef wfltype As Boolean)
        'inlist is a partlist Listbox
        'write the contents of inlist to the parts file of prfx
        'wfltype = True -> append to the file
        'wfltype = False -> overwrite the file
        'uses StreamWriter

        Dim sw As IO.StreamWriter
        Dim j As Integer
        'connect the handle to the file in system
        On Error GoTo errorfound
        ' NetworkDrive must end with "\": "X:\" and prefix "ABC" give "X:\parts\ABC.DAT".
        sw = New IO.StreamWriter(NetworkDrive & PartsPath & prfx & ".DAT", wfltype, System.Text.Encoding.Unicode) ' support  Chinese and Japanese characters
        Using sw
            For j = 0 To inlist.Items.Count - 1
                ' The text before TB is turned into the document part number and the text after it
                ' is kept as it is.
                sw.WriteLine(ConverToDocPN(GetLeftOf(inlist.Items.Item(j).ToString, TB)) & TB & GetRightOf(inlist.Items.Item(j).ToString, TB))
            Next
            sw.Close()
        End Using
        Exit Sub
errorfound:
        MsgBox(Err.Description)

    End Sub

    Function getapp(ByRef Index As Short) As Short
        'determine the label of the tabulator
        'used for status
        'Index identifies the doc

        On Error Resume Next
        getapp = 0
        ' An Index outside doccaption or doc raises an error that Resume Next skips, leaving 0.
        If doccaption(Index) = doc(Index, 1, 2) Then getapp = 1

    End Function

    Function makenewtarget(ByRef Index As Integer, ByRef appid As Integer, ByRef key As String, ByRef newext As String) As String
        'create the content of the target 
        'newext is extension including *
        'Index is the document identifier
        'appi is the application that is going to manipulate the document
        'key is the Prx and revision directive coming from the partspecifier of the primary channel
        'uses getPNroot , getDocFileName , getpath

        On Error Resume Next
        Dim creationdir As String
        Dim ppn As String, tpath As String
        makenewtarget = ""
        ppn = key
        creationdir = getpath(Index, appid, key)
        ' RPNfile names the file after the root part number rather than the full key.
        If doc(Index, appid, 4) = "RPNfile" Then
            ppn = GetPNRoot(key)
        End If
        ppn = GetDocFileName(ppn, Index, appid)

        If ppn = "" Or creationdir = "" Then Exit Function
        ' Directory types return the folder only, and newext is ignored.
        If doc(Index, appid, 4) = "RPNdir" Or doc(Index, appid, 4) = "FPNdir" Then
            tpath = creationdir
        Else
            ' The pieces are joined with nothing between them, so newext must carry its own dot.
            tpath = creationdir & ppn & newext
        End If

        makenewtarget = tpath
    End Function


    Function getpath(ByRef Index As Integer, ByRef appid As Integer, ByRef key As String) As String
        'produces the path for whatever is defined in doc part in terms of key
        'Index is the document identifier
        'appi is the application that is going to manipulate the document
        'key is the Prx and revision directive coming from the partspecifier of the primary channel
        'uses getpnprfx and GetPNBody, getPNRev
        'returns an absolute path ended by "\", globalpath is accounted for
        ' Note with FPN based FILE, if key has a non empty revision, than a PRFX-REV directory is used

        On Error Resume Next
        Dim prfx As String
        Dim body As String
        Dim rev As String
        Dim safeprfx As String
        'SAFEPRFX may differ from prfx when wildcards were expanded

        getpath = ""
        prfx = ""
        body = ""
        rev = ""
        safeprfx = "" 'prepare for prfx/wildcard mismatch case

        If key <> "DEF" Then
            prfx = GetPNPrfx(key) : body = GetPNBody(key) : rev = GetPNRev(key)
        Else
            prfx = "DEF" : body = "DEF" : rev = ""
        End If

        safeprfx = prfx

        ' An empty prefix or body yields "" before any lookup in doc, so callers must treat "" as
        ' no path.
        If prfx = "" Or body = "" Then Exit Function

        'generates the path 
        If doc(Index, appid, 4) = "FPNfile" Then
            getpath = doc(Index, appid, 3)
        ElseIf doc(Index, appid, 4) = "FPNfile-PRFX" Then 'create a subdirectory
            getpath = doc(Index, appid, 3) & safeprfx & "\"
        ElseIf doc(Index, appid, 4) = "FPNfile-ROOT" Then 'create a group directory for the entire family
            getpath = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & "\"
        ElseIf doc(Index, appid, 4) = "FPNfile-FULL" Then 'create a group directory for the entire family
            If rev <> "" Then
                ' With separators "-", base "docs\", key parts ABC, 123, B, this gives
                ' "docs\ABC-123-B\". Without a revision the folder is "docs\ABC-123\".
                getpath = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & StdRevSepChar & rev & "\"
            Else
                getpath = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & "\"
            End If
            'generates the path 
        ElseIf doc(Index, appid, 4) = "RPNfile" Then
            getpath = doc(Index, appid, 3)
        ElseIf doc(Index, appid, 4) = "RPNfile-PRFX" Then 'create a subdirectory
            getpath = doc(Index, appid, 3) & safeprfx & "\"
        ElseIf doc(Index, appid, 4) = "RPNfile-ROOT" Then 'create a group directory for the entire family
            getpath = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & "\"
        ElseIf doc(Index, appid, 4) = "RPNdir" Then
            getpath = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & "\"
        ElseIf doc(Index, appid, 4) = "FPNdir" Then
            If rev <> "" Then
                getpath = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & StdRevSepChar & rev & "\"
            Else
                getpath = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & "\"
            End If
        End If
        ' A layout type matching no branch leaves the path empty, and getabsolutepath then returns
        ' NetworkDrive alone.
        getpath = getabsolutepath(getpath)
    End Function

    Function getpathtrivial(ByRef Index As Integer, ByRef appid As Integer, ByRef key As String) As String
        'produces the path for whatever is defined in doc part in terms of key, IGNORE the +update sufix used for the search file list
        'Index is the document identifier
        'appi is the application that is going to manipulate the document
        'key is the Prx and revision directive coming from the partspecifier of the primary channel
        'uses getpnprfx and GetPNBody, getPNRev
        'returns an absolute path ended by "\", globalpath is accounted for
        ' Note with FPN based FILE, if key has a non empty revision, than a PRFX-REV directory is used

        On Error Resume Next
        Dim prfx As String
        Dim body As String
        Dim rev As String
        Dim safeprfx As String
        'SAFEPRFX may differ from prfx when wildcards were expanded

        Dim usekey As String
        usekey = key
        ' Only the text left of "+" is parsed, but the "DEF" test below still uses the full key.
        If InStr(usekey, "+", CompareMethod.Binary) > 0 Then usekey = GetLeftOf(usekey, "+")

        getpathtrivial = ""
        prfx = ""
        body = ""
        rev = ""
        safeprfx = "" 'prepare for prfx/wildcard mismatch case

        If key <> "DEF" Then
            prfx = GetPNPrfx(usekey) : body = GetPNBody(usekey) : rev = GetPNRev(usekey)
        Else
            prfx = "DEF" : body = "DEF" : rev = ""
        End If

        safeprfx = prfx

        If prfx = "" Or body = "" Then Exit Function

        'generates the path 
        If doc(Index, appid, 4) = "FPNfile" Then
            getpathtrivial = doc(Index, appid, 3)
        ElseIf doc(Index, appid, 4) = "FPNfile-PRFX" Then 'create a subdirectory
            getpathtrivial = doc(Index, appid, 3) & safeprfx & "\"
        ElseIf doc(Index, appid, 4) = "FPNfile-ROOT" Then 'create a group directory for the entire family
            getpathtrivial = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & "\"
        ElseIf doc(Index, appid, 4) = "FPNfile-FULL" Then 'create a group directory for the entire family
            If rev <> "" Then
                ' The folder gets "+update" here, unlike in getpath, so the two functions give
                ' different folders for the same key with a revision.
                getpathtrivial = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & StdRevSepChar & rev & "+update\"
            Else
                getpathtrivial = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & "\"
            End If
            'generates the path 
        ElseIf doc(Index, appid, 4) = "RPNfile" Then
            getpathtrivial = doc(Index, appid, 3)
        ElseIf doc(Index, appid, 4) = "RPNfile-PRFX" Then 'create a subdirectory
            getpathtrivial = doc(Index, appid, 3) & safeprfx & "\"
        ElseIf doc(Index, appid, 4) = "RPNfile-ROOT" Then 'create a group directory for the entire family
            getpathtrivial = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & "\"
        ElseIf doc(Index, appid, 4) = "RPNdir" Then
            getpathtrivial = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & "\"
        ElseIf doc(Index, appid, 4) = "FPNdir" Then
            If rev <> "" Then
                getpathtrivial = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & StdRevSepChar & rev & "+update\"
            Else
                getpathtrivial = doc(Index, appid, 3) & safeprfx & StdPrfxSepChar & body & "\"
            End If
        End If
        getpathtrivial = getabsolutepath(getpathtrivial)
    End Function

    Function getfilefrompath(ByRef inpath As String) As String
        'extract the filename from inpath
        On Error Resume Next
        Dim path As String
        path = UCase(inpath)

        Dim i As Integer
        ' Mono gives paths with "/", which Windows also accepts as a separator.
        i = InStrRev(Replace(path, "/", "\"), "\")
        ' The name comes back upper-cased: "C:\a\b.txt" gives "B.TXT".
        If i = 0 Then getfilefrompath = path : Exit Function

        Return Right(path, Len(path) - i)

    End Function

    Function getpathfromfile(ByRef infile As String) As String
        'extract the path from infile
        On Error Resume Next
        Dim path, filename As String
        'extract the filename from path
        path = infile
        filename = getfilefrompath(path)
        ' Only lengths are compared here because getfilefrompath upper-cases its result. The path
        ' keeps its case: "C:\a\b.txt" gives "C:\a\". A path with no "\" comes back whole.
        If Len(filename) < Len(path) Then path = Left(path, Len(path) - Len(filename))
        Return path
    End Function

    Function getabsolutepath(ByRef inpath As String) As String
        'return the inpath as absolute path, if it is not use a global path to address it

        On Error Resume Next
        'convert local path in global path
        getabsolutepath = inpath

        ' The drive letter form and a UNC path count as absolute. Any other input, including
        ' an empty string, gets NetworkDrive put in front of it.
        If Mid(inpath, 2, 1) = ":" Or Left(inpath, 2) = "\\" Then 'already absolute address
        Else
            getabsolutepath = NetworkDrive & inpath
        End If
    End Function

End Module
