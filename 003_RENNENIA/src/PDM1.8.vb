' Holds shared settings and helpers that work out the next alphabetic or numeric revision, load
' the per-document-type configuration table, title and centre forms, parse a key line, and append
' audit lines to log files. Both revision functions branch on the module-level revcharlen.
' Alphabetic revisions keep a fixed width for revcharlen 1 to 3, numeric ones only for 2 and 3,
' values 4 and 5 allow limited growth, and any other value lets a revision grow from one to three
' characters. LoadDocArray fills doc and docbyref from frmNull.lstFile, first loading that list
' from DOCS.CFG under NetworkDrive when the file exists. The three logging routines all write
' through WriteFileLine in append mode, and Logevent keeps PrevLogItem between calls. Every
' routine runs under On Error Resume Next, so failures are swallowed and never raised to the
' caller.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Partial Module PDM1
    ' This file contains the main modules that load and process PDM functions

    Public beginningrev As String  ' the beginning letter for an alpha revision
    ' this is usually a capital A for a capital character rev (ie 'A','B','C')
    ' it is sometimes set to the character '˛' after Z for extended rev set ('A','B'...'Y','Z','˛','A','˛˛','B'...)

    Public CmpnyNm As String
    ''' <summary>
    ''' Workstation name written into the login and logout lines by LogUser.
    ''' </summary>
    Public computername As String
    ''' <summary>
    ''' Built by initializeform and kept afterwards, so it holds the title prefix of the last form
    ''' initialised.
    ''' </summary>
    Public TitleText As String
    ''' <summary>
    ''' When empty, initializeform leaves the " on ..." part out of the title.
    ''' </summary>
    Public DBName As String
    ''' <summary>
    ''' Concatenation of action, document and key from the last line Logevent wrote, used to skip an
    ''' immediate repeat.
    ''' </summary>
    Public PrevLogItem As String

    ' doc array loading

    ' -----------------------------
    Public Function GetNextAlphaRev(ByRef inrev As String) As String
        ' returns the next alphabetic rev
        '    1 char  A to B
        '    2 char  Z to AA
        '    3 char  ZZ to AAA

        On Error Resume Next
        ' Default result, kept when no branch assigns a value (for example revcharlen 4 with a
        ' three-letter input) or when an error skips the assignment, as with an empty inrev, where
        ' Asc fails.
        GetNextAlphaRev = beginningrev
        Dim righter As String
        Dim secondletter As String
        Dim lefter As String

        ' Fixed single letter: only the character code is raised by one, with no wrap, so "C"
        ' gives "D".
        If revcharlen = 1 Then
            GetNextAlphaRev = Trim(Chr(Asc(inrev) + 1))
        ElseIf revcharlen = 2 Then
            ' Fixed two letters carry from the right: "AC" gives "AD", "AZ" gives "BA".
            righter = Microsoft.VisualBasic.Right(inrev, 1)
            secondletter = Microsoft.VisualBasic.Left(inrev, 1)
            If righter = "Z" Then
                secondletter = Trim(Chr(Asc(secondletter) + 1))
                righter = "A"
            Else
                righter = Trim(Chr(Asc(righter) + 1))
            End If
            GetNextAlphaRev = secondletter & righter
        ElseIf revcharlen = 3 Then
            righter = Microsoft.VisualBasic.Right(inrev, 1)
            secondletter = Microsoft.VisualBasic.Mid(inrev, 2, 1)
            lefter = Microsoft.VisualBasic.Left(inrev, 1)
            ' Fixed three letters carry twice: "ABC" gives "ABD", "ABZ" gives "ACA", "AZZ" gives
            ' "BAA".
            If righter = "Z" Then
                If secondletter = "Z" Then
                    lefter = Trim(Chr(Asc(lefter) + 1))
                    secondletter = "A"
                    righter = "A"
                Else
                    secondletter = Trim(Chr(Asc(secondletter) + 1))
                    righter = "A"
                End If
            Else
                righter = Trim(Chr(Asc(righter) + 1))
            End If
            GetNextAlphaRev = lefter & secondletter & righter
            '********************************************************
            ' special circumstances for limited proto use
            '********************************************************
        ElseIf revcharlen = 4 Then
            ' first, shift to an extended rev set
            If Len(inrev) = 1 Then
                ' With revcharlen 4 a single letter grows to two after Z ("Z" gives "AA"), and two
                ' letters then carry as in the fixed case; a longer input keeps beginningrev.
                If inrev = "Z" Then
                    GetNextAlphaRev = "AA"
                Else
                    GetNextAlphaRev = Trim(Chr(Asc(inrev) + 1))
                End If
            ElseIf Len(inrev) = 2 Then
                righter = Microsoft.VisualBasic.Right(inrev, 1)
                secondletter = Microsoft.VisualBasic.Left(inrev, 1)
                If righter = "Z" Then
                    secondletter = Trim(Chr(Asc(secondletter) + 1))
                    righter = "A"
                Else
                    righter = Trim(Chr(Asc(righter) + 1))
                End If
                GetNextAlphaRev = secondletter & righter
            End If
            '********************************************************
        ElseIf revcharlen = 5 Then
            ' first, shift to an extended rev set
            If Len(inrev) = 2 Then
                ' With revcharlen 5 revisions start at two letters and "ZZ" grows to "AAA"; a
                ' single-letter input matches no branch and keeps beginningrev.
                If inrev = "ZZ" Then
                    GetNextAlphaRev = "AAA"
                Else
                    righter = Microsoft.VisualBasic.Right(inrev, 1)
                    secondletter = Microsoft.VisualBasic.Left(inrev, 1)
                    If righter = "Z" Then
                        secondletter = Trim(Chr(Asc(secondletter) + 1))
                        righter = "A"
                    Else
                        righter = Trim(Chr(Asc(righter) + 1))
                    End If
                    GetNextAlphaRev = secondletter & righter
                End If
            ElseIf Len(inrev) = 3 Then
                righter = Microsoft.VisualBasic.Right(inrev, 1)
                secondletter = Microsoft.VisualBasic.Mid(inrev, 2, 1)
                lefter = Microsoft.VisualBasic.Left(inrev, 1)
                If righter = "Z" Then
                    If secondletter = "Z" Then
                        lefter = Trim(Chr(Asc(lefter) + 1))
                        secondletter = "A"
                        righter = "A"
                    Else
                        secondletter = Trim(Chr(Asc(secondletter) + 1))
                        righter = "A"
                    End If
                Else
                    righter = Trim(Chr(Asc(righter) + 1))
                End If
                GetNextAlphaRev = lefter & secondletter & righter
            End If
        Else
            ' Growing sequence for any other revcharlen: "Z" gives "AA", "ZZ" gives "AAA", and
            ' three letters carry as in the fixed case.
            If Len(inrev) = 1 Then
                If inrev = "Z" Then
                    GetNextAlphaRev = "AA"
                Else
                    GetNextAlphaRev = Trim(Chr(Asc(inrev) + 1))
                End If
            ElseIf Len(inrev) = 2 Then
                If inrev = "ZZ" Then
                    GetNextAlphaRev = "AAA"
                Else
                    righter = Microsoft.VisualBasic.Right(inrev, 1)
                    secondletter = Microsoft.VisualBasic.Left(inrev, 1)
                    If righter = "Z" Then
                        secondletter = Trim(Chr(Asc(secondletter) + 1))
                        righter = "A"
                    Else
                        righter = Trim(Chr(Asc(righter) + 1))
                    End If
                    GetNextAlphaRev = secondletter & righter
                End If
            ElseIf Len(inrev) = 3 Then
                righter = Microsoft.VisualBasic.Right(inrev, 1)
                secondletter = Microsoft.VisualBasic.Mid(inrev, 2, 1)
                lefter = Microsoft.VisualBasic.Left(inrev, 1)
                If righter = "Z" Then
                    If secondletter = "Z" Then
                        lefter = Trim(Chr(Asc(lefter) + 1))
                        secondletter = "A"
                        righter = "A"
                    Else
                        secondletter = Trim(Chr(Asc(secondletter) + 1))
                        righter = "A"
                    End If
                Else
                    righter = Trim(Chr(Asc(righter) + 1))
                End If
                GetNextAlphaRev = lefter & secondletter & righter
            End If
        End If
    End Function

    Public Function GetNextNumericRev(ByRef inrev As String) As String
        ' returns the next numbered rev
        ' 1 char   1 to 2
        ' 2 char   99 to 00
        ' 3 char   999 to 000
        On Error Resume Next

        Dim newrev As String

        ' Val reads the leading number, so an empty or non-numeric rev counts as 0 and gives 1;
        ' Str puts a leading space before a positive number, which Trim removes.
        newrev = Trim(Str(Val(inrev) + 1))

        If revcharlen = 2 Then
            ' Pads to two digits: "07" gives "08" and "1" gives "02".
            GetNextNumericRev = VB6.Format(newrev, "00")
        ElseIf revcharlen = 3 Then
            GetNextNumericRev = VB6.Format(newrev, "000")
            '********************************************************
            ' special circumstances for limited proto use
            '********************************************************
        ElseIf revcharlen = 4 Then
            ' With revcharlen 4 a revision stays one digit up to 9, then two digits; once the next
            ' value reaches 100 the result is held at "99".
            If Val(newrev) < 10 Then '    single digit
                GetNextNumericRev = VB6.Format(newrev, "0")
            Else
                If Val(newrev) < 100 Then '    double digit
                    GetNextNumericRev = VB6.Format(newrev, "00")
                Else '    ????????  if this breaks, PDM is not working right
                    GetNextNumericRev = "99"
                End If
            End If
        ElseIf revcharlen = 5 Then
            ' With revcharlen 5 a revision is at least two digits ("5" gives "06"), three digits
            ' from 100, and is held at "999" once the next value reaches 1000.
            If Val(newrev) < 100 Then '    double digit
                GetNextNumericRev = VB6.Format(newrev, "00")
            Else
                If Val(newrev) < 1000 Then '    triple digit
                    GetNextNumericRev = VB6.Format(newrev, "000")
                Else '    ????????  if this breaks, PDM is not working right
                    GetNextNumericRev = "999"
                End If
            End If
            '********************************************************
        Else
            ' Growing sequence: "9" gives "10", "99" gives "100", and past 999 the result is held
            ' at "999".
            If Val(newrev) < 10 Then '    single digit
                GetNextNumericRev = VB6.Format(newrev, "0")
            Else
                If Val(newrev) < 100 Then '    double digit
                    GetNextNumericRev = VB6.Format(newrev, "00")
                Else
                    If Val(newrev) < 1000 Then '    triple digit
                        GetNextNumericRev = VB6.Format(newrev, "000")
                    Else '    ????????  if this breaks, PDM is not working right
                        GetNextNumericRev = "999"
                    End If
                End If
            End If
        End If
    End Function

    Public Sub LoadDocArray()
        ' program mod to set up an array of information about the document types known to this
        ' customization of the PDM.  This should be in a database somewhere, but take it into a
        ' 3D array anyway (where are my database programs when I need them)
        On Error Resume Next
        Dim systemndx As String
        Dim windex As Integer, j As Integer

        ' When the file is absent, whatever lstFile already holds is searched instead.
        If System.IO.File.Exists(NetworkDrive & "CONFIG\DOCS.CFG") Then '    can load from the configuration notepad file
            LoadfiletoList(NetworkDrive & "CONFIG\DOCS.CFG", frmNull.lstFile)
        End If
        windex = 0

        Do
            ' Keys carry the 1-based entry number, so entry 0 reads "1default label=" and entry 20
            ' reads "21default label=".
            systemndx = Trim(Str(windex + 1))  '    index into system code notepad files

            ' The middle index selects the primary (0) or secondary (1) document, and both planes
            ' share the same slot numbers.
            doc(windex, 0, 1) = LoadStrParam(systemndx & "default label=", frmNull.lstFile)
            doc(windex, 0, 0) = LoadStrParam(systemndx & "button type=", frmNull.lstFile) ' the button and prefix text

            doc(windex, 0, 13) = LoadStrParam(systemndx & "always edit=", frmNull.lstFile)
            doc(windex, 0, ADMINISTER) = LoadStrParam(systemndx & "always view=", frmNull.lstFile)
            doc(windex, 0, 17) = LoadStrParam(systemndx & "view by readonly=", frmNull.lstFile)
            doc(windex, 0, 18) = LoadStrParam(systemndx & "doc pkg exclude=", frmNull.lstFile)

            doc(windex, 0, 2) = LoadStrParam(systemndx & "primary label=", frmNull.lstFile)
            doc(windex, 0, 3) = LoadStrParam(systemndx & "primary path=", frmNull.lstFile)
            doc(windex, 0, 4) = LoadStrParam(systemndx & "primary filetype=", frmNull.lstFile)
            doc(windex, 0, 5) = LoadStrParam(systemndx & "primary extension1=", frmNull.lstFile)
            doc(windex, 0, 6) = LoadStrParam(systemndx & "primary extension2=", frmNull.lstFile)
            doc(windex, 0, 7) = LoadStrParam(systemndx & "primary extension3=", frmNull.lstFile)
            doc(windex, 0, 8) = LoadStrParam(systemndx & "primary executable=", frmNull.lstFile)
            doc(windex, 0, 9) = LoadStrParam(systemndx & "primary nonedit viewer=", frmNull.lstFile)
            ' Slot 10 is derived from extension1, so "DWG" gives "DEFDWG"; it must follow the read
            ' of slot 5.
            doc(windex, 0, 10) = "DEF" & doc(windex, 0, 5)
            doc(windex, 0, 11) = LoadStrParam(systemndx & "primary copy executable=", frmNull.lstFile)
            ' if this document is not extraly editable
            doc(windex, 0, 14) = LoadStrParam(systemndx & "pri non-editor exclude=", frmNull.lstFile)
            doc(windex, 0, 15) = LoadStrParam(systemndx & "pri view only app=", frmNull.lstFile)
            doc(windex, 0, 19) = LoadStrParam(systemndx & "pri doc by ref=", frmNull.lstFile)

            ' The secondary plane reuses the primary's label and button type, so slots 0 and 1 of
            ' plane 0 must be set before these lines.
            doc(windex, 1, 1) = doc(windex, 0, 1)
            doc(windex, 1, 0) = doc(windex, 0, 0)
            doc(windex, 1, 2) = LoadStrParam(systemndx & "secondary label=", frmNull.lstFile)
            doc(windex, 1, 3) = LoadStrParam(systemndx & "secondary path=", frmNull.lstFile)
            doc(windex, 1, 4) = LoadStrParam(systemndx & "secondary filetype=", frmNull.lstFile)
            doc(windex, 1, 5) = LoadStrParam(systemndx & "secondary extension1=", frmNull.lstFile)
            doc(windex, 1, 6) = LoadStrParam(systemndx & "secondary extension2=", frmNull.lstFile)
            doc(windex, 1, 7) = LoadStrParam(systemndx & "secondary extension3=", frmNull.lstFile)
            doc(windex, 1, 8) = LoadStrParam(systemndx & "secondary executable=", frmNull.lstFile)
            doc(windex, 1, 9) = LoadStrParam(systemndx & "secondary nonedit viewer=", frmNull.lstFile)
            doc(windex, 1, 10) = "DEF" & doc(windex, 1, 5)
            doc(windex, 1, 11) = LoadStrParam(systemndx & "secondary copy executable=", frmNull.lstFile)
            ' if this document is not extraly editable
            doc(windex, 1, 14) = LoadStrParam(systemndx & "sec non-editor exclude=", frmNull.lstFile)
            doc(windex, 1, 15) = LoadStrParam(systemndx & "sec view only app=", frmNull.lstFile)
            doc(windex, 1, 19) = LoadStrParam(systemndx & "sec doc by ref=", frmNull.lstFile)

            For j = 0 To 1
                ' Each entry gets a fresh list; Add then Clear leaves it empty, so a reload drops
                ' any references gathered earlier.
                docbyref(windex, j) = New ArrayList
                docbyref(windex, j).Add(" ")
                docbyref(windex, j).Clear()
            Next
            ' The loop covers 21 entries, indexes 0 to 20, whether or not the configuration
            ' defines them.
            windex = windex + 1
        Loop Until windex > 20 '    go to the end of the doc defaults list

    End Sub

    Public Sub initializeform(ByRef currentform As System.Windows.Forms.Form)
        On Error Resume Next
        ' Centres on the primary screen using integer division; BoundsSpecified.Location means the
        ' zero width and height are ignored.
        currentform.SetBounds((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - currentform.Width) \ 2, (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - currentform.Height) \ 2, 0, 0, System.Windows.Forms.BoundsSpecified.Location)

        TitleText = "PDMLynx - " & CmpnyNm
        If Not DBName = "" Then
            TitleText = TitleText & " on " & DBName
        End If
        ' The prefix is put before the form's current text on every call, so calling this twice on
        ' one form repeats the prefix.
        currentform.Text = TitleText & " - " & currentform.Text
    End Sub

    Public Sub LoadKey(ByRef KeyString As String)
        ' process a document loaded from the PDM spreadsheet to set current keystring information
        Dim workstring As String, nKey As String
        On Error Resume Next

        ' nsure that there is no residual key carried thru on the display
        CurrentKey = ""
        CurrentDescription = ""

        ' An empty result means the line holds no key, and the routine stops with both values
        ' blank.
        nKey = getpnfromline(KeyString)
        If nKey = "" Then
            Exit Sub
        Else
            CurrentKey = nKey
            ' Assumes the key starts the line; removes the key and the one character after it, so
            ' "123" & TB & TB & "Bracket" & TB & "x" leaves TB & "Bracket" & TB & "x".
            workstring = VB.Right(KeyString, Len(KeyString) - (Len(nKey) + 1))
            ' Up to two more leading tabs are stripped so that empty columns before the
            ' description are skipped.
            If Left(workstring, 1) = TB Then
                workstring = VB.Right(workstring, Len(workstring) - 1)
            End If
            If Left(workstring, 1) = TB Then
                workstring = VB.Right(workstring, Len(workstring) - 1)
            End If
            'we hope this is the key description
            If Len(workstring) Then
                ' Only the first remaining field is kept, so the example gives "Bracket".
                If InStr(workstring, TB) > 0 Then ' truncate for compatibility
                    workstring = Left(workstring, InStr(workstring, TB) - 1)
                End If
                CurrentDescription = workstring
            End If
        End If
    End Sub

    Public Sub Logevent(ByRef Action As String, ByRef logdoc As String, ByRef key As String)
        On Error Resume Next
        Dim logpn As String
        logpn = key
        ' avoid duplicates when the same item is moved multiple time
        If PrevLogItem = Action & logdoc & logpn Then
            Exit Sub
        End If
        ' Fields are tab-separated: user, action, document, key, then date and time joined by "/".
        WriteFileLine(NetworkDrive & "CONFIG\logs\log.DAT", UserName & TB & Action & TB & logdoc & TB & logpn & TB & Today & "/" & TimeOfDay, True)
        ' Recorded even if the write failed, because errors are resumed past.
        PrevLogItem = Action & logdoc & logpn
    End Sub

    Public Sub Logxfer(ByRef srcdoc As String, ByRef destdoc As String)
        On Error Resume Next
        Dim tempSrc As String, tempdest As String, srcFile As String
        tempSrc = srcdoc
        tempdest = destdoc
        srcFile = getfilefrompath(tempSrc)
        ' The folder is the source path with the file name returned by getfilefrompath cut from
        ' its end, so "X:\A\b.txt" with "b.txt" gives "X:\A\".
        WriteFileLine(NetworkDrive & "CONFIG\logs\xfr.DAT", srcFile & TB & "transferred from: " & Left(tempSrc, Len(tempSrc) - Len(srcFile)) & " to: " & tempdest & ", " & Today & "/" & TimeOfDay & ", by: " & UserName, True)
    End Sub

    Public Sub LogUser(ByVal loggingin As Boolean)
        On Error Resume Next
        Dim outstring As String
        If loggingin Then
            outstring = "'" & UserName & "' logged IN workstation '" & computername & "' on " & Today & "/" & TimeOfDay
        Else
            outstring = "'" & UserName & "' logged OUT workstation '" & computername & "' on " & Today & "/" & TimeOfDay
        End If
        ' Appended, so each login or logout adds one line.
        WriteFileLine(NetworkDrive & "CONFIG\logs\usr.DAT", outstring, True)
    End Sub

    Public Sub WriteFileLine(ByRef infile As String, ByRef instring As String, ByRef wfltype As Boolean)
        ' this routine handles file writing of a single LINE to a specified file
        On Error Resume Next
        ' wfltype True appends and False overwrites; text is written as UTF-16, and any open or
        ' write error just drops the line.
        Using outfile As New System.IO.StreamWriter(infile, wfltype, System.Text.Encoding.Unicode)

            outfile.WriteLine(instring)

            ' close the output file
            outfile.Close()
        End Using
    End Sub

    Public Sub WriteFileList(ByRef infile As String, ByRef inlist As System.Windows.Forms.ListBox, ByRef wfltype As Boolean)
        ' this routine handles file writing of a list box object to a specified file
        Dim x As Integer
        On Error Resume Next

        Using outfile As New System.IO.StreamWriter(infile, wfltype, System.Text.Encoding.Unicode)

            ' Each item is written as its text form on its own line; an empty list with wfltype
            ' False leaves an empty file.
            For x = 0 To inlist.Items.Count - 1
                outfile.WriteLine(inlist.Items.Item(x))
            Next x

            ' close the output file
            outfile.Close()
        End Using
    End Sub

End Module
