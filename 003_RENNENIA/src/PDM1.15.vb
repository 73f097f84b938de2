Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module PDM1

	'------------------------------------------------------------------------------------------
	' PDM CODE MODULE
	'
	'------------------------------------------------------------------------------
	
	'Part Number Definitions
	' Part Number Body Characters = A-Z, 0-9, - (dash), and . (period)
	' no other characters are valid
	' Part Numbers cannot contain spaces
	' - (dash) and .(period) cannot be first or last characters,
	'   and cannot occur more than once in sucession
	' Part Number Length is limited by unique number of combinations, and minimal length for security
	' The body of part numbers is compared to collection (sorted/unsorted vectors) of
	'     user defined Part Numbers to find unique match
	' The final part number always has a revision level which is generally a single letter,
	'     a single number, 2-letters,2-numbers, 3-letters or 3-numbers
	'     If the part revision indicator is more than 3 letters or numbers,
	'  then create new part number, do not increase the revision length to keep the codes simpler
	'  -OR- project designators can be used to have smaller internal part numbers
	'  that are converted to customer numbers using the project designator
	' Some issued part numbers are described as a higher level system used to create the lowest level
	' part normally referred to as a hardware "configuration item" that is marked with the issued part number
	' Part Number issued revision letters and codes are : A-Z,0-9,{A-Z}{A-Z},{A-Z}{A-Z}{A-Z},.....
	' Part Number unissued revision letters and codes are : a-z,1-9,{a-z}{a-z},{a-z}{a-z}{a-z},......
	'     unissued number revision numbering incrementing must parallel the letters
	' Part Number release revision numbering is indicated a prefix numeric revision letter
	' *** Most of the user defined code addressing the revision levels and codes is built on a
	'     Base 36 code using integers where the underlying code is itself a letter or number (A-Z/0-9)

	Public Const allowablechars As String = "[A-Z0-9-.]" 'class of acceptable chars for PN body
	Public Const allowableprefixchars As String = "[A-Z0-9`]" 'class of acceptable chars for company designator prefix

    '------------------------------------------------------
    '----- Global variable extensions not in *.GBL file 
    '------------------------------------------------------

    Public relrevform As String 'to identify numeric portion of rev ie 1 or l-9

    '--------------------------------------------------------
    Function GetHighestUnrelRev(ByVal inroot As String) As String
        On Error Resume Next
        Dim relstr As String
        Dim i, iterint, srchrev, revint As Integer
        Dim revstr, tpnstr As String
        Dim tbody As String

        ' lstprev and lstTPL on frmNull serve as scratch lists for this search.
        frmNull.lstprev.Items.Clear()
        ' The part file is loaded by prefix only, so the loop below keeps just the entries whose
        ' root equals inroot exactly.
        tbody = GetPNPrfx(inroot) 'load in list w/matching body
        LoadPartFile(tbody, frmNull.lstTPL, True)

        For i = 0 To frmNull.lstTPL.Items.Count - 1 'load list of revisions to search
            tpnstr = frmNull.lstTPL.Items(i).ToString
            If GetPNRoot(tpnstr) = inroot Then
                frmNull.lstprev.Items.Add(GetPNRev(tpnstr))
            End If
        Next i

		revint = 0
		If revrel = "L" Then
			relstr = ""
			For i = 0 To frmNull.lstprev.Items.Count - 1
				revstr = Trim(frmNull.lstprev.Items(i).ToString)
				If NumbersOnly(revstr) Then 'not a letter
					If revstr = "" Then
						iterint = -1
					Else
						iterint = Val(revstr)
					End If
					' This branch uses >=, so a numeric revision of 0 is accepted and on ties the
					' last one in the list wins.
					If iterint >= revint Then
						revint = iterint
						relstr = revstr
					End If
				End If
			Next i
		Else
			'Base 36 code where all numbers or letters are converted to integers for evaluation
			relstr = ""
			For i = 0 To frmNull.lstprev.Items.Count - 1
				revstr = frmNull.lstprev.Items(i).ToString
				iterint = Val(revstr)
				' A revision of "0" also gives Val 0 and takes this path, scoring Asc("0") - 64 =
				' -16, so it never beats the starting 0. Lowercase letters score from a = 97 - 64
				' = 33, above Z.
				If iterint = 0 And VB.Len(revstr) > 0 Then 'revision not only integer
					If VB.Len(revstr) = 1 Then
						' Val gives 0 for a letter, so letters are scored in base 26 with A = 1
						' (Asc 65 minus ECO_NOTIFS 64) up to Z = 26.
						iterint = Asc(revstr) - ECO_NOTIFS
					ElseIf VB.Len(revstr) = 2 Then
						' Two letters score 26 times the first plus the second, so AB = 26 + 2 =
						' 28, above any single letter.
						iterint = (26 * (Asc(VB.Mid(revstr, 1, 1)) - ECO_NOTIFS)) + (Asc(VB.Mid(revstr, 2, 1)) - ECO_NOTIFS)
					Else
						' Three letters: AAA = 676 + 26 + 1 = 703. Only the first three characters
						' count.
						iterint = (676 * (Asc(VB.Mid(revstr, 1, 1)) - ECO_NOTIFS)) + (26 * (Asc(VB.Mid(revstr, 2, 1)) - ECO_NOTIFS)) + (Asc(VB.Mid(revstr, 3, 1)) - ECO_NOTIFS)
					End If
				End If
				' Strictly greater, so on equal scores the first revision in the list is kept, and
				' a score of 0 or less never sets relstr.
				If iterint > revint Then
					revint = iterint
					relstr = revstr
				End If
			Next i
		End If
        'revint now contains the appropriate integer to increment and be decoded from int to letter/number
        If relstr = "" Then 'no release found
            GetHighestUnrelRev = inroot
        Else
            GetHighestUnrelRev = inroot & revsepform & relstr
        End If
    End Function
    ''' <summary>
    ''' True only for a valid PN that is not released, so an unrevised PN counts as non-released.
    ''' </summary>
    Function IsNonRelPN(ByRef tpnstr As String) As Boolean
        On Error Resume Next
        Dim tbool As Boolean
        tbool = False
        If IsPN(tpnstr) = False Then Return tbool
        If IsRelPN(tpnstr) Then Return tbool
        tbool = True
        Return tbool
    End Function
    Function IsRelPN(ByRef tpnstr As String) As Boolean
        On Error Resume Next
        Dim i As Integer
        Dim tbool As Boolean
        Dim revpn As String
        tbool = False
        If IsPN(tpnstr) = False Then Return tbool
        If IsRevdPN(tpnstr) = False Then Return tbool
        revpn = GetPNRev(tpnstr)
        For i = 1 To VB.Len(revpn)
            ' Every revision character must match relrevform.
            If VB.Mid(revpn, i, 1) Like relrevform = False Then Return tbool
        Next i
        tbool = True
        Return tbool
    End Function
    Function IsPN(ByRef tpnstr As String) As Boolean
        On Error Resume Next
        Dim tbody, trevstr, teststr As String
        Dim i As Integer
        Dim tbool As Boolean
        tbool = False
        teststr = Trim(tpnstr)
        If teststr = "" Then 'empty
            Return tbool
        End If
        ' With R as the separator a trailing R would leave an empty revision, so it is rejected;
        ' with other separators R is a valid last body character.
        If revsepform = "R" And VB.Right(teststr, 1) = revsepform Then
            Return tbool
        End If
        If VB.Right(teststr, 1) = "-" Then 'rightmost character is hyphen
            Return tbool
        End If
        If VB.Right(teststr, 1) = "." Then 'rightmost character is period
            Return tbool
        End If
        If VB.Len(teststr) < minpnlen Then 'PN is too short
            Return tbool
        End If
        ' The separator must sit at position prfxlen; with prfxcharlen 3 and prfxlen 4, "ABC-1234"
        ' has the dash at 4.
        If prfxsepform <> "" And VB.Mid(teststr, prfxlen, 1) <> prfxsepform Then 'invalid separator char
            Return tbool
        End If
        For i = 1 To prfxcharlen 'check for valid prefix chars
            If VB.Mid(teststr, i, 1) Like allowableprefixchars = False Then
                Return tbool
            End If
        Next i

        ' Drops the prefix and its separator, so the checks below see only body and revision.
        teststr = VB.Right(teststr, VB.Len(teststr) - prfxlen)
        If InStr(teststr, revsepform) > 0 Then 'check revision separator
            trevstr = ""
            If revcharlen < 4 Then
                ' The revision is exactly revcharlen characters after the separator; with
                ' revcharlen 2, "1234-AB" has the separator at 7 - 2 = 5.
                If VB.Mid(teststr, VB.Len(teststr) - revcharlen, 1) = revsepform Then 'allows for longer revision numbering with different seperators
                    trevstr = VB.Right(teststr, revcharlen)
                End If
            ElseIf revcharlen = 4 Then 'check revision
                ' revcharlen 4 takes a revision of 1 or 2 characters; 5 takes 2 or 3; any other
                ' value 1, 2 or 3.
                If VB.Mid(teststr, VB.Len(teststr) - 1, 1) = revsepform Or VB.Mid(teststr, VB.Len(teststr) - 2, 1) = revsepform Then
                    trevstr = VB.Right(teststr, VB.Len(teststr) - GetLastOf(teststr, revsepform))
                End If
            ElseIf revcharlen = 5 Then 'check revison
                If VB.Mid(teststr, VB.Len(teststr) - 2, 1) = revsepform Or VB.Mid(teststr, VB.Len(teststr) - 3, 1) = revsepform Then
                    trevstr = VB.Right(teststr, VB.Len(teststr) - GetLastOf(teststr, revsepform))
                End If
            Else
                If VB.Mid(teststr, VB.Len(teststr) - 1, 1) = revsepform Or VB.Mid(teststr, VB.Len(teststr) - 2, 1) = revsepform Then
                    trevstr = VB.Right(teststr, VB.Len(teststr) - GetLastOf(teststr, revsepform))
                Else 'check for side rev
                    If VB.Len(teststr) > 3 Then
                        If VB.Mid(teststr, VB.Len(teststr) - 3, 1) = revsepform Then
                            trevstr = VB.Right(teststr, VB.Len(teststr) - GetLastOf(teststr, revsepform))
                        End If
                    End If
                End If
            End If
            ' If the separator is not at a revision position, trevstr stays empty and the
            ' separator remains in the body, where it must pass allowablechars.
            If trevstr <> "" Then 'check revision
                For i = 1 To VB.Len(trevstr)
                    If VB.Mid(trevstr, i, 1) Like "[A-Z0-9]" = False Then
                        Return tbool
                    End If
                Next i
                'remove revision number
                teststr = VB.Left(teststr, VB.Len(teststr) - (VB.Len(trevstr) + 1))
            End If
        End If
        'check body for non alphanumeric characters
        For i = 1 To VB.Len(teststr)
            If VB.Mid(teststr, i, 1) Like allowablechars = False Then
                Return tbool
            End If
        Next i
        'final part checks
        If VB.Right(teststr, 1) = "-" Then 'cannot end with dash
            Return tbool
        End If
        If VB.Right(teststr, 1) = "." Then 'cannot end with dot
            Return tbool
        End If
        If VB.Left(teststr, 1) = "-" Then 'cannot start with dash
            Return tbool
        End If
        If VB.Left(teststr, 1) = "." Then 'cannot start with dot
            Return tbool
        End If
        If InStr(teststr, "--") > 0 Then 'double dash is not allowed
            Return tbool
        End If
        If InStr(teststr, "..") > 0 Then 'double dot is not allowed
            Return tbool
        End If
        If InStr(teststr, "-.") > 0 Then 'dash dot combination is not allowed
            Return tbool
        End If
        If InStr(teststr, ".-") > 0 Then 'dot dash combination is not allowed
            Return tbool
        End If
        tbool = True
        Return tbool
    End Function
    Function getpnfromline(ByRef tpnstr As String) As String
        On Error Resume Next
        Dim mystr As String
        Dim tstr As String
        mystr = ""
        tstr = tpnstr
        ' Field 1 must pass IsPN; otherwise the result is empty.
        tstr = Trim(GetLineArg(tstr, CShort(1)))
        If IsPN(tstr) Then
            mystr = tstr
        End If
        Return mystr
    End Function
    Function getdescfromline(ByRef tpnstr As String) As String
        On Error Resume Next
        Dim mystr As String
        Dim tstr, tpn As String
        mystr = ""
        tstr = tpnstr
        ' If field 1 is not a valid PN, tpn is empty and the result is the first non-empty field
        ' instead of a description.
        tpn = getpnfromline(tstr)
        ' VB Trim removes only spaces, so tabs after the PN are stripped by the loop below.
        mystr = Trim(VB.Right(tstr, VB.Len(tstr) - VB.Len(tpn)))
        While VB.Len(mystr) > 0 And VB.Left(mystr, 1) = TB
            mystr = VB.Right(mystr, VB.Len(mystr) - 1)
        End While
        If InStr(mystr, TB) > 0 Then
            mystr = GetLeftOf(mystr, TB)
        End If
        getdescfromline = mystr
    End Function
    Function GetAdjustedBOMPN(ByRef tpnstr As String) As String 'get PN that will scroll in BOM
        On Error Resume Next
        Dim tstr As String = tpnstr
        Dim tlen, taddlen As Integer
        tlen = VB.Len(tpnstr)
        ' Too short or wider than the column: returned unpadded.
        If tlen < minpnlen Then
            Return tstr
        End If
        If tlen > 31 Then 'greater than nominal BOM PN column width
            Return tstr
        End If
        ' An 8-character PN with a prefix separator aims at 33, so it takes four tabs (16, 24, 32,
        ' 40) instead of three.
        If tlen = 8 And prfxsepform <> "" Then
            taddlen = 33
        Else
            taddlen = VIEW_BACKLOG
        End If
        ' Each pass moves to the next multiple of 8 and adds one tab: length 10 goes 16, 24, 32,
        ' three tabs; length 31 needs one.
        While tlen < taddlen
            tlen = tlen + (8 - (tlen Mod 8))
            tstr = tstr & TB
        End While
        Return tstr
    End Function
    Function GetAdjustedSpacePN(ByRef tpnstr As String) As String 'get PN that will scroll in NBOM
        On Error Resume Next
        Dim tstr As String = tpnstr
        Dim tlen, taddlen As Integer
        tlen = VB.Len(tpnstr)
        If tlen < minpnlen Then
            Return tstr
        End If
        If tlen > 31 Then 'greater than nominal BOM PN column width
            Return tstr
        End If
        If tlen = 8 Then
            taddlen = 33
        Else
            taddlen = VIEW_BACKLOG
        End If
        ' Same stops as the tab version, but each adds 8 spaces: length 10 gets 24 spaces, ending
        ' at 34. Length 8 always aims at 33 here.
        While tlen < taddlen
            tlen = tlen + (8 - (tlen Mod 8))
            tstr = tstr & VB.Space(8)
        End While
        Return tstr
    End Function
    Function GetPNRev(ByRef key As String) As String
        On Error Resume Next
        Dim checkstr As String
        Dim tint As Integer
        GetPNRev = ""
        checkstr = Trim(key)
        If revcharlen < 4 Then
            ' Needs room for minpnlen plus separator plus revcharlen characters; minpnlen 8 and
            ' revcharlen 1 need at least 10.
            If VB.Len(checkstr) < revcharlen + 1 + minpnlen Then
                Return "" 'PN is too short
            End If
            ' tint is the separator position: "ABC-1234-A" has length 10, so tint = 9.
            tint = VB.Len(checkstr) - revcharlen
            If VB.Mid(checkstr, tint, 1) <> revsepform Then
                Return ""
            End If
            GetPNRev = VB.Mid(checkstr, tint + 1, revcharlen)
        ElseIf revcharlen = 4 Then
            If VB.Len(checkstr) < 2 + minpnlen Then
                Return "" 'PN is too short
            End If
            ' The separator nearest the end is tried first, so a one-character revision wins over
            ' a two-character one.
            If VB.Mid(checkstr, VB.Len(checkstr) - 1, 1) = revsepform Then 'rev is 3 characters
                GetPNRev = VB.Right(checkstr, 1)
            ElseIf VB.Mid(checkstr, VB.Len(checkstr) - 2, 1) = revsepform Then 'rev is 4 characters
                GetPNRev = VB.Right(checkstr, 2)
            Else
                Return "" 'no rev found
            End If
        ElseIf revcharlen = 5 Then
            ' No length check in this branch; revisions of 2 or 3 characters.
            If VB.Mid(checkstr, VB.Len(checkstr) - 2, 1) = revsepform Then
                GetPNRev = VB.Right(checkstr, 2)
            ElseIf VB.Mid(checkstr, VB.Len(checkstr) - 3, 1) = revsepform Then
                GetPNRev = VB.Right(checkstr, 3)
            Else
                Return "" 'no rev found 
            End If
        Else
            If VB.Len(checkstr) < 2 + minpnlen Then
                Return "" 'PN is too short
            End If
            ' A body character equal to the separator near the end is read as the separator.
            If VB.Mid(checkstr, VB.Len(checkstr) - 1, 1) = revsepform Then
                GetPNRev = VB.Right(checkstr, 1)
            ElseIf VB.Mid(checkstr, VB.Len(checkstr) - 2, 1) = revsepform Then
                GetPNRev = VB.Right(checkstr, 2)
            ElseIf VB.Mid(checkstr, VB.Len(checkstr) - 3, 1) = revsepform Then
                GetPNRev = VB.Right(checkstr, 3)
            Else
                Return "" 'no rev found
            End If
        End If
        Return GetPNRev
    End Function
    Sub CopyBOMListtoGridData(ByRef inlist As System.Windows.Forms.ListBox, ByRef ingrid As System.Windows.Forms.DataGridView)
        ' Element 1 is never filled, so grid column 1 stays empty; getbomgridline skips that
        ' column when turning a row back into text.
        Dim tstr(6) As String
        On Error Resume Next
        Dim i As Integer
        ingrid.Rows.Clear()
        For i = 0 To inlist.Items.Count - 1
            tstr(0) = GetLineArg(inlist.Items(i).ToString, CShort(1))
            tstr(2) = GetLineArg(inlist.Items(i).ToString, CShort(2))
            tstr(3) = GetLineArg(inlist.Items(i).ToString, CShort(3))
            tstr(4) = GetLineArg(inlist.Items(i).ToString, CShort(4))
            tstr(5) = GetLineArg(inlist.Items(i).ToString, CShort(5))
            ingrid.Rows.Add(tstr)
            ' Column 2's colour follows the status in field 2 of the line.
            ingrid.Item(2, ingrid.Rows.Count - 1).Style.BackColor = GetStatColor(ReturnStatus(tstr(2)))
        Next i
        ingrid.Visible = True
    End Sub
    Function getbomgridline(ByRef ingrid As System.Windows.Forms.DataGridView, ByRef tind As Integer) As String
        On Error Resume Next
        Dim tstr As String = ""
        Dim i As Integer
        If ingrid.Columns.Count = 0 Then
            Return tstr
        End If
        For i = 0 To ingrid.Columns.Count - 1
            If i <> 1 Then 'skip second column
                ' A cell whose Value is Nothing raises an error here; On Error Resume Next skips
                ' the whole statement, so that cell adds neither text nor tab.
                tstr = tstr & ingrid.Rows(tind).Cells(i).Value.ToString & TB
            End If
        Next i
        tstr = VB.Left(tstr, VB.Len(tstr) - 1) 'remove trailing tab
        Return tstr
    End Function
    Function getgridline(ByRef inrow As System.Windows.Forms.DataGridViewRow) As String
        On Error Resume Next
        Dim tstr As String = ""
        Dim i As Integer
        If inrow.Cells.Count = 0 Then
            Return tstr
        End If
        For i = 0 To inrow.Cells.Count - 1
            ' Same as in getbomgridline: a Nothing cell adds neither text nor tab.
            tstr = tstr & inrow.Cells(i).Value.ToString & TB
        Next i
        tstr = VB.Left(tstr, VB.Len(tstr) - 1) 'remove trailing tab
        Return tstr
    End Function
	
	Function GetPNBody(ByRef key As String) As String
		
		On Error Resume Next
		Dim tpnstr As String
		GetPNBody = ""
		tpnstr = GetPNRoot(key)
		If tpnstr = "" Then
			Exit Function
		End If
		GetPNBody = VB.Right(tpnstr, VB.Len(tpnstr) - prfxlen)
		If VB.Left(GetPNBody, 1) = "-" Then 'remove leading hyphen
			GetPNBody = GetRightOf(GetPNBody, "-")
		End If
		
	End Function
	
	Function GetPNRoot(ByRef key As String) As String 'gets complete body of part number
		
		On Error Resume Next
		
		Dim torgkey As String
		Dim tlen As Integer
		torgkey = Trim(key)
		
		GetPNRoot = ""
		If torgkey = "" Then
			Exit Function
		End If
		' Everything from the first + on is dropped first; "ABC-1234-A+X" is handled as
		' "ABC-1234-A".
		If InStr(torgkey, "+") > 0 Then
			torgkey = GetLeftOf(torgkey, "+")
		End If
		
		tlen = VB.Len(torgkey)
		' A key without a recognisable revision is returned whole, trimmed.
		If Not IsRevdPN(torgkey) Then
			GetPNRoot = torgkey 'doesn't look like a valid revision code
			Exit Function
		End If
		If revcharlen < 4 Then
			GetPNRoot = VB.Left(torgkey, tlen - (revcharlen + 1))
			Exit Function
		End If
		If revcharlen = 4 Then
			' If neither position holds the separator, the result stays empty even though IsRevdPN
			' accepted the key.
			If VB.Mid(torgkey, tlen - 1, 1) = revsepform Then 'revision is 3 characters
				GetPNRoot = VB.Left(torgkey, tlen - 2)
			ElseIf VB.Mid(torgkey, tlen - 2, 1) = revsepform Then 'revision is 4 characters
				GetPNRoot = VB.Left(torgkey, tlen - 3)
			End If
			Exit Function
		ElseIf revcharlen = 5 Then
			If VB.Mid(torgkey, tlen - 2, 1) = revsepform Then
				GetPNRoot = VB.Left(torgkey, tlen - 3)
			ElseIf VB.Mid(torgkey, tlen - 3, 1) = revsepform Then
				GetPNRoot = VB.Left(torgkey, tlen - 4)
			End If
			Exit Function
		End If
		' Here a separator one, two or three characters from the end marks a revision of 1, 2 or 3
		' characters.
		If VB.Mid(torgkey, tlen - 1, 1) = revsepform Then 'revision is 2 characters
			GetPNRoot = VB.Left(torgkey, tlen - 2)
		ElseIf VB.Mid(torgkey, tlen - 2, 1) = revsepform Then 'revision is 3 characters
			GetPNRoot = VB.Left(torgkey, tlen - 3)
		ElseIf VB.Mid(torgkey, tlen - 3, 1) = revsepform Then 'revision is 4 characters
			GetPNRoot = VB.Left(torgkey, tlen - 4)
		End If
		
	End Function
	
	Function GetPNDocRoot(ByRef key As String) As String 'gets standard prefix and body of part number
		On Error Resume Next
		Dim tstr, tbod, tpfx As String
		tstr = ""
        tpfx = GetPNPrfx(key)
        tbod = GetPNBody(key)
        If tpfx = "" Or tbod = "" Then
            Return tstr
        End If
        ' The standard separator replaces whatever separator the key used; empty if prefix or body
        ' is missing.
        tstr = tpfx & StdPrfxSepChar & tbod
        Return tstr
    End Function
    Function GetPNPrfx(ByRef key As String) As String
        On Error Resume Next
        Dim tkey As String
        GetPNPrfx = ""
        tkey = key
        If InStr(tkey, TB) > 0 Then
            tkey = GetLeftOf(tkey, TB)
        End If
        ' No validation: simply the first prfxcharlen characters of the text before the first tab.
        GetPNPrfx = VB.Left(tkey, prfxcharlen)
    End Function
    Function GetIndents(ByRef stra As String) As Integer
        On Error Resume Next
        Dim i As Integer
        For i = 1 To VB.Len(stra)
            If VB.Mid(stra, i, 1) <> " " Then Exit For
        Next i
        ' An all-space string runs to Len + 1 and returns its length; an empty one returns 0.
        Return i - 1
    End Function
    Function GetTabs(ByRef stra As String) As Integer
        On Error Resume Next
        Dim tstr As String
        Dim i As Integer
        For i = 1 To VB.Len(stra)
            tstr = VB.Mid(stra, i, 1)
            If tstr <> TB Then Exit For
        Next i
        Return i - 1
    End Function
    Function StripOffLeadingDelims(ByVal stra As String, ByVal delim As String) As String
        On Error Resume Next
        Dim i As Integer
        Dim tstr As String = ""
        For i = 1 To VB.Len(stra)
            ' delim is compared with single characters, so a longer delimiter strips nothing;
            ' "--AB" with "-" gives "AB".
            If VB.Mid(stra, i, 1) <> delim Then Exit For
        Next i
        tstr = VB.Right(stra, VB.Len(stra) - (i - 1))
        Return tstr
    End Function
    Function GetFileDateCreated(ByRef filespec As String) As String 'get date/time created
        On Error Resume Next
        Dim temptime As System.DateTime
        Dim mystr As String = ""
        temptime = System.IO.File.GetCreationTime(filespec)
        mystr = CStr(temptime)
        Return mystr
    End Function
    Function GetDirDateCreated(ByRef filespec As String) As String 'get date/time created
        On Error Resume Next
        Dim temptime As System.DateTime
        Dim mystr As String = ""
		temptime = System.IO.Directory.GetCreationTime(filespec)
		mystr = CStr(temptime)
		Return mystr
	End Function
    Function GetFileDateAccessed(ByRef filespec As String) As String 'get date/time last accessed
        On Error Resume Next
        Dim temptime As System.DateTime
        temptime = System.IO.File.GetLastAccessTime(filespec)
        Return CStr(temptime)
    End Function
    Function GetFileDateUpdated(ByRef infile As String) As String 'get date/time last modified
        On Error Resume Next
        Dim tdate As System.DateTime
        tdate = System.IO.File.GetLastWriteTime(infile)
        ' No zero padding, so 9:05:03 gives "9.5.3" for the time part and these strings do not
        ' sort by time.
        Return CStr(tdate.Year) & "." & CStr(tdate.Month) & "." & CStr(tdate.Day) & "." & CStr(tdate.Hour) & "." & CStr(tdate.Minute) & "." & CStr(tdate.Second)
    End Function

    Function GetFileDateModified(ByRef filespec As String) As String
        On Error Resume Next
        Dim mystr As String = ""
        ' A missing file gives an empty string.
        If System.IO.File.Exists(filespec) Then
            mystr = CStr(FileDateTime(filespec))
        End If
        Return mystr
    End Function
    Function GetFolderDateModified(ByRef filespec As String) As String
        On Error Resume Next
        Dim mystr As String = ""
        Dim tdate As System.DateTime
        Dim di As IO.DirectoryInfo
        If System.IO.Directory.Exists(filespec) Then
            di = New IO.DirectoryInfo(filespec)
            tdate = di.LastWriteTime
            mystr = tdate.ToString
        End If
        Return mystr
    End Function
    Function GetFileDateModifiedLong(ByVal filespec As String) As Long
        On Error Resume Next
        Dim tdate As System.DateTime
        tdate = System.IO.File.GetLastWriteTime(filespec)
        ' An approximate day count, not unique across years: day 366 of leap year Y equals day 1
        ' of year Y + 1 (365Y + 366 = 365(Y + 1) + 1).
        Return 365 * Val(tdate.Year) + Val(tdate.DayOfYear)
    End Function
    ''' <summary>
    ''' Accepts ASCII codes of digits, both letter cases, dash, period, underscore and backspace
    ''' (8). The Boolean results become the text "True" or "False" because the return type is
    ''' String.
    ''' </summary>
    Function usernamechars(ByRef inasc As Integer) As String
        On Error Resume Next
        usernamechars = False
        'Chr (0 to 9) 48 to 57
        If inasc >= 48 And inasc <= 57 Then
            usernamechars = True
        End If
        'Chr ( A to Z) 65 to 90
        If inasc >= 65 And inasc <= 90 Then
            usernamechars = True
        End If

        'Chr (a to z) 97 to 122
        If inasc >= 97 And inasc <= 122 Then
            usernamechars = True
        End If

        If inasc = 45 Then '-
            usernamechars = True
        End If
        'Chr( period ) 46
        If inasc = 46 Then
            usernamechars = True
        End If
        'Chr (_ under bar) 95
        If inasc = 95 Then
            usernamechars = True
        End If
        'Chr( backspace ) 8
        If inasc = 8 Then
            usernamechars = True
        End If
    End Function
End Module
