' Runs a user-confirmed cleanup of the file-based databases under PDM1.NetworkDrive when the
' clean-database button is clicked. Each pass walks one store (categories, notifications,
' prefixes, part lists, custom attributes, datasheets, supplier files, BOMs, ECOs, approvals,
' ECRs, assignments and compliances). It checks each file or line against a reference list or a
' PDM1 lookup, then asks Yes/No/Cancel before deleting a file or removing a line and rewriting its
' file. Passes run in a fixed order and share the lstFile and lstfile2 list boxes as scratch
' buffers, so each pass reloads what it needs, and the part data file pass relies on lstFile still
' holding the prefix list loaded just before it. Cancel at any prompt ends the whole routine and
' keeps changes already made, while the nvtemp folder is emptied without asking.
Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form

    Private Sub cmdCleanDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCleanDatabase.Click

        ' Any runtime error is ignored and execution carries on with the next statement, so a
        ' failing lookup, delete or write does not stop the routine.
        On Error Resume Next

        Dim l As Integer
        Dim m As Integer
        Dim n As Integer
        Dim p As Integer

        Dim s As MsgBoxResult

        ' These locals are reused across passes for unrelated values, so a name like Rev, FSOType
        ' or fileold does not tell what it holds at a given point; read each pass on its own.
        Dim Rev As String
        Dim OpenRev As String

        Dim PN As String
        Dim Fn As String

        Dim Temp As String

        Dim fileold As String

        Dim FSOType As String
        Dim Begpos As Integer
        Dim Newpos As Integer

        'clean category database

        PDM1.LoadfiletoList(PDM1.NetworkDrive & "CONFIG\CAT.CFG", lstFile)

        'delete any category file not in the DB
        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "CONFIG\Categories\", FileIO.SearchOption.SearchTopLevelOnly, "*.TXT")
            ' Each category file is reduced to its bare name (no folder, no .TXT) so it can be
            ' matched against the entries loaded from CAT.CFG.
            fileold = UCase(filetodelete)

            FSOType = PDM1.getfilefrompath(fileold)

            Fn = PDM1.GetFileWithoutExtension(FSOType)
            ' A result of -1 is treated as "not found in the category list".
            If PDM1.StringInList(lstFile, Fn, True, 0) = -1 Then
                s = MsgBox("Category '" & Fn & "' is not in the current category list.  DELETE?", MsgBoxStyle.YesNoCancel)
                ' Cancel leaves the whole cleanup at once, so later passes are skipped; deletions
                ' already made stay done.
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    PDM1.DeleteFile(filetodelete, False)
                End If
            End If
        Next

        'clean Category LIST

begkeepgoing:
        ' Reverse check: every name in CAT.CFG must have a matching Categories\<name>.TXT file.
        For l = 0 To lstFile.Items.Count - 1
            Fn = Trim(lstFile.Items(l).ToString)
            If System.IO.File.Exists(PDM1.NetworkDrive & "CONFIG\Categories\" & Fn & ".TXT") = False Then
                s = MsgBox("Category '" & Fn & "' from current category list does not exist.  DELETE from category list?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    ' The list is written back to CAT.CFG straight after each removal, so the file
                    ' already matches what the user has chosen if a later prompt is cancelled.
                    lstFile.Items.RemoveAt(l)
                    PDM1.WriteFileList(PDM1.NetworkDrive & "CONFIG\CAT.CFG", lstFile, False)

                    'just do whole thing again
                    GoTo begkeepgoing
                End If
            End If
        Next

        '*************************************************** NOTIVICATIONS DB

        'delete any notification file not in the DB
        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "CONFIG\notifs\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
            ' Names are uppercased so they match the uppercase reserved names below,
            ' since string comparison here is case-sensitive.
            FSOType = PDM1.getfilefrompath(UCase(filetodelete))

            ' Uppercasing before the reserved-name test matters: a lowercase "engmgr.dat" would
            ' otherwise miss the skip list and be offered for deletion.
            PN = PDM1.GetFileWithoutExtension(FSOType)

            'skip system reserved Notifs
            If PN <> "ECO1NOTFILE" And PN <> "ECO2NOTFILE" And PN <> "ECO3NOTFILE" And PN <> "ECO4NOTFILE" And PN <> "ENGMGR" And PN <> "ENGS" And PN <> "INVOICE" Then
                ' Apart from the reserved names, each notification file is expected to be named
                ' after a listed username.
                If PDM1.IsListedUsername(PN) = False Then
                    s = MsgBox("Notification for username '" & PN & "' is not listed in the usernames database.  DELETE Notification file?", MsgBoxStyle.YesNoCancel)
                    If s = MsgBoxResult.Cancel Then
                        Return
                    ElseIf s = MsgBoxResult.Yes Then
                        PDM1.DeleteFile(filetodelete, False)
                    End If
                End If
            End If
        Next

        '************************************************************************

        'clean cleanprefixes database

        PDM1.LoadfiletoList(PDM1.NetworkDrive & "parts\rennenia.PRF", lstFile)

' The label sits before the For so a removal can restart the scan; the For bound is fixed when the
' loop starts, so continuing after RemoveAt would skip the entry that moved up into slot l and run
' past the shortened list.
keepgoing:
        For l = 0 To lstFile.Items.Count - 1
            Fn = lstFile.Items(l).ToString
            ' The first argument of each line in rennenia.PRF is the prefix itself; the other
            ' arguments are not checked here.
            PN = Trim(PDM1.GetLineArg(Fn, 1))

            ' Each character must be A-Z, 0-9 or a backtick; the first other character raises the
            ' prompt, and a No answer moves on to test the rest of the same prefix.
            For m = 1 To Len(PN)
                If (Mid(PN, m, 1) = "A" Or Mid(PN, m, 1) = "B" Or Mid(PN, m, 1) = "C" Or Mid(PN, m, 1) = "D" Or Mid(PN, m, 1) = "E" Or Mid(PN, m, 1) = "F" Or Mid(PN, m, 1) = "G" Or Mid(PN, m, 1) = "H" Or Mid(PN, m, 1) = "I" Or Mid(PN, m, 1) = "J" Or Mid(PN, m, 1) = "K" Or Mid(PN, m, 1) = "L" Or Mid(PN, m, 1) = "M" Or Mid(PN, m, 1) = "N" Or Mid(PN, m, 1) = "O" Or Mid(PN, m, 1) = "P" Or Mid(PN, m, 1) = "Q" Or Mid(PN, m, 1) = "R" Or Mid(PN, m, 1) = "S" Or Mid(PN, m, 1) = "T" Or Mid(PN, m, 1) = "U" Or Mid(PN, m, 1) = "V" Or Mid(PN, m, 1) = "W" Or Mid(PN, m, 1) = "X" Or Mid(PN, m, 1) = "Y" Or Mid(PN, m, 1) = "Z" Or Mid(PN, m, 1) = "0" Or Mid(PN, m, 1) = "1" Or Mid(PN, m, 1) = "2" Or Mid(PN, m, 1) = "3" Or Mid(PN, m, 1) = "4" Or Mid(PN, m, 1) = "5" Or Mid(PN, m, 1) = "6" Or Mid(PN, m, 1) = "7" Or Mid(PN, m, 1) = "8" Or Mid(PN, m, 1) = "9" Or Mid(PN, m, 1) = "`") = False Then
                    s = MsgBox("Prefix '" & PN & "' not valid.  DELETE from Prefix list?", MsgBoxStyle.YesNoCancel)
                    If s = MsgBoxResult.Cancel Then
                        Return
                    ElseIf s = MsgBoxResult.Yes Then
                        lstFile.Items.RemoveAt(l)
                        PDM1.WriteFileList(PDM1.NetworkDrive & "parts\rennenia.PRF", lstFile, False)

                        'just do whole thing again
                        GoTo keepgoing

                    End If
                End If
            Next
            ' Length is checked after the character test. For example, if prfxcharlen is 3, a
            ' prefix "AB" passes the character test but is offered here for removal; an empty
            ' prefix skips the character loop and is caught only here.
            If PDM1.prfxcharlen <> Len(PN) Then
                s = MsgBox("Prefix '" & PN & "' wrong length.  DELETE from Prefix list?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    lstFile.Items.RemoveAt(l)
                    PDM1.WriteFileList(PDM1.NetworkDrive & "parts\rennenia.PRF", lstFile, False)

                    'just do whole thing again
                    GoTo keepgoing

                End If
            End If
        Next

        'delete template 
        PDM1.DeleteFile(PDM1.NetworkDrive & "parts\tmpl.dat", False)

        'delete any part data file not in the MPL dB
        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "parts\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
            ' lstFile still holds the prefix list (cleaned by the pass above), so each
            ' parts\<prefix>.DAT file must have a matching prefix.
            FSOType = PDM1.getfilefrompath(UCase(filetodelete))

            Fn = PDM1.GetFileWithoutExtension(FSOType)

            ' Each prefix line is cut down to its first argument so that bare file names compare
            ' against bare prefixes; this is redone for every file found.
            For l = 0 To lstFile.Items.Count - 1
                lstFile.Items(l) = PDM1.GetLineArg(lstFile.Items(l).ToString, 1)
            Next
            ' StringInList returning -1 is taken to mean the file's prefix is not listed.
            If PDM1.StringInList(lstFile, Fn, True, 0) = -1 Then
                s = MsgBox("Prefix '" & Fn & "' is not in the current prefix list.  DELETE?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    PDM1.DeleteFile(filetodelete, False)
                End If
            End If
        Next

        '****************************************************************

        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "parts\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")

            ' Second pass over the same part data files: each line of a .DAT file is a part entry,
            ' and its first argument is checked as a part number.
            PN = filetodelete

            ' Loading here replaces the prefix list in lstFile, so nothing after this point can
            ' rely on it.
            PDM1.LoadfiletoList(PN, lstFile)

srcpnspostupd:
            For l = 0 To lstFile.Items.Count - 1
                ' The stored first argument is in document form; ConverDocToPN turns it into
                ' part-number form, and the result is uppercased before IsPN tests it.
                Fn = Trim(PDM1.GetLineArg(lstFile.Items(l).ToString, 1))
                Temp = UCase(PDM1.ConverDocToPN(Fn))

                If PDM1.IsPN(Temp) = False Then
                    s = MsgBox("Master Parts list entry '" & Temp & "' is not a valid part number.  DELETE?", MsgBoxStyle.YesNoCancel)
                    If s = MsgBoxResult.Cancel Then
                        Return
                    ElseIf s = MsgBoxResult.Yes Then
                        lstFile.Items.RemoveAt(l)
                        ' The trimmed list overwrites the same .DAT file it came from, then the
                        ' scan restarts from its first entry.
                        PDM1.WriteFileList(filetodelete, lstFile, False)

                        'just do whole thing again
                        GoTo srcpnspostupd

                    End If
                End If
            Next
        Next

        '*******************************************************************

        'delete any custom part data file not in the MPL dB
        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "parts\Custom\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")

            ' Custom attribute files are named by part number in document form; the path is
            ' uppercased, stripped to the base name, then converted back to a part number for the
            ' IsListedPN lookup.
            FSOType = UCase(filetodelete)

            Fn = PDM1.getfilefrompath(FSOType)

            'take off pn extension
            Temp = Trim(PDM1.GetFileWithoutExtension(Fn))

            'get revision over part number
            Fn = PDM1.ConverDocToPN(Temp)

            ' Any custom attribute file whose part number is not in the master parts list is
            ' offered for deletion.
            If (PDM1.IsListedPN(Fn) = False) Then
                s = MsgBox("Custom attribute/s exists for unlisted Part Number '" & Fn & "'.  DELETE?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    PDM1.DeleteFile(filetodelete, False)
                End If
            End If
        Next

        '************************************************************************

        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "parts\Datasheets\", FileIO.SearchOption.SearchTopLevelOnly, "*.*")

            ' Datasheets match any extension, so only the base name decides which part number they
            ' belong to.
            Temp = UCase(filetodelete)

            Fn = PDM1.getfilefrompath(Temp)

            'take off pn extension
            Temp = Trim(PDM1.GetFileWithoutExtension(Fn))

            'get revision over part number
            Fn = PDM1.ConverDocToPN(Temp)

            If (PDM1.IsListedPN(Fn) = False) Then
                s = MsgBox("Datasheet exists for unlisted Part Number '" & Fn & "'.  DELETE?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    PDM1.DeleteFile(filetodelete, False)
                End If
            End If
        Next

        ' Supplier info files follow the same naming rule as the custom attribute files above.
        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "parts\Supply\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")

            Temp = UCase(filetodelete)

            Fn = PDM1.getfilefrompath(Temp)

            'take off pn extension
            Temp = Trim(PDM1.GetFileWithoutExtension(Fn))

            'get revision over part number
            Fn = PDM1.ConverDocToPN(Temp)

            If (PDM1.IsListedPN(Fn) = False) Then
                s = MsgBox("Supplier info exists for unlisted Part Number '" & Fn & "'.  DELETE?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    PDM1.DeleteFile(filetodelete, False)
                End If
            End If
        Next

        ' Supplier documents are named "<doc part number>~<supplier part>"; only names holding a
        ' "~" are checked, and the rest are left alone.
        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "parts\Supply\Docs\", FileIO.SearchOption.SearchTopLevelOnly, "*.*")

            Temp = UCase(filetodelete)

            Fn = PDM1.getfilefrompath(Temp)

            'take off pn extension
            Rev = Trim(PDM1.GetFileWithoutExtension(Fn))

            'get supplier number
            If InStr(Rev, "~") > 0 Then
                ' Only the text left of the first "~" is used to find the part number.
                Fn = PDM1.GetLeftOf(Rev, "~")

                'get revision over part number
                Rev = PDM1.ConverDocToPN(Fn)

                If (PDM1.IsListedPN(Rev) = False) Then
                    s = MsgBox("P/N Supplier document exists for unlisted Part Number '" & Rev & "'.  DELETE?", MsgBoxStyle.YesNoCancel)
                    If s = MsgBoxResult.Cancel Then
                        Return
                    ElseIf s = MsgBoxResult.Yes Then
                        PDM1.DeleteFile(filetodelete, False)
                    End If
                End If
            End If
        Next

        '*******************************************************************

        'delete any bom data file not in the MPL dB
        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "boms\", FileIO.SearchOption.SearchTopLevelOnly, "*.BOM")

            ' A BOM file belongs to the part number taken from its own file name.
            Temp = UCase(filetodelete)

            PN = PDM1.getfilefrompath(Temp)

            'take off pn extension
            Temp = Trim(PDM1.GetFileWithoutExtension(PN))

            'get revision over part number
            PN = PDM1.ConverDocToPN(Temp)

            If (PDM1.IsListedPN(PN) = False) Then
                s = MsgBox("A BOM exists for unlisted Part Number '" & PN & "'.  DELETE?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    PDM1.DeleteFile(filetodelete, False)
                End If
            End If
        Next

        '***************************************************************************************
        'delete any BOM data where item number is not in MPL

        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "boms\", FileIO.SearchOption.SearchTopLevelOnly, "*.BOM")

            ' Second BOM pass: each line's first argument is one item, which must itself be a
            ' listed part number.
            PDM1.LoadfiletoList(filetodelete, lstFile)

srcbompns:
            For l = 0 To lstFile.Items.Count - 1
                PN = UCase(Trim(PDM1.GetLineArg(lstFile.Items(l).ToString, 1)))
                Rev = PDM1.ConverDocToPN(PN)

                If (PDM1.IsListedPN(Rev) = False) Then
                    ' The prompt works out the BOM's own part number from its file name so the
                    ' user can see which BOM holds the item.
                    s = MsgBox("BOM '" & PDM1.ConverDocToPN(Trim(PDM1.GetFileWithoutExtension(PDM1.getfilefrompath(filetodelete)))) & "' contains item '" & Rev & "' which is not a valid or listed part number.  DELETE?", MsgBoxStyle.YesNoCancel)
                    If s = MsgBoxResult.Cancel Then
                        Return
                    ElseIf s = MsgBoxResult.Yes Then
                        lstFile.Items.RemoveAt(l)
                        PDM1.WriteFileList(filetodelete, lstFile, False)

                        'just do whole thing again
                        GoTo srcbompns

                    End If
                End If
            Next
        Next

        '****************************************************************

        'delete any eco data file not in the MPL dB
        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "ECO\", FileIO.SearchOption.SearchTopLevelOnly, "*.ECO")
            'chk to see if ECO has a listed part number

            filetodelete = UCase(filetodelete)

            ' OPEN.ECO shares this folder and is not a per-part ECO, so it is skipped by name
            ' below.
            Temp = UCase(filetodelete)

            Fn = PDM1.getfilefrompath(Temp)


            'take out right end of xxx.eco part number
            Rev = PDM1.GetFileWithoutExtension(Fn)
            If Rev <> "OPEN" Then
                'check file name with latest revision in case FRA file being checked
                PN = PDM1.GetLatestRevPN(PDM1.ConverDocToPN(Trim(Rev)))

                If (PDM1.IsListedPN(PN) = False) Then
                    s = MsgBox("ECO/s exists for unlisted Part Number '" & PDM1.ConverDocToPN(Trim(Rev)) & "'.  DELETE?", MsgBoxStyle.YesNoCancel)
                    If s = MsgBoxResult.Cancel Then
                        Return
                    ElseIf s = MsgBoxResult.Yes Then
                        PDM1.DeleteFile(filetodelete, False)
                    End If
                End If
            End If
        Next

        '********************************************************************************
        'delete any eco data revision not in the revision file

        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "ECO\", FileIO.SearchOption.SearchTopLevelOnly, "*.ECO")
            ' ECO files are a run of sections, each ending with a "*****" line; this pass removes
            ' sections whose new revision is no longer listed.
            filetodelete = UCase(filetodelete)

            Fn = PDM1.getfilefrompath(UCase(filetodelete))

            Rev = PDM1.ConverDocToPN(Trim(PDM1.GetFileWithoutExtension(Fn)))

' The file is reloaded on every restart, because each removal rewrites it on disk.
croseklp:
            PDM1.LoadfiletoList(filetodelete, lstFile)

            ' p marks the first line after the section being read; it starts at Count, so nothing
            ' is treated as following the last section until a "*****" is met.
            OpenRev = "-NEWREV-"
            p = lstFile.Items.Count
            ' Lines are read from the end backward, so each "*****" updates p before the lines of
            ' the section above it are checked.
            For l = lstFile.Items.Count - 1 To 0 Step -1
                PN = lstFile.Items(l).ToString
                ' Section markers are 8 characters long, so only lines longer than 7 can be
                ' markers; shorter lines are tested only for the "*****" delimiter.
                If Len(PN) > 7 Then
                    ' When an "-APLDTO-" line is followed by a "TRIVIAL" line (already visited on
                    ' this backward walk), the lines above it in the section are matched on
                    ' "-BEGREV-" instead of "-NEWREV-".
                    If PN = "-APLDTO-" Then
                        'if next section is trivial then look for begrev sections
                        If lstFile.Items(l + 1).ToString = "TRIVIAL" Then
                            OpenRev = "-BEGREV-"
                        Else
                            OpenRev = "-NEWREV-"
                        End If
                    ElseIf Strings.Left(PN, 8) = OpenRev Then
                        ' The rest of the marker line is the revision-level part number that the
                        ' section applies to.
                        PN = PDM1.GetRightOf(PN, OpenRev)

                        If (PDM1.IsListedPN(PN) = False) Then
                            s = MsgBox("ECO for P/N '" & Rev & "' contains a portion for an unlisted revision level, 'Rev " & PDM1.GetPNRev(PN) & "'.  DELETE ECO portion?", MsgBoxStyle.YesNoCancel)
                            If s = MsgBoxResult.Cancel Then
                                Return
                            ElseIf s = MsgBoxResult.Yes Then
                                ' Looks back for the "*****" that ends the previous section; if
                                ' none is found the loop finishes with m at -1.
                                For m = l To 0 Step -1
                                    PN = lstFile.Items(m).ToString
                                    If PN = "*****" Then
                                        Exit For
                                    End If
                                Next

                                ' With m at 3 or less the section to drop starts at or near the
                                ' top, so the rewrite keeps a single "*****" and whatever follows
                                ' the section; if that leaves 3 lines or fewer the whole ECO file
                                ' is deleted and the scan moves to the next file.
                                If m <= 3 Then
                                    lstfile2.Items.Clear()
                                    lstfile2.Items.Add("*****")
                                    For n = p To lstFile.Items.Count - 1
                                        lstfile2.Items.Add(lstFile.Items(n).ToString)
                                    Next
                                    If lstfile2.Items.Count > 3 Then
                                        PDM1.WriteFileList(filetodelete, lstfile2, False)
                                        GoTo croseklp
                                    Else
                                        PDM1.DeleteFile(filetodelete, False)
                                        Exit For
                                    End If
                                End If

                                lstfile2.Items.Clear()
                                For n = 0 To m
                                    lstfile2.Items.Add(lstFile.Items(n).ToString)
                                Next
                                For n = p To lstFile.Items.Count - 1
                                    lstfile2.Items.Add(lstFile.Items(n).ToString)
                                Next

                                PDM1.WriteFileList(filetodelete, lstfile2, False)

                                GoTo croseklp
                            End If
                        End If
                    End If
                Else
                    If PN = "*****" Then
                        p = l + 1
                    End If
                End If
            Next
        Next

        '********************************************************************************

        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "ECO\", FileIO.SearchOption.SearchTopLevelOnly, "*.ECO")
            filetodelete = UCase(filetodelete)

            Fn = PDM1.getfilefrompath(UCase(filetodelete))

            Temp = PDM1.ConverDocToPN(Trim(PDM1.GetFileWithoutExtension(Fn)))

            ' Third ECO pass: looks for an open (not yet closed) last section that has no matching
            ' OPEN.ECO entry.
            PDM1.LoadfiletoList(filetodelete, lstFile)

            fileold = ""
            OpenRev = ""
            FSOType = ""
            Rev = ""

            Begpos = -1
            Newpos = -1

            ' The backward walk stops at the last "*****", so only lines after it are read; if the
            ' file ends with "*****" the last section is closed and nothing is collected.
            For l = lstFile.Items.Count - 1 To 0 Step -1
                PN = lstFile.Items(l).ToString
                If Len(PN) > 7 Then
                    If Strings.Left(PN, 8) = "-BEGREV-" Then
                        fileold = PDM1.GetRightOf(PN, "-BEGREV-")

                    ElseIf Strings.Left(PN, 8) = "-NEWREV-" Then
                        OpenRev = PDM1.GetRightOf(PN, "-NEWREV-")
                    ElseIf Strings.Left(PN, 8) = "-CLSDAT-" Then
                        Rev = PDM1.GetRightOf(PN, "-CLSDAT-")
                        ' The line positions of the closing-date and approver markers are kept so
                        ' those lines can be filled in place later.
                        Begpos = l
                    ElseIf Strings.Left(PN, 8) = "-APPRVD-" Then
                        FSOType = PDM1.GetRightOf(PN, "-APPRVD-")
                        Newpos = l
                    End If

                Else
                    If PN = "*****" Then
                        Exit For
                    End If
                End If
            Next

            'closing date and begining revision entry
            If fileold <> "" And OpenRev <> "" And Begpos > -1 And Newpos > -1 Then
                ' Reached only when the open section has both revision markers and both closing
                ' marker lines.
                PDM1.LoadfiletoList(PDM1.NetworkDrive & "ECO\OPEN.ECO", lstfile2)
                For l = 0 To lstfile2.Items.Count - 1
                    PN = Trim(PDM1.GetLineArg(lstfile2.Items(l).ToString, 1))
                    ' The expected OPEN.ECO entry is "<begin revision>~" followed by revsepform
                    ' and the revision level of the new revision.
                    If PN = fileold & "~" & PDM1.revsepform & PDM1.GetPNRev(OpenRev) Then
                        Exit For
                    End If
                Next

                ' After a For loop runs to the end without Exit For, l equals Count, which means
                ' no entry matched; an empty OPEN.ECO also gives l = 0 = Count.
                If l = lstfile2.Items.Count Then
                    s = MsgBox("Open ECO for P/N '" & Temp & "' is not listed in 'Open ECOs' database.  CLOSE ECO ?", MsgBoxStyle.YesNoCancel)
                    If s = MsgBoxResult.Cancel Then
                        Return
                    ElseIf s = MsgBoxResult.Yes Then
                        'fill out closing record & close it
                        If FSOType = "" Or Rev = "" Then
                            ' If either closing field is blank, both lines are overwritten with
                            ' the current user and today's date; appending "*****" then closes the
                            ' section.
                            lstFile.Items(Newpos) = "-APPRVD-" & PDM1.UserName
                            lstFile.Items(Begpos) = "-CLSDAT-" & Today
                        End If

                        'add delimiter
                        lstFile.Items.Add("*****")

                        'write file back to disk
                        PDM1.WriteFileList(filetodelete, lstFile, False)

                    End If
                End If
            End If
        Next

        '********************************************************************************
        'delete any rev/rev listed in file not in revfile

        PDM1.LoadfiletoList(PDM1.NetworkDrive & "ECO\OPEN.ECO", lstFile)

' OPEN.ECO lines: first argument is "<part>~<revision part>", third argument is a type flag.
begkeepwalken:
        For l = 0 To lstFile.Items.Count - 1
            PN = Trim(PDM1.GetLineArg(lstFile.Items(l).ToString, 1))

            Rev = Trim(PDM1.GetLineArg(lstFile.Items(l).ToString, 3))

            ' With flag "T" only the text left of "~" is checked; otherwise the root of that text
            ' joined to the text right of "~" forms the part number to check.
            If Rev = "T" Then
                Fn = PDM1.GetLeftOf(PN, "~")
                Temp = Fn

            Else
                Temp = PDM1.GetLeftOf(PN, "~")
                Fn = PDM1.GetPNRoot(PDM1.GetLeftOf(PN, "~")) & PDM1.GetRightOf(PN, "~")
            End If

            If (PDM1.IsListedPN(Fn) = False) Then
                s = MsgBox("The 'Open ECO' database contains an ECO entry for a P/N & Revision '" & Fn & "' which is not listed in the Master Parts List.  REMOVE 'Open ECO' list entry ?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    lstFile.Items.RemoveAt(l)
                    PDM1.WriteFileList(PDM1.NetworkDrive & "ECO\OPEN.ECO", lstFile, False)
                    'just do whole thing again
                    GoTo begkeepwalken
                End If
            End If

            ' Reset for each entry so marker values from the previous entry's ECO file cannot
            ' carry over.
            fileold = ""
            OpenRev = ""

            ' The entry's ECO file is found from the root part number in document form.
            PDM1.LoadfiletoList(PDM1.NetworkDrive & "ECO\" & PDM1.ConverToDocPN(PDM1.GetPNRoot(Temp)) & ".ECO", lstfile2)
            ' Same backward walk as above: only the last, unclosed section's begin and new
            ' revision markers are collected.
            For m = lstfile2.Items.Count - 1 To 0 Step -1
                PN = lstfile2.Items(m).ToString
                If Len(PN) > 7 Then
                    If Strings.Left(PN, 8) = "-BEGREV-" Then
                        fileold = PDM1.GetRightOf(PN, "-BEGREV-")
                    ElseIf Strings.Left(PN, 8) = "-NEWREV-" Then
                        OpenRev = PDM1.GetRightOf(PN, "-NEWREV-")
                    End If
                Else
                    If PN = "*****" Then
                        Exit For
                    End If
                End If
            Next

            ' A missing marker means the last section is closed (or no markers were read), so the
            ' entry no longer stands for an open ECO.
            If OpenRev = "" Or fileold = "" Then
                'delete it from file
                s = MsgBox("The 'Open ECO' database contains an entry for an already closed ECO, '" & Fn & "'.  REMOVE 'Open ECO' list entry ?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    lstFile.Items.RemoveAt(l)
                    PDM1.WriteFileList(PDM1.NetworkDrive & "ECO\OPEN.ECO", lstFile, False)
                    'just do whole thing again
                    GoTo begkeepwalken
                End If
            Else
                ' And binds tighter than Or, so this reads (type 4 and Temp <> fileold) or (Fn <>
                ' OpenRev and Temp <> fileold); both branches need the begin revision to differ
                ' from the entry's left part.
                If PDM1.GetLatestECOType(Temp) = 4 And Temp <> fileold Or Fn <> OpenRev And Temp <> fileold Then
                    'delete it from file
                    s = MsgBox("The 'Open ECO' database contains an entry for an open ECO '" & Temp & "', with no corresponding open ECO file.  REMOVE 'Open ECO' list entry ?", MsgBoxStyle.YesNoCancel)
                    If s = MsgBoxResult.Cancel Then
                        Return
                    ElseIf s = MsgBoxResult.Yes Then
                        lstFile.Items.RemoveAt(l)
                        PDM1.WriteFileList(PDM1.NetworkDrive & "ECO\OPEN.ECO", lstFile, False)
                        'just do whole thing again
                        GoTo begkeepwalken
                    End If
                End If
            End If
        Next

        '**************************************************************************

        ' Database more complex than most so data had to be consistant within the program

        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "ECO\APRVLS\", FileIO.SearchOption.SearchTopLevelOnly, "*.APR")
            ' Approval files are checked by the part number in their file name.
            filetodelete = UCase(filetodelete)

            PN = UCase(filetodelete)

            FSOType = PDM1.getfilefrompath(PN)

            'take off pn extension
            Rev = Trim(PDM1.GetFileWithoutExtension(FSOType))

            'get for shared APRs
            If InStr(Rev, "+") > 0 Then
                ' Shared approval files name several parts joined by "+"; only the part before the
                ' first "+" is checked.
                Rev = PDM1.GetLeftOf(Rev, "+")
            End If

            'get revision over part number
            Rev = PDM1.ConverDocToPN(Rev)

            If (PDM1.IsListedPN(Rev) = False) Then
                s = MsgBox("ECO Approvals exists for unlisted Part Number '" & Rev & "'.  DELETE?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    PDM1.DeleteFile(filetodelete, False)
                End If
            End If
        Next

        '********************************************************************************

        'delete any ecr data file not in the MPL dB
        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "ECR\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
            ' ECR files follow the same naming rule as the BOMs: base name in document form,
            ' converted to a part number for the lookup.
            filetodelete = UCase(filetodelete)

            Temp = UCase(filetodelete)

            PN = PDM1.getfilefrompath(Temp)

            'take off pn extension
            Temp = Trim(PDM1.GetFileWithoutExtension(PN))

            'get revision over part number
            PN = PDM1.ConverDocToPN(Temp)

            If (PDM1.IsListedPN(PN) = False) Then
                s = MsgBox("ECR exists for unlisted Part Number '" & PN & "'.  DELETE?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    PDM1.DeleteFile(filetodelete, False)
                End If
            End If
        Next

        '*********************************************************************

        'Delete all temp files in temp directory
        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "nvtemp\", FileIO.SearchOption.SearchTopLevelOnly, "*.*")
            ' Every file in nvtemp is deleted with no prompt and no check.
            PDM1.DeleteFile(filetodelete, False)
        Next

        'Delete all temp directories in temp directory
        For Each dirtodelete As String In My.Computer.FileSystem.GetDirectories(PDM1.NetworkDrive & "nvtemp\", FileIO.SearchOption.SearchTopLevelOnly, "*.*")
            ' Subfolders of nvtemp are removed as well, also without asking.
            PDM1.DeleteFolder(dirtodelete)
        Next

        '*********************************************************************
        'THESE DATABASES CAN NOT BE CLEANED UP IF THEY ARE EMPTY

        '	clean assignments database
        '	delete any assignment data file not in the MPL dB

        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "CONFIG\Assignments\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")

            ' Assignment files are named by part number in document form, as in the passes above.
            PN = UCase(filetodelete)

            FSOType = PDM1.getfilefrompath(PN)

            'take off pn extension
            Rev = Trim(PDM1.GetFileWithoutExtension(FSOType))

            'get revision over part number
            Rev = PDM1.ConverDocToPN(Rev)

            If (PDM1.IsListedPN(Rev) = False) Then
                s = MsgBox("Assignment info exists for unlisted Part Number '" & Rev & "'.  DELETE?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    PDM1.DeleteFile(filetodelete, False)
                End If
            End If
        Next

        '*******************************************************************

        'clean Compliances database
        'delete any compliance data file  not in  MPL dB

        For Each filetodelete As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "CONFIG\Compliances\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")

            ' Compliance files use the same naming rule; only the part number lookup decides
            ' whether a file is offered for deletion.
            PN = UCase(filetodelete)

            Rev = PDM1.getfilefrompath(PN)

            'take off pn extension
            Temp = Trim(PDM1.GetFileWithoutExtension(Rev))

            'get revision over part number
            Temp = PDM1.ConverDocToPN(Temp)

            If (PDM1.IsListedPN(Temp) = False) Then
                s = MsgBox("Compliance info exists for unlisted Part Number '" & Temp & "'.  DELETE?", MsgBoxStyle.YesNoCancel)
                If s = MsgBoxResult.Cancel Then
                    Return
                ElseIf s = MsgBoxResult.Yes Then
                    PDM1.DeleteFile(filetodelete, False)
                End If
            End If
        Next

        ' Shown only when no prompt was cancelled, since Cancel returns before this point.
        MsgBox("Finished with database cleanup.")

    End Sub

End Class
