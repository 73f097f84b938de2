' Builds a license authorization string from the machine authorization and the enabled modules,
' and tests and resolves part-number strings by their revision suffix. IsListedPN and
' GetLatestRevPN both use frmNull.lstTPL as a shared scratch list, clearing it and refilling it
' through LoadPartfileAppendAllRevs, so their results are only valid until the next call refills
' it. GetLatestRevPN also fills frmNull.lstTemp, and it reads revrel and oldkey. Every routine
' uses On Error Resume Next, so a runtime error never stops a call; execution simply continues
' with the following statement.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility

Imports VB = Microsoft.VisualBasic
Partial Module PDM1

    ''' <summary>
    ''' When this is "L", GetLatestRevPN prefers the highest letter revision over the highest
    ''' numeric one; any other value prefers numeric.
    ''' </summary>
    Public revrel As String
    ''' <summary>
    ''' GetLatestRevPN returns this value instead of the revision it found whenever opeco is True
    ''' after testforeco runs.
    ''' </summary>
    Public oldkey As String

    Public Function GetFullAuth(ByRef tcompname As String, ByRef tmacid As String) As String
        On Error Resume Next
        'returns the full authorization string: checksum prefix, pc authorization,
        '2 hex chars for the editors and 2 hex chars for the enabled module switches
        Dim supersum As String
        Dim hex1, hex2 As String
        ' Each enabled module adds its own power of two, so de is a bit mask from 0 to 127; for
        ' example, PRODCONFIG_VIEW and WORK_MGR alone give 1 + 4 = 5.
        Dim de As Integer
        de = 0
        If PRODCONFIG_VIEW Then de = de + 1
        If EXTDATA Then de = de + 2
        If WORK_MGR Then de = de + 4
        If SALES_ENTRY Then de = de + 8
        If BACKLOG_VIEW Then de = de + 16
        If SHIP_LOG Then de = de + 32
        If RMA_ACCESS Then de = de + 64

        If trialmode Then
            GetFullAuth = GetAuth(tcompname, tmacid, True)
        Else
            GetFullAuth = GetAuth(tcompname, tmacid, False)
        End If
        ' The checksum is padded to four digits so that both two-digit halves exist; for example,
        ' 523 becomes "0523", which gives the halves "05" and "23".
        supersum = VB6.Format(Trim(Str(GetCsum(GetFullAuth))), "0000") '(prepend zero if less than 1000)
        ' The editor count is hidden by adding it to the first half; for example, 05 + 10 editors
        ' = 15, which is hex "F" and is padded to "0F".
        hex1 = Trim(Hex(Val(Left(supersum, 2)) + max_editors))
        If Len(hex1) < 2 Then hex1 = "0" & hex1
        ' The module mask is added to the second half in the same way; for example, 23 + 5 = 28,
        ' which is hex "1C".
        hex2 = Trim(Hex(Val(Right(supersum, 2)) + de))
        If Len(hex2) < 2 Then hex2 = "0" & hex2
        GetFullAuth = GetFullAuth & hex1 & hex2
        '### FINAL STEP: GET CHECKSUM OF THE AUTH STRING ###
        supersum = VB6.Format(Right(Trim(Str(GetCsum(GetFullAuth))), 2), "00")
        ' The trial prefix makes a trial string one character longer than a full one.
        If trialmode Then
            supersum = "T" & supersum
        End If
        GetFullAuth = supersum & GetFullAuth
    End Function

    Public Function IsRootPN(ByRef tpnstr As String) As Boolean
        On Error Resume Next
        'returns true if partnumber without revision
        IsRootPN = False
        If Not IsPN(tpnstr) Then Exit Function
        'tpnstr is PN
        Dim spos As Integer
        spos = Len(tpnstr)
        ' revcharlen decides where the separator may sit. Below 4, it must be exactly revcharlen
        ' characters from the end; for example, with revcharlen 2, "ABC-01" has "-" at position 4,
        ' so it is not a root.
        If revcharlen < 4 Then
            If Mid(tpnstr, spos - revcharlen, 1) = revsepform Then Exit Function
        ElseIf revcharlen = 4 Then
            'minimum revision appendix (1 char)
            If Mid(tpnstr, spos - 1, 1) = revsepform Then Exit Function
            'maximum revision appendix (2 chars)
            If Mid(tpnstr, spos - 2, 1) = revsepform Then Exit Function
        ElseIf revcharlen = 5 Then
            'minimum revision appendix (2 chars)
            If Mid(tpnstr, spos - 2, 1) = revsepform Then Exit Function
            'maximum revision appendix (3 chars)
            If Mid(tpnstr, spos - 3, 1) = revsepform Then Exit Function
        Else
            'minimum revision appendix (1 char)
            If Mid(tpnstr, spos - 1, 1) = revsepform Then Exit Function
            'maximum revision appendix (3 chars)
            If Mid(tpnstr, spos - 2, 1) = revsepform Then Exit Function
            ' For revcharlen above 5, a separator 1, 2 or 3 characters from the end marks a
            ' revision.
            If Mid(tpnstr, spos - 3, 1) = revsepform Then Exit Function
        End If
        IsRootPN = True
    End Function

    Public Function IsListedPN(ByRef tpnstr As String) As Boolean
        On Error Resume Next
        Dim upxk As Integer
        Dim lok As String
        Dim loctpnstr As String
        ' Only the trimmed copy is checked and compared, but the empty test uses the raw argument.
        loctpnstr = Trim(tpnstr)
        IsListedPN = False
        If tpnstr = "" Then Exit Function
        If Not IsPN(loctpnstr) Then Exit Function
        lok = GetPNPrfx(loctpnstr)
        frmNull.lstTPL.Items.Clear()
        LoadPartfileAppendAllRevs(lok, (frmNull.lstTPL), False)
        For upxk = 0 To frmNull.lstTPL.Items.Count - 1
            ' The part number must be followed by TB at the start of a listed line, so an entry
            ' that merely begins with the same characters, such as "AB-10" for "AB-1", does not
            ' match.
            If loctpnstr & TB = Left(frmNull.lstTPL.Items.Item(upxk).ToString(), Len(loctpnstr) + 1) Then
                IsListedPN = True
                Exit For
            End If
        Next upxk
    End Function

    'returns the root with its latest listed revision, or the root alone if it has none
    Public Function GetLatestRevPN(ByRef troot As String) As String
        On Error Resume Next
        Dim Tas As String
        Dim upxk_ As Integer
        Dim myprfx As String
        Dim tplpn As String
        Dim tplrev, tplsub, tlatest_ As String
        Dim maxsubrevval_, tsubrevval_ As Integer
        Dim maxratio_ As Integer
        Dim lootroot As String
        Dim adone As Boolean
        lootroot = Trim(troot)
        GetLatestRevPN = ""
        adone = False
        myprfx = GetPNPrfx(lootroot)
        frmNull.lstTPL.Items.Clear()
        LoadPartfileAppendAllRevs(myprfx, frmNull.lstTPL, False)
        frmNull.lstTemp.Items.Clear()
        ' The list is scanned from the end. The scan stops at the first non-matching line after a
        ' match, so only the last contiguous block of entries with this root is collected.
        For upxk_ = frmNull.lstTPL.Items.Count - 1 To 0 Step -1
            Tas = frmNull.lstTPL.Items.Item(upxk_).ToString()
            tplpn = GetLineArg(Tas, 1)
            If GetPNRoot(tplpn) = lootroot Then
                frmNull.lstTemp.Items.Add(tplpn)
                adone = True
            Else
                If adone Then Exit For
            End If
        Next upxk_
        ' If no entry has this root, the function returns "".
        If frmNull.lstTemp.Items.Count > 0 Then
            ' Starting at -1 lets revision "0" be chosen as the highest numeric revision.
            maxratio_ = -1
            maxsubrevval_ = 0
            tplrev = ""
            tplsub = ""
            For upxk_ = 0 To frmNull.lstTemp.Items.Count - 1
                Tas = frmNull.lstTemp.Items.Item(upxk_).ToString()
                tlatest_ = GetPNRev(Tas)
                ' The first character decides the kind of revision: a digit means a numeric
                ' revision compared by Val, and anything else is treated as letters.
                If VB.Left(tlatest_, 1) Like "[0-9]" Then
                    'numeric revision
                    If Val(tlatest_) > maxratio_ Then
                        maxratio_ = CShort(Val(tlatest_))
                        tplrev = tlatest_
                    End If
                Else
                    'letter revision
                    If tlatest_ <> "" Then
                        If VB.Len(tlatest_) = 1 Then
                            ' Letters are scored in base 26 like spreadsheet columns: "A" = 1, "Z"
                            ' = 26, "AB" = 1*26 + 2 = 28, and "ABC" = 1*676 + 2*26 + 3 = 731.
                            tsubrevval_ = Asc(tlatest_) - 64 '1-26
                        ElseIf VB.Len(tlatest_) = 2 Then
                            tsubrevval_ = (Asc(VB.Mid(tlatest_, 1, 1)) - 64) * 26 + (Asc(VB.Mid(tlatest_, 2, 1)) - 64)
                        Else
                            tsubrevval_ = (Asc(VB.Mid(tlatest_, 1, 1)) - 64) * 676 + (Asc(VB.Mid(tlatest_, 2, 1)) - 64) * 26 + (Asc(VB.Mid(tlatest_, 3, 1)) - 64)
                        End If
                        If tsubrevval_ > maxsubrevval_ Then
                            maxsubrevval_ = tsubrevval_
                            tplsub = tlatest_
                        End If
                    End If
                End If
            Next upxk_
            ' With "L", a letter revision wins if there is one; otherwise the numeric revision is
            ' used, and the root alone is returned if neither exists.
            If revrel = "L" Then
                If tplsub <> "" Then
                    GetLatestRevPN = lootroot & revsepform & tplsub
                Else
                    If tplrev <> "" Then
                        GetLatestRevPN = lootroot & revsepform & tplrev
                    Else
                        GetLatestRevPN = lootroot
                    End If
                End If
            Else 'not L
                ' With any other setting, the order is reversed: the numeric revision first, then
                ' the letter revision, then the root alone.
                If tplrev <> "" Then
                    GetLatestRevPN = lootroot & revsepform & tplrev
                Else
                    If tplsub <> "" Then
                        GetLatestRevPN = lootroot & revsepform & tplsub
                    Else
                        GetLatestRevPN = lootroot
                    End If
                End If
            End If
        Else
            Exit Function
        End If
        If GetLatestRevPN = "" Then
            Exit Function
        Else
            ' testforeco sets opeco for the chosen part number, and when it is True, oldkey
            ' replaces the result.
            testforeco(GetLatestRevPN)
            If opeco = True Then
                GetLatestRevPN = oldkey
            End If
        End If
    End Function

    'minimum is 1 rev char
    Public Function IsRevdPN(ByRef tpnstr As String) As Boolean
        On Error Resume Next
        Dim upx, chplen As Integer
        Dim rPo As String
        IsRevdPN = False
        If tpnstr = "" Then Exit Function
        chplen = Len(tpnstr)
        Dim revstr As String
        'find separator closest to end; the revision chars follow it.
        If revcharlen < 4 Then
            ' The search looks for the separator that the configured revcharlen allows; the
            ' characters after it become revstr. For example, with revcharlen 4, "AB-1X" has no
            ' separator at position 4 but has one at position 3, so revstr is "1X".
            If Not Mid(tpnstr, chplen - revcharlen, 1) = revsepform Then Exit Function
            revstr = Right(tpnstr, revcharlen)
        ElseIf revcharlen = 4 Then
            If Mid(tpnstr, chplen - 1, 1) = revsepform Then
                revstr = Right(tpnstr, 1)
            ElseIf Mid(tpnstr, chplen - 2, 1) = revsepform Then
                revstr = Right(tpnstr, 2)
            Else
                Exit Function
            End If
        ElseIf revcharlen = 5 Then
            ' With revcharlen 5, a revision has 2 or 3 characters.
            If Mid(tpnstr, chplen - 2, 1) = revsepform Then
                revstr = Right(tpnstr, 2)
            ElseIf Mid(tpnstr, chplen - 3, 1) = revsepform Then
                revstr = Right(tpnstr, 3)
            Else
                Exit Function
            End If
        Else
            ' With revcharlen above 5, 1 to 3 characters are accepted, and the nearest separator
            ' to the end is tried first.
            If Mid(tpnstr, chplen - 1, 1) = revsepform Then
                revstr = Right(tpnstr, 1)
            ElseIf Mid(tpnstr, chplen - 2, 1) = revsepform Then
                revstr = Right(tpnstr, 2)
            ElseIf Mid(tpnstr, chplen - 3, 1) = revsepform Then
                revstr = Right(tpnstr, 3)
            Else
                Exit Function
            End If
        End If
        For upx = 1 To Len(revstr)
            rPo = Mid(revstr, upx, 1)
            ' Each revision character must be A–Z, 0–9 or an underscore; under the default binary
            ' comparison, lowercase letters fail.
            If Not rPo Like "[A-Z0-9]" And Not rPo = "_" Then
                Exit Function
            End If
        Next upx
        IsRevdPN = True
    End Function
End Module
