Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Partial Module PDM1
	
    ''' <summary>
    ''' Supplies the per-position character codes for GetAuth, which reads exactly 12 characters of
    ''' it, one per pass.
    ''' </summary>
    Public Const InitCode As String = "903592744315"


    ''' <summary>
    ''' Separator text placed between prefix and body in the plain part number form;
    ''' ConverRootToDocPN splits on it and ConverDocToPN writes it back.
    ''' </summary>
    Public prfxsepform As String
    ''' <summary>
    ''' Fixed prefix length that ConverDocToPN cuts off when StdPrfxSepChar is empty and no
    ''' separator marks where the prefix ends.
    ''' </summary>
    Public prfxcharlen As Integer

	''' <summary>
	''' Turns a part number into document form by rebuilding it from its prefix, body and revision
	''' joined with the standard separators; the result is empty when prefix or body cannot be
	''' found, and under Resume Next any failing step is skipped rather than raised.
	''' </summary>
	Function ConverToDocPN(ByRef pn As String) As String
		
		On Error Resume Next
		
		Dim tpn, tprfx, trev As String
		
		ConverToDocPN = ""

		' A value for which InstrQty reports two underscores is taken as already in document form
		' and returned unchanged.
		If InstrQty(pn, "_") = 2 Then
			ConverToDocPN = pn
		Else
			tprfx = GetPNPrfx(pn)
			tpn = GetPNBody(pn)
			trev = GetPNRev(pn)

			If (tprfx = "") Or (tpn = "") Then
				Exit Function
			Else
				If trev <> "" Then
					ConverToDocPN = tprfx & StdPrfxSepChar & tpn & StdRevSepChar & trev
				Else
					ConverToDocPN = tprfx & StdPrfxSepChar & tpn
				End If
			End If
		End If
	End Function
	
	''' <summary>
	''' Like ConverToDocPN but ignores revisions: the body is everything right of the prefix plus
	''' prfxsepform, so a root number with no revision maps to prefix, StdPrfxSepChar, body.
	''' </summary>
	Function ConverRootToDocPN(ByRef pn As String) As String
		
		On Error Resume Next
		
		Dim tpn, tprfx As String
		
		ConverRootToDocPN = ""
		
		If Trim(pn) = "" Then Exit Function
		
		tprfx = GetPNPrfx(pn)
		tpn = GetRightOf(pn, tprfx & prfxsepform)
		
		If (tprfx = "") Or (tpn = "") Then
			Exit Function
		Else
			ConverRootToDocPN = tprfx & StdPrfxSepChar & tpn
		End If
		
	End Function
	
	''' <summary>
	''' Reverse of ConverToDocPN: strips the document prefix, finds the revision separator near the
	''' end of the body, and rebuilds prefix &amp; prfxsepform &amp; body &amp; revsepform &amp;
	''' rev; if prefix or body comes out empty the input is returned unchanged.
	''' </summary>
	Function ConverDocToPN(ByRef pn As String) As String
		
		On Error Resume Next
		
		Dim tpn, tprfx, trev As String
		Dim ind As Integer
		Dim tr As String
        Dim trln As Integer
		
		ConverDocToPN = pn
		
		tpn = pn
		tprfx = GetPNPrfx(tpn)
		If StdPrfxSepChar = "" Then
			tpn = Right(tpn, Len(tpn) - prfxcharlen)
		Else
			tpn = GetRightOf(tpn, StdPrfxSepChar)
		End If
		
		trln = Len(tpn)
		
		' ind is the expected position of StdRevSepChar. Below 4 it must sit exactly revcharlen
		' from the end, e.g. body "12345-A" with revcharlen 1 gives trln 7, ind 6, rev "A", body
		' "12345". At 4 the separator may sit 1 or 2 from the end, at 5 it may sit 2 or 3, above 5
		' it may sit 1, 2 or 3; ind = 1 marks not found.
		If revcharlen < 4 Then
			ind = trln - revcharlen
		Else
			If revcharlen = 4 Then
                If Mid(tpn, trln - 1, 1) = StdRevSepChar Then
                    ind = trln - 1
                Else
                    If Mid(tpn, trln - 2, 1) = StdRevSepChar Then
                        ind = trln - 2
                    Else
                        ind = 1
                    End If
                End If
			Else
				If revcharlen = 5 Then
                    If Mid(tpn, trln - 2, 1) = StdRevSepChar Then
                        ind = trln - 2
                    Else
                        If Mid(tpn, trln - 3, 1) = StdRevSepChar Then
                            ind = trln - 3
                        Else
                            ind = 1
                        End If
                    End If
				Else
                    If Mid(tpn, trln - 1, 1) = StdRevSepChar Then
                        ind = trln - 1
                    Else
                        If Mid(tpn, trln - 2, 1) = StdRevSepChar Then
                            ind = trln - 2
                        Else
                            If Mid(tpn, trln - 3, 1) = StdRevSepChar Then
                                ind = trln - 3
                            Else
                                ind = 1
                            End If
                        End If
                    End If
				End If
			End If
		End If
		
		tr = tpn
		trev = ""
		
		' Requiring ind > 2 keeps at least two body characters before the separator, and the
		' recheck of the character guards the fixed-position case below 4; otherwise the whole
		' body is kept with no revision.
		If ind > 2 Then
            If Mid(tpn, ind, 1) = StdRevSepChar Then
                trev = revsepform & Mid(tpn, ind + 1, revcharlen)
                tr = Mid(tpn, 1, ind - 1)
            End If
		End If
		
		If (tprfx = "") Or (tr = "") Then
			Exit Function
		Else
			ConverDocToPN = tprfx & prfxsepform & tr & trev
		End If
		
	End Function
	
	''' <summary>
	''' Copies one file after checking that the source exists; an existing destination is confirmed
	''' with the user when verbose, otherwise deleted without asking, and declining leaves both
	''' files untouched.
	''' </summary>
	Sub CpyFile(ByRef srcfile As String, ByRef destfile As String, ByVal verbose As Boolean)
		
		On Error GoTo L0
		Dim resp As MsgBoxResult
		
		If System.IO.File.Exists(srcfile) = False Then
			MsgBox("Can't find: '" & srcfile & "'.  Copy aborted.")
			Exit Sub
		End If
		
		' Compares the path text only, so the same file written two different ways is not detected
		' here.
		If srcfile = destfile Then Exit Sub
		
		If System.IO.File.Exists(destfile) Then
			If verbose Then
				resp = MsgBox("Destination file: '" & destfile & "' already exists.  OVERWRITE?", MsgBoxStyle.YesNo)
                If resp = MsgBoxResult.Yes Then
                    DeleteFile(destfile, True)
                Else
                    Exit Sub
                End If
			Else
				DeleteFile(destfile, False)
			End If
		End If
		
		If debugmode Then MsgBox(srcfile & "," & destfile)
		FileCopy(srcfile, destfile)
		
		Exit Sub
' Any error shows its text; a permission-denied error also gets a hint that the source is in use.
L0: 
		MsgBox(ErrorToString())
		If UCase(ErrorToString()) = "PERMISSION DENIED" Then
			MsgBox("Can't create new document.  File '" & srcfile & "' is currently in use.")
		End If
		
	End Sub
	
	''' <summary>
	''' Copies a file into a folder under its own file name, taken from getfilefrompath; an empty
	''' folder argument does nothing, and a trailing backslash is added so the name can be appended
	''' directly.
	''' </summary>
	Sub CpyFiletoDir(ByRef srcfile As String, ByRef destdir As String)
		
		On Error GoTo L0
		
		Dim tdest As String
		
		tdest = destdir
		
		If tdest = "" Then Exit Sub
		If Right(tdest, 1) <> "\" Then tdest = tdest & "\"
		If System.IO.File.Exists(srcfile) = False Then
			MsgBox("Can't find: '" & srcfile & "'.  Copy aborted.")
			Exit Sub
		End If
		
		If srcfile = tdest Then Exit Sub
		
		If System.IO.Directory.Exists(destdir) = False Then
			MsgBox("Destination folder: '" & destdir & "' Does not exist.  File copy to directory aborted.")
			Exit Sub
		End If
		
		FileCopy(srcfile, tdest & getfilefrompath(srcfile))
		Exit Sub
L0: 
		MsgBox(ErrorToString())
		If UCase(ErrorToString()) = "PERMISSION DENIED" Then
			MsgBox("Can't copy file to directory.  File '" & srcfile & "' may be in use.")
		End If
		
	End Sub
	
	''' <summary>
	''' Copies with no prompts, deleting any existing destination first; a missing source is
	''' reported only when verbose.
	''' </summary>
	Sub CpyFileOverwrite(ByRef srcfile As String, ByRef destfile As String, ByRef verbose As Boolean)
		
		On Error Resume Next
		
		If System.IO.File.Exists(srcfile) = False Then
			If verbose Then
				MsgBox("Can't find: '" & srcfile & "'.  Copy aborted.")
			End If
			Exit Sub
		End If
		
		If srcfile = destfile Then Exit Sub
		
		DeleteFile(destfile, False)
		
		If debugmode Then MsgBox(srcfile & "," & destfile)
		' Clearing here makes the check below reflect only FileCopy, not errors skipped earlier,
		' such as DeleteFile on an absent destination.
		Err.Clear()
		FileCopy(srcfile, destfile)
		If verbose And Err.Number <> 0 Then MsgBox("Can't copy '" & srcfile & "' to '" & destfile & "'.  " & ErrorToString())
		
	End Sub
	
	''' <summary>
	''' Copies every file in the source folder that shares the source's base name under any
	''' extension, renaming each to the destination base name while keeping its extension, and
	''' overwriting existing targets through non-verbose CpyFile.
	''' </summary>
	Sub CpyAllFilesOverwrite(ByRef srcfile As String, ByRef destfile As String)

        On Error GoTo L0
		
		Dim tfile As String
		Dim toldn, tnewn, tolddir, tnewdir As String
		Dim ind As Integer
        Dim tsrcfile, tdestfile As String
		
        tsrcfile = srcfile
		tolddir = ""
        tdestfile = destfile
		tnewdir = ""
		
        If System.IO.File.Exists(tsrcfile) = False Then
			MsgBox("Can't find: '" & srcfile & "'.  Copy aborted.")
			Exit Sub
		End If
		
		If srcfile = destfile Then Exit Sub
        'file names my contain dot serperators and version info in brackets
        'strip of file ext and version info
        tsrcfile = GetFileWithoutExtension(tsrcfile)
        tdestfile = GetFileWithoutExtension(tdestfile)

        'separate file path from base filename
        If InStr(tsrcfile, "\") <> 0 Then
            ind = Len(tsrcfile)
            Do While ind >= 1
                If Mid(tsrcfile, ind, 1) = "\" Then Exit Do
                ind = ind - 1
            Loop
            'found a sep
            If ind > 0 Then
                tolddir = Left(tsrcfile, ind)
                tsrcfile = Right(tsrcfile, Len(tsrcfile) - ind)
            End If
        End If
        If InStr(tdestfile, "\") <> 0 Then
            ind = Len(tdestfile)
            Do While ind >= 1
                If Mid(tdestfile, ind, 1) = "\" Then Exit Do
                ind = ind - 1
            Loop
            'found a sep
            If ind > 0 Then
                tnewdir = Left(tdestfile, ind)
                tdestfile = Right(tdestfile, Len(tdestfile) - ind)
            End If
        End If
		
		'then same as copy all w/ overwrite
        'copy all files from old to new.
		For Each tfile In My.Computer.FileSystem.GetFiles(tolddir, FileIO.SearchOption.SearchTopLevelOnly, tsrcfile & ".*")
			toldn = getfilefrompath(tfile)
			tnewn = GetFileExtension(toldn)
			If debugmode Then MsgBox(tfile & "," & tnewdir & tdestfile & tnewn)
            CpyFile(tfile, tnewdir & tdestfile & tnewn, False)
        Next
        Exit Sub
L0:
        MsgBox("Copy of files from '" & srcfile & "' to '" & destfile & "' did not complete.  " & ErrorToString())
		
	End Sub
	
	''' <summary>
	''' The API fills the 255-character buffer and the text is cut at the first null; if no null is
	''' present Left gets a negative length, the error is skipped and the result stays Nothing.
	''' </summary>
	Function GetCompName() As String
		' returns local computer name
        Dim rv As Integer, lpBuff As String, nSize As Integer
        On Error Resume Next

        lpBuff = Space(255)
        nSize = 255
        rv = ADVAPI32.GetComputerName(lpBuff, nSize)
        GetCompName = Left(lpBuff, InStr(lpBuff, Chr(0)) - 1)

    End Function

    ''' <summary>
    ''' Same buffer and null-cut handling as GetCompName, applied to the logged-on user name.
    ''' </summary>
    Function GetCompUserName() As String
        Dim rv As Integer, lpBuff As String, nSize As Integer
        ' returns the logged-on user name
        On Error Resume Next

        lpBuff = Space(255)
        nSize = 255
        rv = ADVAPI32.GetUserName(lpBuff, nSize)
        GetCompUserName = Left(lpBuff, InStr(lpBuff, Chr(0)) - 1)

    End Function


    ''' <summary>
    ''' Builds the expected authorization string from a 12-character machine code: tmac is used only
    ''' when exactly 12 characters long, otherwise tcomp; an empty result shows a message and End
    ''' stops the whole application.
    ''' </summary>
    Function GetAuth(ByRef tcomp As String, ByRef tmac As String, ByRef ttrial As Boolean) As String
        'if no tmac is passed, uses computer name tcomp to compute expected auth string
        Dim ti As Integer
        Dim tcd As String
        'computers by this point should return a MAC addrs.  Keep ability
        'to use computer name in case this functionality must be enabled in the future.
        On Error Resume Next

        GetAuth = ""
        tcd = tmac
        If Len(tcd) <> 12 Then tcd = tcomp
        If Len(tcd) < 1 Then
            MsgBox("Can't find computer's MAC id or Name.  See administrator.")
            End
        End If
        ' Normalises to 12 characters: longer codes keep their last 12, shorter ones are doubled
        ' until at least 12 then cut, e.g. "PC-7" becomes "PC-7PC-7PC-7PC-7" and then
        ' "PC-7PC-7PC-7".
        If Len(tcd) > 12 Then
            tcd = Right(tcd, 12)
        Else
            If Len(tcd) < 12 Then
                Do
                    tcd = tcd & tcd
                Loop Until Len(tcd) >= 12
                tcd = Left(tcd, 12)
            End If
        End If
        ti = 1
        ' For each position 1 to 12, the InitCode character code times the code of tcd read
        ' backwards is taken Mod (119 - ti), so each value is 0 to 117 and adds one or two hex
        ' digits, giving a 12 to 24 character string.
        Do
            GetAuth = GetAuth & Hex(Asc(Mid(InitCode, ti, 1)) * Asc(Mid(tcd, 13 - ti, 1)) Mod (119 - ti))
            ti = ti + 1
        Loop Until ti > 12
        ' Trial authorizations carry TrialEndDate appended after the hex digits.
        If ttrial Then
            GetAuth = GetAuth & TrialEndDate
        End If
    End Function
	
	''' <summary>
	''' Copies a whole folder tree into an existing destination folder; with overwrite the
	''' destination is deleted and recreated empty first, so only the source contents remain.
	''' </summary>
	Sub DirCopy(ByRef srcdir As String, ByRef destdir As String, ByRef overwrite As Boolean)
		' srcdir folder is copied to destdir
        On Error Resume Next

		Dim tsrcdir As String
		Dim tdestdir As String
		
		tsrcdir = srcdir
		tdestdir = destdir
		
		If Len(srcdir) < 1 Then
			MsgBox("No source folder specified to copy.")
			Exit Sub
		End If
		
		If Len(destdir) < 1 Then
			MsgBox("No destination folder specified to copy to.")
			Exit Sub
		End If
		
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		System.Windows.Forms.Application.DoEvents()
        ' Trailing backslashes are removed so the existence checks and DeleteFolder receive the
        ' bare folder path.
        If Right(tsrcdir, 1) = "\" Then tsrcdir = Left(tsrcdir, Len(tsrcdir) - 1)
        If Right(tdestdir, 1) = "\" Then tdestdir = Left(tdestdir, Len(tdestdir) - 1)
		System.Windows.Forms.Application.DoEvents()
		
		If Not System.IO.Directory.Exists(tsrcdir) Then
			MsgBox("Folder copy error: Source directory '" & srcdir & "' not found.")
			Exit Sub
		End If
		
		If Not System.IO.Directory.Exists(tdestdir) Then
			MsgBox("Folder copy error: Destination directory '" & destdir & "' not found.")
			Exit Sub
		End If
		
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		If overwrite Then
			DeleteFolder(tdestdir)
		End If
		If Not System.IO.Directory.Exists(tdestdir) Then
            System.IO.Directory.CreateDirectory(tdestdir)
        End If

        CopyDir(tsrcdir, tdestdir)

        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
	
    ''' <summary>
    ''' Recursively copies files and subfolders; files already present at the destination are
    ''' skipped, not replaced, and missing subfolders are created before recursing, so without the
    ''' DirCopy overwrite older destination files survive.
    ''' </summary>
    Sub CopyDir(ByVal srcdir As String, ByVal destdir As String)
        On Error Resume Next

        Dim d, tn, tdn As String

        If Right(srcdir, 1) <> "\" Then srcdir = srcdir & "\"
        If Right(destdir, 1) <> "\" Then destdir = destdir & "\"

        For Each tn In My.Computer.FileSystem.GetFiles(srcdir)
            tdn = destdir & IO.Path.GetFileName(tn)
            If Not My.Computer.FileSystem.FileExists(tdn) Then
                My.Computer.FileSystem.CopyFile(tn, tdn)
            End If
        Next

        For Each d In My.Computer.FileSystem.GetDirectories(srcdir)
            tdn = destdir & IO.Path.GetFileName(d)
            If Not My.Computer.FileSystem.DirectoryExists(tdn) Then
                My.Computer.FileSystem.CreateDirectory(tdn)
            End If
            CopyDir(d, tdn)
        Next

    End Sub
	
	''' <summary>
	''' Asks Windows for the program associated with the file; only return values above VIEW_BACKLOG
	''' count as success, and the 260-character buffer has its nulls turned to spaces and trimmed so
	''' padding and terminator vanish.
	''' </summary>
	Function FindExec(ByRef sfile As String) As String
		
		' Returns the executable application associated with the file.
        On Error Resume Next

		Dim lRet As Integer
		Dim fname As String
		Dim resstring As String
		Dim Ctr As Integer
		
		fname = sfile
        resstring = New String(" "c, 260)
		lRet = ADVAPI32.FindExecutable(sfile, vbNullString, resstring)
		
		If lRet > VIEW_BACKLOG Then
			For Ctr = 1 To Len(resstring)
                If Mid(resstring, Ctr, 1) = Chr(0) Then Mid(resstring, Ctr, 1) = " "
			Next Ctr
			FindExec = Trim(resstring)
		Else
			FindExec = ""
		End If
        ' Writes the entry value back to the ByRef argument after the API call.
        sfile = fname
        If debugmode Then MsgBox("Exec = " & FindExec)
    End Function
	
	''' <summary>
	''' Drops the first two tab-delimited fields and returns the rest, which may still hold tabs,
	''' e.g. "P1&lt;tab&gt;2&lt;tab&gt;R1,R2" gives "R1,R2"; a line with no tab comes back whole.
	''' </summary>
	Function GetBOMLineRefs(ByRef LineIn As String) As String
		
		' Currently gets the alternates listing from a BOM list tab delimited line
		' This list is the last item in the line
		
		Dim tln As String
		
		On Error Resume Next
		
		tln = LineIn
		GetBOMLineRefs = ""
		If InStr(tln, TB) > 0 Then
			tln = Right(tln, Len(tln) - InStr(tln, TB))
		End If
		
		If InStr(tln, TB) > 0 Then
			tln = Right(tln, Len(tln) - InStr(tln, TB))
		End If
		GetBOMLineRefs = tln
		
	End Function
	
	''' <summary>
	''' Adds the character codes of every character, e.g. "AB" gives 65 + 66 = 131; an empty string
	''' gives 0.
	''' </summary>
	Function GetCsum(ByRef tstr As String) As Integer
		
		Dim ind As Integer
		
		On Error Resume Next
		
		GetCsum = 0
		
		For ind = 1 To Len(tstr)
			GetCsum = GetCsum + Asc(Mid(tstr, ind, 1))
		Next ind
		
	End Function
	
	''' <summary>
	''' e.g. "P1&lt;tab&gt;2.50&lt;tab&gt;R1" yields "2.50", which General Number formatting turns
	''' into "2.5".
	''' </summary>
	Function GetBOMLineQty(ByRef LineIn As String) As String

        ' Returns the second tab delimited field of a BOM line, formatted as a number
        ' returns an empty string if the line has fewer than two tabs

        Dim tln As String

        On Error Resume Next

        tln = LineIn
        GetBOMLineQty = ""

        If InStr(tln, TB) > 0 Then
            tln = Right(tln, Len(tln) - InStr(tln, TB))
        End If

        If InStr(tln, TB) > 0 Then
            GetBOMLineQty = Left(tln, InStr(tln, TB) - 1)
        End If

        If GetBOMLineQty <> "" Then
            GetBOMLineQty = VB6.Format(GetBOMLineQty, "General Number")
        End If

	End Function
	
	''' <summary>
	''' Without a tab the result is empty; a first field such as "ABC-1, rev B" becomes the text
	''' left of the comma, revsepform, then the text right of "rev ".
	''' </summary>
	Function GetBOMLinePN(ByRef LineIn As String) As String

        ' First entry is part number
        ' If both name and rev are in the field (as "name, rev xxx"), return
        ' the name joined to the rev xxx portion by the rev separator
        'The remainder is tabbed fields

        On Error Resume Next

        GetBOMLinePN = ""

        If InStr(LineIn, TB) > 0 Then
            GetBOMLinePN = GetLeftOf(LineIn, TB)
        End If

        If InStr(GetBOMLinePN, ", rev ") > 0 Then
            GetBOMLinePN = GetLeftOf(GetBOMLinePN, ",") & revsepform & GetRightOf(GetBOMLinePN, "rev ")
        End If

    End Function


    Function GetBOMListItem(ByRef LineIn As String) As String

        ' First entry is item
        'The remainder is tabbed fields
        ' info fields are index, name, type, qty, refd

        On Error Resume Next

        GetBOMListItem = ""

        GetBOMListItem = GetLineArg(LineIn, 1)

    End Function

    ''' <summary>
    ''' Lines shorter than 44 characters are rejected outright, and the second field is returned
    ''' trimmed only when another tab follows it, e.g. "Part&lt;tab&gt; 123-45 &lt;tab&gt;..." gives
    ''' "123-45".
    ''' </summary>
    Function GetJobLinePN(ByRef LineIn As String) As String
		
		' Job line format is column heading label, tab, part number
		
		Dim tln As String
		Dim ind As Integer
		
		On Error Resume Next
		
		tln = LineIn
		GetJobLinePN = ""
		
		If Len(tln) < 44 Then Exit Function
        ind = InStr(tln, TB)
		If ind = 0 Then Exit Function
		tln = Right(tln, Len(tln) - ind)
		ind = InStr(tln, TB)
		If ind = 0 Then Exit Function
		GetJobLinePN = Trim(Left(tln, ind - 1))
		
	End Function
	
    ''' <summary>
    ''' Matching is by substring, not equality; the loop counter is the function result, so Exit
    ''' Function returns the matching index, and a startind past the end gives -1.
    ''' </summary>
    Function StringInList(ByRef tstlist As System.Windows.Forms.ListBox, ByRef tststr As String, ByRef NoCase As Boolean, ByRef startind As Integer) As Integer

        'return index of first occurance of tststr in tstlist or -1 if not present
        'if nocase = true, look case insensitive

        On Error Resume Next

        StringInList = -1
        If tstlist.Items.Count = 0 Then Exit Function

        For StringInList = startind To tstlist.Items.Count - 1
            If NoCase Then
                If InStr(UCase(tstlist.Items.Item(StringInList).ToString), UCase(tststr)) > 0 Then Exit Function
            Else
                If InStr(tstlist.Items.Item(StringInList).ToString, tststr) > 0 Then Exit Function
            End If
        Next

        StringInList = -1
    End Function

    ''' <summary>
    ''' Each removal shifts later indices down, so the scan restarts from startind after every
    ''' removal until a full pass removes nothing.
    ''' </summary>
    Sub RemoveFromList(ByRef tstlist As System.Windows.Forms.ListBox, ByRef tststr As String, ByRef NoCase As Boolean, ByRef startind As Integer)

        'remove from tstlist every item containing tststr
        'if nocase = true, look case insensitive

        Dim ind As Integer

        On Error Resume Next

L0:
        For ind = startind To tstlist.Items.Count - 1
            If NoCase Then
                If InStr(UCase(tstlist.Items.Item(ind).ToString), UCase(tststr)) > 0 Then
                    tstlist.Items.RemoveAt(ind)
                    GoTo L0
                End If
            Else
                If InStr(tstlist.Items.Item(ind).ToString, tststr) > 0 Then
                    tstlist.Items.RemoveAt(ind)
                    GoTo L0
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Requires whole-string equality; an empty list or a startind past the end skips the loop and
    ''' gives -1.
    ''' </summary>
    Function CompleteStringInList(ByRef tstlist As System.Windows.Forms.ListBox, ByRef tststr As String, ByRef NoCase As Boolean, ByRef startind As Integer) As Integer

        'return index of tstlist items that equal tststr
        'if nocase = true, look case insensitive

        On Error Resume Next

        For CompleteStringInList = startind To tstlist.Items.Count - 1
            If NoCase Then
                If UCase(tstlist.Items.Item(CompleteStringInList).ToString) = UCase(tststr) Then Exit Function
            Else
                If tstlist.Items.Item(CompleteStringInList).ToString = tststr Then Exit Function
            End If
        Next

        CompleteStringInList = -1
    End Function

    ''' <summary>
    ''' Scans from the last item down to startind, so a match returns the highest matching index
    ''' rather than the lowest.
    ''' </summary>
    Function StringInListBackwards(ByRef tstlist As System.Windows.Forms.ListBox, ByRef tststr As String, ByRef NoCase As Boolean, ByRef startind As Integer) As Integer

        'return index of first occurance of tststr in tstlist or -1 if not present
        'if nocase = true, look case insensitive

        On Error Resume Next

        For StringInListBackwards = tstlist.Items.Count - 1 To startind Step -1
            If NoCase Then
                If InStr(UCase(tstlist.Items.Item(StringInListBackwards).ToString), UCase(tststr)) > 0 Then Exit Function
            Else
                If InStr(tstlist.Items.Item(StringInListBackwards).ToString, tststr) > 0 Then Exit Function
            End If
        Next

        StringInListBackwards = -1
    End Function

    ''' <summary>
    ''' Same substring search as StringInList, applied to a ComboBox's items.
    ''' </summary>
    Function StringInCombo(ByRef tstlist As System.Windows.Forms.ComboBox, ByRef tststr As String, ByRef NoCase As Boolean, ByRef startind As Integer) As Integer

        'return index of first occurance of tststr in tstlist of -1 if not present
        'if nocase = true, look case insensitive

        On Error Resume Next

        For StringInCombo = startind To tstlist.Items.Count - 1
            If NoCase Then
                If InStr(UCase(tstlist.Items.Item(StringInCombo).ToString), UCase(tststr)) > 0 Then Exit Function
            Else
                If InStr(tstlist.Items.Item(StringInCombo).ToString, tststr) > 0 Then Exit Function
            End If
        Next

        StringInCombo = -1
    End Function

End Module
