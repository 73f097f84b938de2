' Part-number lookup and string helpers for a parts master list. ReturnDescription and
' ReturnStatus trim a key and, when IncludeRev is False and the key carries a revision, swap it
' for the latest revision of its root before reading the part's record. GetDescription scans a
' per-prefix .DAT file under NetworkDrive + PartsPath for a tab-terminated key and passes the
' matching line to LoadKey. The other routines count substrings, strip extensions, cap
' descriptions and split "~" revision ranges, reading the shared length settings declared below.
Imports Microsoft.VisualBasic.FileIO

Partial Module PDM1


    Public Const PartsPath As String = "parts\"
    
    ''' <summary>
    ''' When False, lookups redirect revised part numbers to the latest revision of their root.
    ''' </summary>
    Public IncludeRev As Boolean
    Public minpnlen As Integer
    Public prfxlen As Integer
    Public revcharlen As Integer


    Public CurrentKey As String
    Public CurrentDescription As String

    'DEFINE STANDARD FUNCTIONS
    Public Function InstrQty(ByRef inputtext As String, ByRef inputcompare As String) As Integer


        On Error Resume Next
        Dim mymsg As Integer
        Dim textin As String
        Dim comparetext As String
        Dim strQty As Integer

        textin = inputtext

        comparetext = inputcompare

        strQty = 0

        mymsg = InStr(textin, comparetext, CompareMethod.Binary)


        Do While mymsg > 0
            textin = Right(textin, Len(textin) - InStr(textin, comparetext, CompareMethod.Binary))
            strQty = strQty + 1

            mymsg = InStr(textin, comparetext, CompareMethod.Binary)

        Loop

        InstrQty = strQty

    End Function


    Public Function ReturnDescription(ByRef key As String) As String

        On Error Resume Next
        Dim fnd As String
        ReturnDescription = ""
        Dim findkey As String
        findkey = Trim(key)
        ' Only revised keys are redirected. A bare root is looked up as given.
        If IncludeRev = False And IsRevdPN(findkey) Then
            Dim findroot As String
            findroot = GetPNRoot(findkey)
            findkey = GetLatestRevPN(findroot)
        End If

        fnd = GetPnInfo(findkey)
        ' An empty record means the part was not found, so the result stays "".
        If fnd <> "" Then
            ReturnDescription = GetPartsLineDesc(fnd)
        End If

    End Function

    Public Function ReturnStatus(ByRef key As String) As String

        On Error Resume Next
        Dim fnd As String
        ReturnStatus = ""
        Dim findkey As String
        findkey = Trim(key)
        If IncludeRev = False And IsRevdPN(findkey) Then
            Dim findroot As String
            findroot = GetPNRoot(findkey)
            findkey = GetLatestRevPN(findroot)
        End If

        fnd = GetPnInfo(findkey)
        If fnd <> "" Then
            ReturnStatus = GetPartsLineStatus(fnd)
        End If

    End Function

    ''' <summary>
    ''' Walks from the end and takes every "." that has fewer than 7 characters after it, counted to
    ''' the end of the whole string, so the leftmost such dot wins: "archive.tar.gz" becomes
    ''' "archive".
    ''' </summary>
    Public Function GetFileWithoutExtension(ByRef tfile As String) As String

        On Error Resume Next
        Dim fnl As Integer

        fnl = Len(tfile)

        GetFileWithoutExtension = tfile


        For pdloc As Integer = fnl To 1 Step -1
            If Mid(tfile, pdloc, 1) = "." Then
                If (Len(tfile) - pdloc) < 7 Then
                    ' Changing the loop variable here also makes the next pass skip the character
                    ' just before the dot.
                    pdloc = pdloc - 1
                    If pdloc > 0 Then
                        GetFileWithoutExtension = Left(tfile, pdloc)
                    End If
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Caps text at 60 characters, so a 75-character description keeps its first 60.
    ''' </summary>
    Public Function SetDescLen(ByRef tdesc As String) As String


        On Error Resume Next

        SetDescLen = tdesc

        If Len(SetDescLen) > 60 Then
            SetDescLen = Left(SetDescLen, 60)
        End If

    End Function

    Public Sub GetDescription(ByRef key As String)

        Dim skey As String
        Dim pnprfx As String
        skey = key

        If Trim(skey) = "" Then
            CurrentKey = ""
            CurrentDescription = ""
            Exit Sub
        End If

        ' Only the text before the first tab is used as the key.
        If InStr(skey, TB, CompareMethod.Binary) Then
            skey = Left(skey, InStr(skey, TB, CompareMethod.Binary) - 1)
        End If

        ' Appending the tab makes the match exact, so key "123" cannot match a line for "1234".
        skey = skey + TB
        pnprfx = GetPNPrfx(skey)
        ' This message stays if the file is missing, no line matches, or a malformed line ends the
        ' scan.
        CurrentDescription = "Part not found in Master Parts List."

        If System.IO.File.Exists(NetworkDrive + PartsPath + pnprfx + ".DAT") = False Then
            Exit Sub
        End If

        Dim tline As String


        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(NetworkDrive + PartsPath + pnprfx + ".DAT")

            Do While MyReader.EndOfData = False
                Try
                    tline = MyReader.ReadLine

                    If Len(tline) > Len(skey) Then

                        tline = ConvertPartDataLine(tline)

                        If skey = Left(tline, Len(skey)) Then
                            LoadKey(tline)
                            Exit Sub
                        End If

                    End If


                Catch ex As MalformedLineException

                    Exit Sub
                End Try

            Loop


        End Using


    End Sub

    ''' <summary>
    ''' Returns the start of a "~" range, or the whole trimmed text when there is no "~".
    ''' </summary>
    Public Function GetBegrevFromStr(ByRef lststr As String) As String

        On Error Resume Next

        GetBegrevFromStr = ""

        If InStr(Trim(lststr), "~", CompareMethod.Binary) > 0 Then
            GetBegrevFromStr = GetLeftOf(Trim(lststr), "~")
        Else
            GetBegrevFromStr = Trim(lststr)
        End If

    End Function

    Public Function GetEndrevFromStr(ByRef lststr As String) As String

        On Error Resume Next
        Dim revstr As String
        Dim endstr As String

        GetEndrevFromStr = ""

        endstr = Trim(lststr)

        ' Anything from the first tab onward is ignored.
        If InStr(endstr, TB, CompareMethod.Binary) <> 0 Then
            endstr = GetLeftOf(endstr, TB)
        End If

        ' Without a "~" there is no end revision, so the result is "".
        If InStr(endstr, "~", CompareMethod.Binary) = 0 Then
            Exit Function
        End If

        GetEndrevFromStr = GetLeftOf(endstr, "~")

        ' An end marked with the separator plus "+" is reported as the start part number plus
        ' "+update".
        If InStr(endstr, revsepform & "+", CompareMethod.Binary) > 0 Then
            GetEndrevFromStr = GetEndrevFromStr & "+update"
            Exit Function
        End If

        GetEndrevFromStr = GetPNRoot(GetEndrevFromStr)

        ' Short revision codes are rebuilt as the start's root, the separator, and the last
        ' revcharlen characters. Longer ones append everything after "~".
        If revcharlen < 4 Then
            revstr = revsepform & Right(endstr, revcharlen)
            If InStr(revstr, revsepform & "+", CompareMethod.Binary) > 0 Then
                revstr = GetRightOf(endstr, "~" & revsepform)
            End If
            GetEndrevFromStr = GetEndrevFromStr & revstr
        Else
            revstr = GetRightOf(endstr, "~")
            GetEndrevFromStr = GetEndrevFromStr & revstr
        End If

    End Function

    Public Function getECOnewdesc(ByRef LineIn As String) As String

        On Error Resume Next
        Dim tecoline As String

        tecoline = LineIn

        getECOnewdesc = ""

        ' Lines shorter than prefix length + minimum part-number length + 4, or lines with no tab,
        ' give "". Otherwise the trimmed text after the first tab is returned.
        If Len(tecoline) < (prfxlen + minpnlen + 4) Then
            Exit Function
        End If

        If InStr(tecoline, TB, CompareMethod.Binary) = 0 Then
            Exit Function
        End If

        getECOnewdesc = Trim(Right(tecoline, Len(tecoline) - InStr(tecoline, TB, CompareMethod.Binary)))

    End Function


End Module
