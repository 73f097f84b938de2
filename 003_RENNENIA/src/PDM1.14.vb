' Steps a part-number key back to the key for the revision just before it, or returns an empty
' string when there is none. It checks the key with IsPN and IsRevdPN and splits it into root and
' rev with GetPNRoot and GetPNRev. It then counts the rev down one step under the scheme that
' revcharlen selects: digits count down by one, and letters count down with a borrow from "Z".
' Mixed-width schemes drop to a shorter width when a rev underflows. The module fields initrelrev
' and AllowRevZero must be set before the call, because they decide where an underflow wraps and
' whether 0 is a valid rev. The rebuilt key is returned only if IsListedPN accepts it.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Module PDM1
    ''' <summary>
    ''' Rev that counts as the first released rev. A key at this rev takes its predecessor from
    ''' GetHighestUnrelRev instead of from arithmetic. Comparing it with "A", "AA" or "AAA" decides
    ''' whether stepping below the first letter rev maps to a top numeric rev (such as "9" or "99")
    ''' or to no rev at all.
    ''' </summary>
    Public initrelrev As String
    ''' <summary>
    ''' When True, numeric revs may step down to 0 (for example "1" gives "0"). When False, 1 is the
    ''' lowest numeric rev, so "1" has no numeric predecessor and the result falls back to the bare
    ''' root.
    ''' </summary>
    Public AllowRevZero As Boolean

    Public Function GetPrevRev(ByRef tkey As String) As String

        ' Any runtime error is skipped and execution continues with the next statement. A failing
        ' step therefore leaves its variable as it was and does not raise to the caller.
        On Error Resume Next

        Dim CharBefore As String
        Dim CharAfter As String
        Dim CharMid As String

        ' Default result, so each early Exit Function below returns an empty string.
        GetPrevRev = ""

        ' Only a key that passes IsPN and also carries a rev (IsRevdPN) has anything to step back
        ' from.
        If Not IsPN(tkey) Then Exit Function
        If Not IsRevdPN(tkey) Then Exit Function 'cannot get before rev if not rev'd

        Dim tPNrev As String = GetPNRev(tkey)

        If tPNrev = "" Then Exit Function 'this should not happen

        ' The beginning rev is the bottom of the sequence, so it has no predecessor.
        If tPNrev = beginningrev Then Exit Function 'no previous rev

        ' The root is kept so the key can be rebuilt around the stepped-down rev at the end.
        Dim tPNRoot As String = GetPNRoot(tkey)

        'if the rev is the initial released rev, but not the beginning, then find the highest unreleased value and use it (i.e. rev is 1 and is released, unreleased are A, B, C, D  would result in D; --- A is initial unreleased, no previous)
        If tPNrev = initrelrev Then
            ' This result is returned directly and skips the IsListedPN check applied at the end.
            GetPrevRev = GetHighestUnrelRev(tPNRoot)
            Exit Function
        End If

        ' Single-width scheme: every rev is exactly one character.
        If revcharlen = 1 Then
            ' A rev whose width does not match the scheme gets no predecessor rev and falls
            ' through to the bare root.
            If Len(tPNrev) <> 1 Then
                tPNrev = ""
            ElseIf tPNrev Like "#" Then
                If AllowRevZero Then

                    If Val(tPNrev) < 1 Then
                        tPNrev = ""
                    Else
                        ' Str puts a leading space before a positive number, Trim removes it, and
                        ' Format pads to the scheme width. For example, "5" gives 4, then " 4",
                        ' then "4".
                        tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "0"))
                    End If

                Else

                    ' With zero disallowed, "1" is the lowest digit, so anything below 2 has no
                    ' numeric predecessor.
                    If Val(tPNrev) < 2 Then
                        tPNrev = ""
                    Else
                        tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "0"))
                    End If

                End If
            Else
                ' A letter steps back one ASCII code, so "C" gives "B". "A" gives "@", the
                ' character just before "A", which the wrap rules below detect.
                tPNrev = Chr(Asc(tPNrev) - 1)
            End If
            ' An underflow past "A" becomes the top digit "9" only when initrelrev is "A";
            ' otherwise it means no predecessor. A "0" while zero is disallowed maps to "" or "Z"
            ' in the same way.
            If initrelrev = "A" Then
                If tPNrev = "@" Then
                    tPNrev = "9"
                ElseIf tPNrev = "0" And Not AllowRevZero Then
                    tPNrev = ""
                End If
            Else
                If tPNrev = "@" Then
                    tPNrev = ""
                ElseIf tPNrev = "0" And Not AllowRevZero Then
                    tPNrev = "Z"
                End If
            End If
        ElseIf revcharlen = 2 Then
            ' Two-character scheme: a rev of any other length gets no predecessor rev.
            If Len(tPNrev) <> 2 Then
                tPNrev = ""
            ElseIf tPNrev Like "##" Then
                If AllowRevZero Then
                    If Val(tPNrev) < 1 Then
                        tPNrev = ""
                    Else
                        ' The "00" format keeps both digits, so "10" gives "09" and not "9".
                        tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "00"))
                    End If

                Else
                    If Val(tPNrev) < 2 Then
                        tPNrev = ""
                    Else
                        tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "00"))
                    End If
                End If
            Else
                ' Letter pairs count down like a base-26 number, borrowing from the left character
                ' when the right one is "A".
                CharBefore = Right(tPNrev, 1) 'least sig
                CharAfter = Left(tPNrev, 1) 'most sig

                ' For example, "BA" gives "AZ", while "AA" gives "@Z", the underflow marker
                ' checked below.
                If CharBefore = "A" Then
                    CharAfter = Chr(Asc(CharAfter) - 1)
                    CharBefore = "Z"
                Else
                    CharBefore = Chr(Asc(CharBefore) - 1)
                End If
                tPNrev = CharAfter & CharBefore
            End If
            ' Same wrap rules as the single-width case, scaled up: "@Z" becomes "99" or nothing,
            ' and "00" becomes nothing or "ZZ".
            If initrelrev = "AA" Then
                If tPNrev = "@Z" Then
                    tPNrev = "99"
                ElseIf tPNrev = "00" And Not AllowRevZero Then
                    tPNrev = ""
                End If
            Else
                If tPNrev = "@Z" Then
                    tPNrev = ""
                ElseIf tPNrev = "00" And Not AllowRevZero Then
                    tPNrev = "ZZ"
                End If
            End If
        ElseIf revcharlen = 3 Then
            ' Three-character scheme: numeric revs keep three digits, for example "100" gives
            ' "099".
            If Len(tPNrev) <> 3 Then
                tPNrev = ""
            ElseIf tPNrev Like "###" Then
                If AllowRevZero Then
                    If Val(tPNrev) < 1 Then
                        tPNrev = ""
                    Else
                        tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "000"))
                    End If
                Else
                    If Val(tPNrev) < 2 Then
                        tPNrev = ""
                    Else
                        tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "000"))
                    End If
                End If

            Else
                CharBefore = Right(tPNrev, 1) 'least sig
                CharMid = Mid(tPNrev, 2, 1)
                CharAfter = Left(tPNrev, 1) 'most sig

                ' Two-level borrow. "ABA" gives "AAZ", "BAA" gives "AZZ", and "AAA" gives "@ZZ",
                ' the underflow marker.
                If CharBefore = "A" Then
                    If CharMid = "A" Then
                        CharBefore = "Z"
                        CharMid = "Z"
                        CharAfter = Chr(Asc(CharAfter) - 1)
                    Else
                        CharMid = Chr(Asc(CharMid) - 1)
                        CharBefore = "Z"
                    End If
                Else
                    CharBefore = Chr(Asc(CharBefore) - 1)
                End If
                tPNrev = CharAfter & CharMid & CharBefore
            End If
            ' Underflow "@ZZ" becomes "999" only when initrelrev is "AAA". "000" while zero is
            ' disallowed becomes nothing or "ZZZ".
            If initrelrev = "AAA" Then
                If tPNrev = "@ZZ" Then
                    tPNrev = "999"
                ElseIf tPNrev = "000" And Not AllowRevZero Then
                    tPNrev = ""
                End If
            Else
                If tPNrev = "@ZZ" Then
                    tPNrev = ""
                ElseIf tPNrev = "000" And Not AllowRevZero Then
                    tPNrev = "ZZZ"
                End If
            End If
        ElseIf revcharlen = 4 Then
            ' Scheme 4 mixes one- and two-character revs. One-character revs follow the
            ' single-width rules, but they wrap to the two-character top values "99" or "ZZ".
            If Len(tPNrev) = 1 Then
                If tPNrev Like "#" Then
                    If AllowRevZero Then
                        If Val(tPNrev) < 1 Then
                            tPNrev = ""
                        Else
                            tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "0"))
                        End If
                    Else
                        If Val(tPNrev) < 2 Then
                            tPNrev = ""
                        Else
                            tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "0"))
                        End If
                    End If
                Else
                    tPNrev = Chr(Asc(tPNrev) - 1)
                End If
                If initrelrev = "A" Then
                    If tPNrev = "@" Then
                        tPNrev = "99"
                    ElseIf tPNrev = "0" And Not AllowRevZero Then
                        tPNrev = ""
                    End If
                Else
                    If tPNrev = "@" Then
                        tPNrev = ""
                    ElseIf tPNrev = "0" And Not AllowRevZero Then
                        tPNrev = "ZZ"
                    End If
                End If
            ElseIf Len(tPNrev) = 2 Then
                ' Two digits count down and then shorten once below ten: "10" gives "09", then Val
                ' 9 < 10 gives "9". This branch does not consult AllowRevZero.
                If tPNrev Like "##" Then
                    tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "00"))
                    If Val(tPNrev) < 10 Then
                        tPNrev = (Trim(Str(Val(tPNrev))))
                    End If

                Else
                    CharBefore = Right(tPNrev, 1) 'least sig
                    CharAfter = Left(tPNrev, 1) 'most sig

                    If CharBefore = "A" Then
                        CharAfter = Chr(Asc(CharAfter) - 1)
                        CharBefore = "Z"
                    Else
                        CharBefore = Chr(Asc(CharBefore) - 1)
                    End If
                    tPNrev = CharAfter & CharBefore
                    ' "AA" steps to "@Z", which bridges down to the top one-letter rev "Z".
                    If tPNrev = "@Z" Then
                        tPNrev = "Z"
                    End If
                End If
            Else
                ' Revs longer than two characters have no predecessor in this scheme.
                tPNrev = ""
            End If
        ElseIf revcharlen = 5 Then
            ' Scheme 5 mixes two- and three-character revs. Two-character revs follow the
            ' two-width rules but wrap to the three-character tops "999" or "ZZZ".
            If Len(tPNrev) = 2 Then
                If tPNrev Like "##" Then
                    If AllowRevZero Then
                        If Val(tPNrev) < 1 Then
                            tPNrev = ""
                        Else
                            tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "00"))
                        End If
                    Else
                        If Val(tPNrev) < 2 Then
                            tPNrev = ""
                        Else
                            tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "00"))
                        End If
                    End If
                Else
                    CharBefore = Right(tPNrev, 1) 'least sig
                    CharAfter = Left(tPNrev, 1) 'most sig

                    If CharBefore = "A" Then
                        CharAfter = Chr(Asc(CharAfter) - 1)
                        CharBefore = "Z"
                    Else
                        CharBefore = Chr(Asc(CharBefore) - 1)
                    End If
                    tPNrev = CharAfter & CharBefore
                End If
                If initrelrev = "AA" Then
                    If tPNrev = "@Z" Then
                        tPNrev = "999"
                    ElseIf tPNrev = "00" And Not AllowRevZero Then
                        tPNrev = ""
                    End If
                Else
                    If tPNrev = "@Z" Then
                        tPNrev = ""
                    ElseIf tPNrev = "00" And Not AllowRevZero Then
                        tPNrev = "ZZZ"
                    End If
                End If
            ElseIf Len(tPNrev) = 3 Then
                If tPNrev Like "###" Then
                    If AllowRevZero Then
                        If Val(tPNrev) < 1 Then
                            tPNrev = ""
                        Else
                            tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "000"))
                        End If
                    Else
                        If Val(tPNrev) < 2 Then
                            tPNrev = ""
                        Else
                            tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "000"))
                        End If
                    End If
                    ' A three-digit result below 100 shortens to two digits, for example "100"
                    ' gives "099", then "99".
                    If Val(tPNrev) < 100 Then
                        tPNrev = (VB6.Format(Trim(Str(Val(tPNrev))), "00"))
                    End If
                Else
                    CharBefore = Right(tPNrev, 1) 'least sig
                    CharMid = Mid(tPNrev, 2, 1)
                    CharAfter = Left(tPNrev, 1) 'most sig

                    If CharBefore = "A" Then
                        If CharMid = "A" Then
                            CharBefore = "Z"
                            CharMid = "Z"
                            CharAfter = Chr(Asc(CharAfter) - 1)
                        Else
                            CharMid = Chr(Asc(CharMid) - 1)
                            CharBefore = "Z"
                        End If
                    Else
                        CharBefore = Chr(Asc(CharBefore) - 1)
                    End If
                    tPNrev = CharAfter & CharMid & CharBefore
                    ' "AAA" steps to "@ZZ", which bridges down to the top two-letter rev "ZZ".
                    If tPNrev = "@ZZ" Then
                        tPNrev = "ZZ"
                    End If
                End If
            Else
                ' Revs that are neither two nor three characters long have no predecessor in this
                ' scheme.
                tPNrev = ""
            End If
        ElseIf revcharlen = 6 Then
            ' Scheme 6 mixes one-, two- and three-character revs. Each width steps down into the
            ' next shorter one.
            If Len(tPNrev) = 1 Then
                If tPNrev Like "#" Then
                    If AllowRevZero Then
                        If Val(tPNrev) < 1 Then
                            tPNrev = ""
                        Else
                            tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "0"))
                        End If
                    Else
                        If Val(tPNrev) < 2 Then
                            tPNrev = ""
                        Else
                            tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "0"))
                        End If
                    End If
                Else
                    tPNrev = Chr(Asc(tPNrev) - 1)
                End If
                ' A one-character underflow wraps to the three-character tops "999" or "ZZZ"
                ' rather than to a two-character value.
                If initrelrev = "A" Then
                    If tPNrev = "@" Then
                        tPNrev = "999"
                    ElseIf tPNrev = "0" And Not AllowRevZero Then
                        tPNrev = ""
                    End If
                Else
                    If tPNrev = "@" Then
                        tPNrev = ""
                    ElseIf tPNrev = "0" And Not AllowRevZero Then
                        tPNrev = "ZZZ"
                    End If
                End If
            ElseIf Len(tPNrev) = 2 Then
                If tPNrev Like "##" Then
                    ' As in scheme 4: "10" gives "09", which then shortens to "9".
                    tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "00"))
                    If Val(tPNrev) < 10 Then
                        tPNrev = (Trim(Str(Val(tPNrev))))
                    End If
                Else
                    CharBefore = Right(tPNrev, 1) 'least sig
                    CharAfter = Left(tPNrev, 1) 'most sig

                    If CharBefore = "A" Then
                        CharAfter = Chr(Asc(CharAfter) - 1)
                        CharBefore = "Z"
                    Else
                        CharBefore = Chr(Asc(CharBefore) - 1)
                    End If
                    tPNrev = CharAfter & CharBefore
                    ' "AA" bridges down to "Z".
                    If tPNrev = "@Z" Then
                        tPNrev = "Z"
                    End If
                End If
            ElseIf Len(tPNrev) = 3 Then
                If tPNrev Like "###" Then
                    If AllowRevZero Then
                        If Val(tPNrev) < 1 Then
                            tPNrev = ""
                        Else
                            tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "000"))
                        End If
                    Else
                        If Val(tPNrev) < 2 Then
                            tPNrev = ""
                        Else
                            tPNrev = (VB6.Format(Trim(Str(Val(tPNrev) - 1)), "000"))
                        End If
                    End If
                    ' Three digits shorten twice when needed: "100" gives "099", then "99"; "010"
                    ' gives "009", then "09", then "9".
                    If Val(tPNrev) < 100 Then
                        tPNrev = (VB6.Format(Trim(Str(Val(tPNrev))), "00"))
                    End If
                    If Val(tPNrev) < 10 Then
                        tPNrev = (Trim(Str(Val(tPNrev))))
                    End If
                Else
                    CharBefore = Right(tPNrev, 1) 'least sig
                    CharMid = Mid(tPNrev, 2, 1)
                    CharAfter = Left(tPNrev, 1) 'most sig

                    If CharBefore = "A" Then
                        If CharMid = "A" Then
                            CharBefore = "Z"
                            CharMid = "Z"
                            CharAfter = Chr(Asc(CharAfter) - 1)
                        Else
                            CharMid = Chr(Asc(CharMid) - 1)
                            CharBefore = "Z"
                        End If
                    Else
                        CharBefore = Chr(Asc(CharBefore) - 1)
                    End If
                    tPNrev = CharAfter & CharMid & CharBefore
                    ' "AAA" bridges down to "ZZ".
                    If tPNrev = "@ZZ" Then
                        tPNrev = "ZZ"
                    End If
                End If
            Else
                tPNrev = ""
            End If
        Else
            ' A revcharlen outside 1 to 6 yields no rev, so only the root is tried.
            tPNrev = ""
        End If

        ' An empty rev rebuilds the key as the bare root with no separator, so the unrevised root
        ' becomes the candidate predecessor.
        If tPNrev = "" Then
            GetPrevRev = tPNRoot
        Else
            GetPrevRev = tPNRoot & revsepform & tPNrev
        End If

        ' The candidate, including a bare root, is returned only if IsListedPN accepts it;
        ' otherwise the result is empty.
        If Not IsListedPN(GetPrevRev) Then
            GetPrevRev = ""
        End If

    End Function
End Module
