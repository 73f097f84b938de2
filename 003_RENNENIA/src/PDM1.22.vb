' Holds revision-code helpers and a few session utilities that all work through shared module
' globals. InitPNglobals fills the revision pattern globals from a width code, and checkrevformat
' later reads beginningrev, revcharlen and IncludeRev to coerce user input into that width, so the
' initializer must run first. SetForSampleDB points NetworkDrive at a SAMPLEDB folder under
' LocalDataPath, writes the current user and workstation credential lines there, copies the
' history file across and clears the licensed feature flags. PNstatusChangeNotify and the
' credential code both use list boxes on frmNull as scratch buffers, so each call overwrites what
' the previous one left there.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Partial Module PDM1

    ''' <summary>
    ''' Like pattern for exactly two uppercase letters; checkrevformat uses it to find two-letter
    ''' input that it pads to three characters.
    ''' </summary>
    Public Const prfxpnform As String = "[A-Z][A-Z]"
    Public Const HOLD As Boolean = True
    Public Const ConfigCurrentPath As String = "CONFIG\NVCURRENT\"
    ''' <summary>
    ''' SetForSampleDB writes this line into PCHECK2.PSW, replacing any entry that starts with
    ''' UserName followed by TB.
    ''' </summary>
    Public UserCredentials As String
    ''' <summary>
    ''' SetForSampleDB keeps fields 1 to 4 of this value and rebuilds the fifth from computername
    ''' and macident.
    ''' </summary>
    Public WorkstationCredentials As String
    ''' <summary>
    ''' Set by InitPNglobals: a Like pattern of one, two or three letter-or-digit positions,
    ''' matching the width code.
    ''' </summary>
    Public revform As String
    Public revnaught As String
    ''' <summary>
    ''' Uppercases the input and keeps only letters and digits. It trims from the left to the width
    ''' that revcharlen allows, pads some short same-kind values, and replaces mixed letter-digit
    ''' values with beginningrev. All-letter or all-digit values are otherwise kept as they are.
    ''' </summary>
    Public Function checkrevformat(ByVal inrev As String) As String
        ' With Resume Next, a failing statement is skipped, and the function returns whatever tstr
        ' holds at that point.
        On Error Resume Next

        Dim tstr As String
        Dim i As Integer
        Dim t As String

        tstr = ""
        ' For empty input the result is beginningrev when IncludeRev is False, and an empty string
        ' otherwise.
        If inrev = "" Then
            If IncludeRev = False Then
                tstr = beginningrev
            End If
            checkrevformat = tstr
            Exit Function
        End If
        ' Example: "b-2" becomes "B2", because the hyphen fails the [A-Z0-9] test and is dropped.
        For i = 1 To Len(inrev)
            t = UCase(Mid(inrev, i, 1))
            If t Like "[A-Z0-9]" Then
                tstr = tstr & t
            End If
        Next i
        ' Input made only of punctuation, such as "--", reduces to nothing here and gets the same
        ' result as empty input.
        If tstr = "" Then
            If IncludeRev = False Then
                tstr = beginningrev
            End If
            checkrevformat = tstr
            Exit Function
        End If
        ' Width 1 keeps only the last character, so "A3" gives "3".
        If revcharlen = 1 Then
            If Len(tstr) > 1 Then tstr = Right(tstr, 1)
        ElseIf revcharlen = 2 Then
            If Len(tstr) > 2 Then tstr = Right(tstr, 2)
            If Len(tstr) = 1 Then
                If tstr Like "[A-Z]" Then
                    tstr = "A" & tstr
                ElseIf tstr Like "[0-9]" Then
                    tstr = "0" & tstr
                End If
            ElseIf tstr Like "[A-Z][0-9]" Then
                tstr = beginningrev
            ElseIf tstr Like "[0-9][A-Z]" Then
                tstr = beginningrev
            End If
        ElseIf revcharlen = 3 Then
            ' Width 3 keeps the last three characters. "5" becomes "005", "AB" becomes "AAB" and
            ' "12" becomes "012". Any letter-digit mix of two or three characters becomes
            ' beginningrev.
            If Len(tstr) > 3 Then tstr = Right(tstr, 3)
            If Len(tstr) = 1 Then
                If tstr Like "[A-Z]" Then
                    tstr = "AA" & tstr
                ElseIf tstr Like "[0-9]" Then
                    tstr = "00" & tstr
                End If
            ElseIf Len(tstr) = 2 Then
                If tstr Like prfxpnform Then
                    tstr = "A" & tstr
                ElseIf tstr Like "[0-9][0-9]" Then
                    tstr = "0" & tstr
                ElseIf tstr Like "[A-Z][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][A-Z]" Then
                    tstr = beginningrev
                End If
            Else
                If tstr Like "[A-Z][A-Z][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[A-Z][0-9][A-Z]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][A-Z][A-Z]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][A-Z][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[A-Z][0-9][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][0-9][A-Z]" Then
                    tstr = beginningrev
                End If
            End If
        ElseIf revcharlen = 4 Then
            ' Width 4 keeps at most two characters and does not pad, so "ABC" becomes "BC" while
            ' "7" stays "7". Only mixed pairs are replaced.
            If Len(tstr) > 2 Then tstr = Right(tstr, 2)
            If Len(tstr) = 2 Then
                If tstr Like "[A-Z][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][A-Z]" Then
                    tstr = beginningrev
                End If
            End If
        ElseIf revcharlen = 5 Then
            ' Width 5 keeps three characters and pads a single character to three ("5" becomes
            ' "005"). Same-kind pairs such as "AB" stay two characters long.
            If Len(tstr) > 3 Then tstr = Right(tstr, 3)
            If Len(tstr) = 1 Then
                If tstr Like "[A-Z]" Then
                    tstr = "AA" & tstr
                ElseIf tstr Like "[0-9]" Then
                    tstr = "00" & tstr
                End If
            ElseIf Len(tstr) = 2 Then
                If tstr Like "[A-Z][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][A-Z]" Then
                    tstr = beginningrev
                End If
            ElseIf Len(tstr) = 3 Then
                If tstr Like "[A-Z][A-Z][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[A-Z][0-9][A-Z]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][A-Z][A-Z]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][A-Z][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[A-Z][0-9][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][0-9][A-Z]" Then
                    tstr = beginningrev
                End If
            End If
        Else
            ' Any other width keeps up to three characters without padding. Only mixed two- or
            ' three-character values are replaced by beginningrev.
            If Len(tstr) > 3 Then tstr = Right(tstr, 3)
            If Len(tstr) = 2 Then
                If tstr Like "[A-Z][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][A-Z]" Then
                    tstr = beginningrev
                End If
            ElseIf Len(tstr) = 3 Then
                If tstr Like "[A-Z][A-Z][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[A-Z][0-9][A-Z]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][A-Z][A-Z]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][A-Z][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[A-Z][0-9][0-9]" Then
                    tstr = beginningrev
                ElseIf tstr Like "[0-9][0-9][A-Z]" Then
                    tstr = beginningrev
                End If
            End If
        End If
        checkrevformat = tstr

        Exit Function

    End Function
    ''' <summary>
    ''' The order of steps matters. Credential files are updated under the sample folder while
    ''' NetworkDrive still names the old location, and the history file is copied from that old
    ''' location before NetworkDrive is reassigned to the sample folder.
    ''' </summary>
    Public Sub SetForSampleDB()
        On Error Resume Next

        Dim n As Integer
        Dim tstr As String
        Dim fstr As String
        Dim tbool As Boolean
        Dim tfrm As frmNull
        Dim tList As ListBox

        '*****************************************************************************************************

        '   read and update userauth
        tstr = LocalDataPath & "SAMPLEDB\"
        ' With no user file present, the credential line is written with the flag False. The
        ' no-match case below writes it with the flag True.
        If System.IO.File.Exists(tstr & "CONFIG\PCHECK2.PSW") = False Then
            fstr = tstr & "CONFIG\PCHECK2.PSW"
            tbool = False
            WritePassFileLine(fstr, UserCredentials, tbool)
        Else
            fstr = tstr & "CONFIG\PCHECK2.PSW"
            ' The list box is loaded through a local reference and then assigned back, so the
            ' loaded entries are what frmNull.lstPass holds for the loop below.
            tfrm = frmNull
            tList = tfrm.lstPass
            LoadPassfile(fstr, tList)
            tfrm.lstPass = tList

            For n = 0 To frmNull.lstPass.Items.Count - 1
                ' Compares 1 + Len(UserName) characters against UserName & TB. For "bob", an entry
                ' starting "bobby" fails, because its fourth character is not TB.
                If UserName & TB = Left(frmNull.lstPass.Items.Item(n).ToString, 1 + Len(UserName)) Then
                    ' Replaces the matching entry in place, rewrites the whole list to the file
                    ' with the flag False, and stops at the first match.
                    VB6.SetItemString(frmNull.lstPass, n, UserCredentials)
                    fstr = tstr & "CONFIG\PCHECK2.PSW"
                    tfrm = frmNull
                    tList = tfrm.lstPass
                    tbool = False
                    WritePassFileList(fstr, tList, tbool)
                    tfrm.lstPass = tList
                    Exit For
                End If
            Next n
            ' A For loop that ends without Exit For leaves n equal to Count. An empty list gives n
            ' = 0 = Count, so the credential line is then written with the flag True.
            If n = frmNull.lstPass.Items.Count Then
                fstr = tstr & "CONFIG\PCHECK2.PSW"
                tbool = True
                WritePassFileLine(fstr, UserCredentials, tbool)
            End If
        End If

        '*****************************************************************************************************

        '   erase the RENNENIA.HST file
        fstr = tstr & "CONFIG\NVCURRENT\rennenia.hst"
        ' Deleting the local copy first means that, when the network copy is absent, no earlier
        ' local history file is left behind.
        DeleteFile(fstr, False)

        '   copy the history file from the network drive
        If System.IO.File.Exists(NetworkDrive & "CONFIG\NVCURRENT\rennenia.hst") = True Then
            ' NetworkDrive still holds the previous location here. The assignment just below
            ' switches it to the sample folder.
            FileCopy(NetworkDrive & "CONFIG\NVCURRENT\rennenia.hst", tstr & "CONFIG\NVCURRENT\rennenia.hst")
        End If

        '*****************************************************************************************************

        '  set the new Network drive
        NetworkDrive = tstr

        '*****************************************************************************************************
        '   reload userauth

        fstr = tstr & "CONFIG\PCHECK2.PSW"
        ' Loads the user file into frmNull.lstPass again from the new location, but only when hdir
        ' gives a non-empty result for it.
        If hdir(fstr) <> "" Then
            fstr = tstr & "CONFIG\PCHECK2.PSW"
            tfrm = frmNull
            tList = tfrm.lstPass
            LoadPassfile(fstr, tList)
            tfrm.lstPass = tList
        End If

        '*****************************************************************************************************
        '   reset the licensed options

        max_editors = 5
        ' Together with max_editors set to 5 just above, every feature flag listed here is
        ' switched off for the sample database.
        PRODCONFIG_VIEW = False
        EXTDATA = False
        WORK_MGR = False
        SALES_ENTRY = False
        BACKLOG_VIEW = False
        SHIP_LOG = False
        RMA_ACCESS = False

        '*****************************************************************************************************
        '   reset the workstation password construct

        WorkstationCredentials = GetLineArg(WorkstationCredentials, 1) & TB & GetLineArg(WorkstationCredentials, 2) & TB & GetLineArg(WorkstationCredentials, 3) & TB & GetLineArg(WorkstationCredentials, 4) & TB & GetFullAuth(computername, macident)

        '   read and update the wrkstn file

        '*****************************************************************************************************

        If System.IO.File.Exists(tstr & "CONFIG\WRKSTN2.PSW") = False Then
            ' Follows the same create, replace or append steps as the user file, but entries are
            ' matched on computername followed by TB.
            fstr = tstr & "CONFIG\WRKSTN2.PSW"
            tbool = False
            WritePassFileLine(fstr, WorkstationCredentials, tbool)
        Else
            fstr = tstr & "CONFIG\WRKSTN2.PSW"
            tfrm = frmNull
            tList = tfrm.lstPass
            LoadPassfile(fstr, tList)
            tfrm.lstPass = tList
            For n = 0 To frmNull.lstPass.Items.Count - 1
                If computername & TB = Left(frmNull.lstPass.Items.Item(n).ToString, 1 + Len(computername)) Then
                    VB6.SetItemString(frmNull.lstPass, n, WorkstationCredentials)
                    fstr = tstr & "CONFIG\WRKSTN2.PSW"
                    tfrm = frmNull
                    tList = tfrm.lstPass
                    tbool = False
                    WritePassFileList(fstr, tList, tbool)
                    tfrm.lstPass = tList
                    Exit For
                End If
            Next n
            ' No entry matched (or the list was empty), so the workstation line is written with
            ' the flag True.
            If n = frmNull.lstPass.Items.Count Then
                fstr = tstr & "CONFIG\WRKSTN2.PSW"
                tbool = True
                WritePassFileLine(fstr, WorkstationCredentials, tbool)
            End If
        End If

        '*****************************************************************************************************

        fstr = NetworkDrive & "CONFIG\WRKSTN2.PSW"
        ' NetworkDrive now equals tstr, so the check and the load use the same path. The result
        ' goes into frmNull.lstComp rather than lstPass.
        If hdir(fstr) <> "" Then
            fstr = tstr & "CONFIG\WRKSTN2.PSW"
            tList = frmNull.lstComp
            LoadPassfile(fstr, tList)
        End If
        '*****************************************************************************************************

        '   erase all old NV executables
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(
             tstr & ConfigCurrentPath, FileIO.SearchOption.SearchTopLevelOnly, "rennenia*.exe")
            ' Removes each top-level file named rennenia*.exe in the sample folder's
            ' CONFIG\NVCURRENT, using ConfigCurrentPath.
            DeleteFile(foundFile, False)
        Next

        ' Two more named executables are removed from the same folder.
        fstr = tstr & "CONFIG\NVCURRENT\pdmlynx.exe"
        DeleteFile(fstr, False)
        fstr = tstr & "CONFIG\NVCURRENT\pdmstart.exe"
        DeleteFile(fstr, False)

    End Sub
    ''' <summary>
    ''' Returns the 1-based start of the last occurrence of incmp in tstr, scanning backward from
    ''' the last position where it can fit. Example: for "a.b.c" and ".", the scan starts at 5,
    ''' finds "c", then matches at 4 and returns 4. The result is 0 when incmp is empty, longer than
    ''' tstr or not found.
    ''' </summary>
    Public Function GetLastOf(ByVal tstr As String, ByVal incmp As String) As Integer
        On Error Resume Next

        Dim i As Integer
        GetLastOf = 0
        If Len(incmp) < 1 Then Exit Function
        If Len(tstr) < Len(incmp) Then Exit Function
        For i = Len(tstr) - (Len(incmp) - 1) To 1 Step -1
            If Mid(tstr, i, Len(incmp)) = incmp Then
                GetLastOf = i
                Exit For
            End If
        Next i

        Exit Function

    End Function
    ''' <summary>
    ''' Sets the revision globals from a width code and tltrrel. When tltrrel is 1, relrevform is
    ''' the letter pattern and nonrelrevform is "#", which matches one digit; any other value swaps
    ''' them. beginningrev takes the nonrelrevform kind, and AllowRevZero chooses a final 0 or 1
    ''' when that kind is digits. A width code outside 1 to 6 leaves every global unchanged.
    ''' </summary>
    Public Sub InitPNglobals(ByVal trevcharlen As Integer, ByVal tltrrel As Short)
        On Error Resume Next

        If trevcharlen = 1 Then
            revform = "[A-Z0-9]"
            revnaught = "0"
            ' Example: tltrrel 1 with AllowRevZero False gives beginningrev "1", initrelrev "A",
            ' endnonrelrev "9" and endrelrev "Z".
            If tltrrel = 1 Then
                relrevform = "[A-Z]"
                nonrelrevform = "#"
                initrelrev = "A"
                If AllowRevZero = True Then
                    beginningrev = "0"
                Else
                    beginningrev = "1"
                End If
                endnonrelrev = "9"
                endrelrev = "Z"
            Else
                relrevform = "#"
                nonrelrevform = "[A-Z]"
                If AllowRevZero = True Then
                    initrelrev = "0"
                Else
                    initrelrev = "1"
                End If
                beginningrev = "A"
                endnonrelrev = "Z"
                endrelrev = "9"
            End If
        ElseIf trevcharlen = 2 Then
            revform = "[A-Z0-9][A-Z0-9]"
            revnaught = "00"
            If tltrrel = 1 Then
                relrevform = "[A-Z]"
                nonrelrevform = "#"
                initrelrev = "AA"
                If AllowRevZero = True Then
                    beginningrev = "00"
                Else
                    beginningrev = "01"
                End If
                endnonrelrev = "99"
                endrelrev = "ZZ"
            Else
                relrevform = "#"
                nonrelrevform = "[A-Z]"
                If AllowRevZero = True Then
                    initrelrev = "00"
                Else
                    initrelrev = "01"
                End If
                beginningrev = "AA"
                endnonrelrev = "ZZ"
                endrelrev = "99"
            End If
        ElseIf trevcharlen = 3 Then
            revform = "[A-Z0-9][A-Z0-9][A-Z0-9]"
            revnaught = "000"
            If tltrrel = 1 Then
                relrevform = "[A-Z]"
                nonrelrevform = "#"
                initrelrev = "AAA"
                If AllowRevZero = True Then
                    beginningrev = "000"
                Else
                    beginningrev = "001"
                End If
                endnonrelrev = "999"
                endrelrev = "ZZZ"
            Else
                relrevform = "#"
                nonrelrevform = "[A-Z]"
                If AllowRevZero = True Then
                    initrelrev = "000"
                Else
                    initrelrev = "001"
                End If
                beginningrev = "AAA"
                endnonrelrev = "ZZZ"
                endrelrev = "999"
            End If
        ElseIf trevcharlen = 4 Then
            ' Code 4 uses one-character start values (revform, revnaught, initrelrev,
            ' beginningrev) but two-character end values.
            revform = "[A-Z0-9]"
            revnaught = "0"
            If tltrrel = 1 Then
                relrevform = "[A-Z]"
                nonrelrevform = "#"
                initrelrev = "A"
                If AllowRevZero = True Then
                    beginningrev = "0"
                Else
                    beginningrev = "1"
                End If
                endnonrelrev = "99"
                endrelrev = "ZZ"
            Else
                relrevform = "#"
                nonrelrevform = "[A-Z]"
                If AllowRevZero = True Then
                    initrelrev = "0"
                Else
                    initrelrev = "1"
                End If
                beginningrev = "A"
                endnonrelrev = "ZZ"
                endrelrev = "99"
            End If
        ElseIf trevcharlen = 5 Then
            ' Code 5 uses two-character start values with three-character end values.
            revform = "[A-Z0-9][A-Z0-9]"
            revnaught = "00"
            If tltrrel = 1 Then
                relrevform = "[A-Z]"
                nonrelrevform = "#"
                initrelrev = "AA"
                If AllowRevZero = True Then
                    beginningrev = "00"
                Else
                    beginningrev = "01"
                End If
                endnonrelrev = "999"
                endrelrev = "ZZZ"
            Else
                relrevform = "#"
                nonrelrevform = "[A-Z]"
                If AllowRevZero = True Then
                    initrelrev = "00"
                Else
                    initrelrev = "01"
                End If
                beginningrev = "AA"
                endnonrelrev = "ZZZ"
                endrelrev = "999"
            End If
        ElseIf trevcharlen = 6 Then
            ' Code 6 uses one-character start values with three-character end values.
            revform = "[A-Z0-9]"
            revnaught = "0"
            If tltrrel = 1 Then
                relrevform = "[A-Z]"
                nonrelrevform = "#"
                initrelrev = "A"
                If AllowRevZero = True Then
                    beginningrev = "0"
                Else
                    beginningrev = "1"
                End If
                endnonrelrev = "999"
                endrelrev = "ZZZ"
            Else
                relrevform = "#"
                nonrelrevform = "[A-Z]"
                If AllowRevZero = True Then
                    initrelrev = "0"
                Else
                    initrelrev = "1"
                End If
                beginningrev = "A"
                endnonrelrev = "ZZZ"
                endrelrev = "999"
            End If
        End If

        Exit Sub

    End Sub
    ''' <summary>
    ''' Builds a one-line release notice for inkey and, when EmailEnabled is True, sends it to every
    ''' address read from ECO1NOTFILE and then from ECO4NOTFILE. An address found in both lists gets
    ''' two messages.
    ''' </summary>
    Public Sub PNstatusChangeNotify(ByRef inkey As String)
        On Error Resume Next

        Dim n As Integer
        Dim subj As String, description As String, sendto As String
        Dim sendfrom As String

        description = ReturnDescription(inkey)
        subj = "P/N status for: " & inkey & ", " & description & ", has been released from 'ON HOLD'."
        frmNull.lstTemp.Items.Clear()
        frmNull.lstTemp.Items.Add("P/N status for: " & inkey & ", " & description & ", has been released from 'ON HOLD'.")
        ' The body has to be taken from lstTemp now, because the same list box is refilled with
        ' recipient addresses below.
        EmailBodyText = MakeStringFromList(frmNull.lstTemp)
        If EmailEnabled = True Then
            sendfrom = GetUserEmail(UserName)
            ' With no address found for the current user, the message goes out from EmailFrom.
            If sendfrom = "" Then sendfrom = EmailFrom
            ' The marker line is prepended only when it is not already in the body, so it appears
            ' once.
            If InStr(EmailBodyText, "(PDMLynx auto-generated Email notification)") = 0 Then
                EmailBodyText = "(PDMLynx auto-generated Email notification)" & Enewline & EmailBodyText
            End If
            ' GetNotifEmails replaces the contents of lstTemp with the addresses for this
            ' notification file, and each one is mailed separately.
            GetNotifEmails(ECO1NOTFILE, frmNull.lstTemp)
            For n = 0 To frmNull.lstTemp.Items.Count - 1
                sendto = frmNull.lstTemp.Items.Item(n).ToString
                Send_Email(EmailBodyText, subj, sendto, sendfrom)
            Next n
            ' Refills lstTemp from the second notification file and repeats the per-address
            ' sending.
            GetNotifEmails(ECO4NOTFILE, frmNull.lstTemp)
            For n = 0 To frmNull.lstTemp.Items.Count - 1
                sendto = frmNull.lstTemp.Items.Item(n).ToString
                Send_Email(EmailBodyText, subj, sendto, sendfrom)
            Next n
        End If
        Exit Sub

    End Sub
    ''' <summary>
    ''' Returns an Object image from frmDocs.ImageList1. The index depends on whether BOMexists is
    ''' True for tkey and on the part status, giving six possible images.
    ''' </summary>
    Public Function GetGridItemIcon(ByVal tkey As String)
        On Error Resume Next

        Dim objPDMitmAttrib2 As PARTATTRIB
        Dim newjunk As Object

        GetGridItemIcon = Nothing
        If BOMexists(tkey) = True Then
            objPDMitmAttrib2 = GetPartAttribs(tkey)
            ' Status is compared with exact uppercase strings, so any other value, including an
            ' empty one, takes the Else branch.
            If objPDMitmAttrib2.status = "OBSOLETE" Then
                newjunk = frmDocs.ImageList1.Images(33)
            ElseIf objPDMitmAttrib2.status = "INACTIVE" Then
                newjunk = frmDocs.ImageList1.Images(36)
            Else
                newjunk = frmDocs.ImageList1.Images(9)
            End If
        Else
            objPDMitmAttrib2 = GetPartAttribs(tkey)
            If objPDMitmAttrib2.status = "OBSOLETE" Then
                newjunk = frmDocs.ImageList1.Images(31)
            ElseIf objPDMitmAttrib2.status = "INACTIVE" Then
                newjunk = frmDocs.ImageList1.Images(35)
            Else
                newjunk = frmDocs.ImageList1.Images(5)
            End If
        End If

        ' When an image lookup fails under Resume Next, newjunk stays Nothing, and Nothing is
        ' returned.
        GetGridItemIcon = newjunk

        Exit Function

    End Function

End Module
