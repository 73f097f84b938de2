' Keeps helper routines for document-reference lists, notification files, registry copying and
' user permissions, mostly working through module-level state such as NetworkDrive, the doc path
' table and the docbyref ArrayLists. Each docbyref list holds the reference file's last-modified
' stamp at index 0 and one P/N line per entry after it. UpdateDocByRefArrays reloads a list when
' that stamp no longer matches the file. AddToDocByRefArray and RemoveFromDocByRefArray edit the
' file and the cached list together and then refresh the stamp. The frmNull.lstFile listbox serves
' as a scratch buffer for reading and writing files, so these routines overwrite its contents.
Option Strict Off
Option Explicit On

Imports System.Security.AccessControl
Imports System.Management
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32


Partial Module PDM1

    ''' <summary>
    ''' Exclusive upper bound of the first index walked over doc and docbyref by
    ''' UpdateDocByRefArrays.
    ''' </summary>
    Public NumberOfDocuments As Short 'number of documents entered
    ''' <summary>
    ''' Bit mask tested by IsUserAllowed; a requested level passes only when all of its bits are set
    ''' here.
    ''' </summary>
    Public level As Integer 'user's level - multifield
    'DOCUMENTS ARRAY
    Public Sub RemoveSelectedListboxItems(ByVal inlist As ListBox)
        On Error Resume Next
        ' Removing the selected item shrinks SelectedItems, so the loop ends once nothing in the
        ' list is selected.
        Do While inlist.SelectedItems.Count > 0
            inlist.Items.Remove(inlist.SelectedItem)
        Loop
    End Sub
    ''' <summary>
    ''' Copies a subkey to a new name beneath the same parent; CreateSubKey opens the target if it
    ''' already exists, so same-named values there are overwritten rather than the call failing.
    ''' </summary>
    Public Sub CopyKey(ByVal parentKey As RegistryKey, ByVal keyNameToCopy As String, ByVal NewKeyName As String)
        ' Create a new subkey using the parent key's CreateSubKey method
        Dim newKey As RegistryKey = parentKey.CreateSubKey(NewKeyName)
        ' Open the sourceKey we are copying from
        Dim sourceKey As RegistryKey = parentKey.OpenSubKey(keyNameToCopy)
        ' The source is opened read-only by OpenSubKey, which is enough because only the
        ' destination is written.
        RecurseCopyKey(sourceKey, newKey)
        sourceKey.Close()
        newKey.Close()
    End Sub
    ''' <summary>
    ''' Depth-first copy: the current key's values are copied first, then each subkey is created in
    ''' the destination and copied recursively, with both handles closed before moving to the next
    ''' sibling.
    ''' </summary>
    Private Sub RecurseCopyKey(ByVal sourceKey As RegistryKey, ByVal destinationKey As RegistryKey)

        Dim values() As String = sourceKey.GetValueNames()
        Dim strObjValue As String
        Dim objValue As Object
        Dim objRegValueKind As RegistryValueKind
        For i As Integer = 0 To values.Length - 1
            strObjValue = values(i)
            ' DoNotExpandEnvironmentNames keeps expandable strings such as %PATH% in raw form, and
            ' with the kind read on the next line the copy keeps the same text and value type.
            objValue = sourceKey.GetValue(strObjValue, Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames)
            objRegValueKind = sourceKey.GetValueKind(strObjValue)
            destinationKey.SetValue(strObjValue, objValue, objRegValueKind)
        Next
        Dim sKeys() As String = sourceKey.GetSubKeyNames()
        Dim sourceSubKey As RegistryKey
        Dim destSubKey As RegistryKey
        For i As Integer = 0 To sKeys.Length - 1
            Dim sKey As String = sKeys(i)
            sourceSubKey = sourceKey.OpenSubKey(sKey)
            destSubKey = destinationKey.CreateSubKey(sKey)
            RecurseCopyKey(sourceSubKey, destSubKey)
            sourceSubKey.Close()
            destSubKey.Close()
        Next

    End Sub
    ''' <summary>
    ''' Deletes the user's login .DAT file only when the first argument of its first line equals
    ''' macident, so a record written with another identifier is left alone; errors are ignored.
    ''' </summary>
    Public Sub RemoveUserRecord()
        Dim tstr As String
        Dim tmacid As String
        Dim spos As Short
        On Error Resume Next
        If System.IO.File.Exists(NetworkDrive & LoginPath & UserName & ".DAT") = True Then
            tstr = getfirstline(NetworkDrive & LoginPath & UserName & ".DAT")
            spos = 1
            tmacid = GetLineArg(tstr, spos)
            If tmacid = macident Then
                DeleteFile(NetworkDrive & LoginPath & UserName & ".DAT", False)
            End If
        End If
    End Sub


    Public Sub MakeNewFilecvt1File(datapath As String)
        ' When the file already exists nothing is written, so these notes are created once per
        ' data path; the first write passes False and the later ones True, as the tapp flag
        ' elsewhere in this module is passed.
        If System.IO.File.Exists(datapath & "CONFIG\filecvt1.dat") = False Then


            WriteFileLine(datapath & "CONFIG\filecvt1.dat", "1/1/2013, convert BOM, Part, Notification, and Log files to Unicode encoding.", False)
            WriteFileLine(datapath & "CONFIG\filecvt1.dat", "1/1/2013, 'INACTIVE' added to status list", True)
            WriteFileLine(datapath & "CONFIG\filecvt1.dat", "1/1/2013, Password files converted to unicode", True)
            WriteFileLine(datapath & "CONFIG\filecvt1.dat", "1/1/2013, Notification files updated", True)
        End If
    End Sub

    Public Sub restartprocess(tstr As String)
        'restarts the program
        'tstr is the question text
        On Error Resume Next
        Dim tmsgboxans As MsgBoxResult
        ' Only Yes relaunches; No or Cancel return to the caller with the program still running.
        tmsgboxans = MsgBox(tstr, MsgBoxStyle.YesNoCancel)
        If tmsgboxans = MsgBoxResult.Yes Then
            Dim psi As New System.Diagnostics.ProcessStartInfo
            psi.WindowStyle = ProcessWindowStyle.Normal
            psi.UseShellExecute = True
            psi.FileName = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".EXE"
            psi.WorkingDirectory = ""
            ' With UseShellExecute the runas verb asks Windows to start the new copy elevated,
            ' passing InitCode as its arguments, and End then terminates this instance at once.
            psi.Verb = "runas"
            psi.Arguments = InitCode
            System.Diagnostics.Process.Start(psi)
            End
        End If
    End Sub

    ''' <summary>
    ''' Scans the explicit and inherited access rules of tpath for a BUILTIN\Users rule that carries
    ''' every Modify bit; finding one returns True, finishing the loop without one returns False.
    ''' </summary>
    Public Function FolderHasUserModifyRights(tpath As String) As Boolean
        'returns true if folder has modify permission
        'assume true
        FolderHasUserModifyRights = True
        ' Any exception, such as a missing folder or an unreadable ACL, skips the False
        ' assignment, so the True default is returned.
        Try
            Dim di As New IO.DirectoryInfo(tpath)
            Dim diAcl As DirectorySecurity
            diAcl = di.GetAccessControl
            For Each rule As FileSystemAccessRule In _
                di.GetAccessControl(AccessControlSections.Access). _
                GetAccessRules(True, True, _
                GetType(System.Security.Principal.NTAccount))
                ' Tests the Modify bits of the rights, so any combined right that includes
                ' Modify counts.
                If rule.IdentityReference.ToString = "BUILTIN\Users" And (rule.FileSystemRights And _
                    FileSystemRights.Modify) = FileSystemRights.Modify Then
                    Exit Function
                End If
            Next
            FolderHasUserModifyRights = False
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Reports True only when the file starts with a byte-order mark: UTF-8 (EF BB BF), UTF-16
    ''' little endian (FF FE), UTF-16 big endian (FE FF) or UTF-32 big endian (00 00 FE FF). A file
    ''' without a mark, or one that cannot be opened, gives False.
    ''' </summary>
    Public Function IsFileUnicode(tfile As String) As Boolean
        'returns true if file is unicode encoded
        Dim fstreamReader As System.IO.FileStream
        Dim tstream() As Byte
        'assume false
        On Error Resume Next
        IsFileUnicode = False
        If System.IO.File.Exists(tfile) = True Then
            fstreamReader = New System.IO.FileStream(tfile, IO.FileMode.Open, IO.FileAccess.Read)
            If fstreamReader.CanSeek = True Then
                ' ReDim to upper bound 4 allocates five zeroed bytes; bytes not filled by a short
                ' file stay zero when tested.
                ReDim tstream(4)
                fstreamReader.Read(tstream, 0, 4)
                ' And binds tighter than Or, so this is four alternatives; a file beginning FF FE
                ' 41 00 matches the second one.
                If tstream(0) = &HEF And tstream(1) = &HBB And tstream(2) = &HBF Or tstream(0) = &HFF And tstream(1) = &HFE Or tstream(0) = &HFE And tstream(1) = &HFF Or tstream(0) = 0 And tstream(1) = 0 And tstream(2) = &HFE And tstream(3) = &HFF Then
                    IsFileUnicode = True
                End If
            End If
            fstreamReader.Close()
        End If
    End Function
    ''' <summary>
    ''' Walks every document index and both application slots (j = 0 and 1), keeping each docbyref
    ''' list in step with the reference file in that slot's folder.
    ''' </summary>
    Public Sub UpdateDocByRefArrays()
        'create missing arraylist for each doc in each application folder, if "byref.dat" file is present
        'can be used to load lists into array, or to check whether file is unedited (date modified)
        On Error Resume Next
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim tfile As String
        Dim tfolder As String
        For i = 0 To NumberOfDocuments - 1
            For j = 0 To 1
                ' doc(i, j, 3) is a folder path relative to NetworkDrive; an empty one, a missing
                ' folder or a missing reference file each leave the list cleared.
                If doc(i, j, 3) <> "" Then
                    tfolder = NetworkDrive & doc(i, j, 3)
                    If System.IO.Directory.Exists(tfolder) = True Then
                        tfile = tfolder & DocByRefFile
                        If System.IO.File.Exists(tfile) = True Then
                            ' Fewer than two entries means no stamp-plus-data has been loaded, so
                            ' the list is built: index 0 gets the file's modified stamp and the
                            ' file's lines follow from index 1.
                            If docbyref(i, j).Count < 2 Then
                                docbyref(i, j).Clear()
                                LoadfiletoList(tfile, frmNull.lstFile)
                                docbyref(i, j).Add(GetFileDateModified(tfile))
                                For k = 0 To frmNull.lstFile.Items.Count - 1
                                    docbyref(i, j).Add(frmNull.lstFile.Items.Item(k))

                                Next k
                            Else
                                ' A stamp different from the file's current modified value means
                                ' the file changed on disk since loading, so the list is rebuilt;
                                ' an equal stamp keeps the cached lines.
                                If docbyref(i, j).Item(0).ToString <> GetFileDateModified(tfile) Then
                                    docbyref(i, j).Clear()
                                    LoadfiletoList(tfile, frmNull.lstFile)
                                    docbyref(i, j).Add(GetFileDateModified(tfile))
                                    For k = 0 To frmNull.lstFile.Items.Count - 1
                                        docbyref(i, j).Add(frmNull.lstFile.Items.Item(k))
                                    Next k
                                End If
                            End If
                        Else
                            docbyref(i, j).Clear()
                        End If
                    Else
                        docbyref(i, j).Clear()
                    End If
                Else
                    docbyref(i, j).Clear()
                End If
            Next j
        Next i
    End Sub


    ''' <summary>
    ''' Records that part tKey references tfile in folder slot tapp of document tindex. After
    ''' warning about an existing reference, it appends a new line or replaces the line whose first
    ''' argument equals the P/N, writes the file to match, and then refreshes the stamp at index 0.
    ''' </summary>
    Public Sub AddToDocByRefArray(tindex As Short, tapp As Integer, tKey As String, tfile As String)
        On Error Resume Next
        Dim i As Integer
        Dim tstr As String
        Dim tPN As String
        Dim tanswer As MsgBoxResult
        Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        ' ScanForRefDoc searches the cached list, not the file, for a line that already names this
        ' file.
        tstr = ScanForRefDoc(tindex, tapp, tfile, docbyref(tindex, tapp))
        If tstr <> "" Then
            tanswer = MsgBox("WARNING - Document is already referenced by P/N '" & tstr & "'.  Continue and create duplicate reference to document with current P/N?", MsgBoxStyle.YesNoCancel)
            ' Only Yes continues; No or Cancel abort with nothing changed.
            If tanswer <> MsgBoxResult.Yes Then
                MsgBox("Document has not been referenced.", vbOKOnly)
                Exit Sub
            End If
        End If

        tPN = ConverToDocPN(tKey)
        If docbyref(tindex, tapp).Count = 0 Then
            ' A placeholder fills index 0 so the stamp slot exists; it is overwritten with the
            ' real stamp at the end of the sub.
            docbyref(tindex, tapp).Add(" ")
            docbyref(tindex, tapp).Add(tPN & TB & Trim(UCase(tfile)))
            WriteFileLine(NetworkDrive & doc(tindex, tapp, 3) & DocByRefFile, tPN & TB & Trim(UCase(tfile)), True)
        Else
            ' Starts at 1 to skip the stamp; on no match the loop leaves i equal to Count, which
            ' the test below relies on.
            For i = 1 To docbyref(tindex, tapp).Count - 1
                tstr = docbyref(tindex, tapp).Item(i).ToString
                If GetLineArg(tstr, 1) = tPN Then
                    Exit For
                End If
            Next i
            'need to either add or change line
            If i >= docbyref(tindex, tapp).Count Then
                docbyref(tindex, tapp).Add(tPN & TB & Trim(UCase(tfile)))
                WriteFileLine(NetworkDrive & doc(tindex, tapp, 3) & DocByRefFile, tPN & TB & Trim(UCase(tfile)), True)
            Else
                ' A line cannot be replaced by appending, so the whole list except the stamp is
                ' copied to lstFile and the file is rewritten with append False.
                docbyref(tindex, tapp).Item(i) = tPN & TB & Trim(UCase(tfile))
                frmNull.lstFile.Items.Clear()
                For i = 1 To docbyref(tindex, tapp).Count - 1
                    frmNull.lstFile.Items.Add(docbyref(tindex, tapp).Item(i))

                Next i
                WriteFileList(NetworkDrive & doc(tindex, tapp, 3) & DocByRefFile, frmNull.lstFile, False)
            End If
        End If
        ' Taking the stamp after the write makes the cached list match the file, so
        ' UpdateDocByRefArrays will not reload it needlessly.
        docbyref(tindex, tapp).Item(0) = GetFileDateModified(NetworkDrive & doc(tindex, tapp, 3) & DocByRefFile)
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Removes every line whose first argument equals the converted P/N from both the reference
    ''' file and the cached list, and deletes the file once no lines remain.
    ''' </summary>
    Public Sub RemoveFromDocByRefArray(tindex As Short, tapp As Short, tKey As String)
        On Error Resume Next
        Dim i As Integer

        Dim tstr As String
        Dim tfile As String
        Dim tPN As String
        Dim tshort As Short
        tPN = ConverToDocPN(tKey)
        tfile = NetworkDrive & doc(tindex, tapp, 3) & DocByRefFile
        If System.IO.File.Exists(tfile) = False Then
            docbyref(tindex, tapp).Clear()
            Exit Sub
        Else
            LoadfiletoListTrim(tfile, frmNull.lstFile)
        End If
        ' An empty file is deleted and the cache cleared rather than scanned.
        If frmNull.lstFile.Items.Count = 0 Then
            System.IO.File.Delete(tfile)
            docbyref(tindex, tapp).Clear()
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        'delete from file
        Do
            ' Each pass removes at most one match, rewrites the file and restarts the scan, ending
            ' when i reaches Count. With lines A, B, C where B and C match, pass one removes B (i
            ' = 1, Count 2) and pass two removes C, leaving i = 1 = Count.
            For i = 0 To frmNull.lstFile.Items.Count - 1
                tstr = frmNull.lstFile.Items(i).ToString
                tshort = 1
                If GetLineArg(tstr, tshort) = tPN Then
                    frmNull.lstFile.Items.RemoveAt(i)
                    WriteFileList(tfile, frmNull.lstFile, False)
                    Exit For
                End If
            Next i
        Loop Until i >= frmNull.lstFile.Items.Count
        If frmNull.lstFile.Items.Count = 0 Then
            System.IO.File.Delete(tfile)
        End If
        'now delete line from array
        Do
            ' The same repeated scan on the cached list starts at 1 so the stamp at index 0 is
            ' never tested or removed.
            For i = 1 To docbyref(tindex, tapp).Count - 1
                tstr = docbyref(tindex, tapp).Item(i).ToString
                tshort = 1
                If GetLineArg(tstr, tshort) = tPN Then
                    docbyref(tindex, tapp).RemoveAt(i)
                    Exit For
                End If
            Next i
        Loop Until i >= docbyref(tindex, tapp).Count
        docbyref(tindex, tapp).Item(0) = GetFileDateModified(tfile)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns the display P/N of the first reflist entry containing TB followed by the upper-cased
    ''' file name, or an empty string when no entry does.
    ''' </summary>
    Public Function ScanForRefDoc(tindex As Short, tapp As Integer, tfile As String, reflist As ArrayList) As String
        'looks for doc being added to an assy,
        'scanning all parts for reference to 'tdoc'
        'if part is found referencing the doc, the part number is
        'returned for display to the user.
        Dim tstr As String
        Dim tstr1 As String
        Dim tPN As String
        Dim tshort As Short
        On Error Resume Next
        ScanForRefDoc = ""
        tstr1 = UCase(tfile)

        For Each tstr In reflist
            If InStr(tstr, TB & tstr1) > 0 Then
                'scan for part referencing document already exists
                If AllowDownrev = False Then
                    AllowDownrev = True
                    tshort = 1
                    tstr = GetLineArg(tstr, tshort)
                    tPN = ConverDocToPN(tstr)
                    ScanForRefDoc = DisplayPN(tPN)
                    AllowDownrev = False
                Else
                    tshort = 1
                    tPN = GetLineArg(tstr, tshort)
                    tstr = ConverDocToPN(tPN)
                    ScanForRefDoc = DisplayPN(tstr)
                End If
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' Adds one converted P/N per line to inctl until a PREFIX: line is read; that line's second
    ''' argument goes to LoadPartfileAppend and True is returned without reading further. Reading
    ''' every line also returns True, while a missing file or a MalformedLineException returns
    ''' False, keeping any items already added.
    ''' </summary>
    Public Function LoadCategoryPNstoList(ByRef incat As String, ByRef inctl As ListBox) As Boolean
        'incat = a category name to load
        'reads category filename.txt and
        'reads in data to listit
        Dim tstr As String
        Dim tstr1 As String
        Dim tPN As String
        Dim tshort As Short
        'first test that file exists
        LoadCategoryPNstoList = False
        ' The empty Then branch leaves the False default for a missing category file.
        If System.IO.File.Exists(NetworkDrive & CategoryPath & incat & ".TXT") = False Then
        Else
            'loading categories
            '1st line - prefix - load P/N comment line into list
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(
NetworkDrive & CategoryPath & incat & ".TXT")

                While Not MyReader.EndOfData
                    Try
                        tstr = MyReader.ReadLine()
                        tshort = 1
                        If GetLineArg(tstr, tshort) <> "PREFIX:" Then
                            tPN = ConverDocToPN(tstr)
                            inctl.Items.Add(tPN)
                        Else
                            'load pn's after adding pn
                            tshort = 2
                            tstr1 = GetLineArg(tstr, tshort)
                            LoadPartfileAppend(tstr1, inctl, True)
                            LoadCategoryPNstoList = True
                            'on a successful load of PN's, exit sub.
                            Exit Function
                        End If

                    Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                        Exit Function
                    End Try
                End While
                LoadCategoryPNstoList = True
            End Using
        End If
    End Function
    ''' <summary>
    ''' Reads the extension's default value under HKEY_CLASSES_ROOT to get a file type name, then
    ''' that type's shell\open\command default, and extracts the program path by splitting on double
    ''' quotes.
    ''' </summary>
    Public Function GetAssociatedProgram(ByVal FileExtension As String) As String
        Dim HandlingProgramPath As String
        Dim HandlingProgramDescription As String
        Dim ClassesRootKey As RegistryKey = Registry.ClassesRoot
        Dim ExtensionKey As RegistryKey = Registry.ClassesRoot
        Try
            ' An empty extension makes Substring throw, which the Catch turns into an empty
            ' result.
            If Not FileExtension.Substring(0, 1) = "." Then
                FileExtension = "." & FileExtension
            End If
            ClassesRootKey = ClassesRootKey.OpenSubKey(FileExtension.Trim)
            HandlingProgramDescription = ClassesRootKey.GetValue("")
            ClassesRootKey.Close()
            ExtensionKey = ExtensionKey.OpenSubKey(HandlingProgramDescription & "\shell\open\command")
            Dim sArray() As String = Split(ExtensionKey.GetValue(Nothing), Chr(34))
            ExtensionKey.Close()
            ' A quoted command such as "app.exe" "%1" splits with an empty first piece, so piece 1
            ' (app.exe) is used; an unquoted app.exe %1 keeps piece 0 with %1 removed, leaving a
            ' trailing space.
            If sArray(0).Trim.Length > 0 Then
                HandlingProgramPath = sArray(0).Replace("%1", "")
            Else
                HandlingProgramPath = sArray(1).Replace("%1", "")
            End If
        Catch ex As Exception
            ' A missing key or value raises an exception here, so any lookup failure returns an
            ' empty string.
            HandlingProgramPath = ""
        End Try
        Return HandlingProgramPath
    End Function
    ''' <summary>
    ''' Finds the dblist.dat line whose second argument matches NetworkDrive ignoring case, sets
    ''' DBName to that line's first argument upper-cased, and stores it under a fixed
    ''' HKEY_CURRENT_USER key; without a match DBName keeps its earlier value.
    ''' </summary>
    Public Sub SetDBName()
        Dim i As Integer
        Dim tstr As String
        On Error Resume Next
        frmNull.lstDBs.Items.Clear()
        If System.IO.File.Exists(NetworkDrive & "CONFIG\dblist.dat") = True Then
            LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", frmNull.lstDBs)
            For i = 0 To frmNull.lstDBs.Items.Count - 1
                tstr = frmNull.lstDBs.Items.Item(i).ToString
                If UCase(GetLineArg(tstr, 2)) = UCase(NetworkDrive) Then
                    'found it
                    DBName = UCase(GetLineArg(frmNull.lstDBs.Items.Item(i).ToString, 1))
                    ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "DBName", DBName)
                    Exit For
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Joins the row's non-Nothing cell values with TB, reducing Date values to the text before the
    ''' first space. Nothing cells add no separator, so cells A, Nothing, B give A TB B and later
    ''' columns shift left.
    ''' </summary>
    Public Function GridLineToString(ByVal inrow As DataGridViewRow) As String
        On Error Resume Next
        Dim i As Integer
        Dim tval As Object
        GridLineToString = ""
        For i = 0 To inrow.Cells.Count - 1
            If Not inrow.Cells.Item(i).Value Is Nothing Then
                tval = inrow.Cells.Item(i).Value
                If TypeOf (tval) Is Date Then
                    GridLineToString = GridLineToString & GetLeftOf(tval.ToString, " ") & TB
                Else
                    GridLineToString = GridLineToString & tval.ToString & TB
                End If
            End If
        Next i
        ' Drops the final separator; for a row with no values Left gets length -1 and raises an
        ' error, which Resume Next skips, so the result stays empty.
        GridLineToString = Left(GridLineToString, Len(GridLineToString) - 1)
    End Function

    Public Sub LoadNotifFile(tnotfile As String, inlst As ListBox)
        'loads notif file into notif grid
        Dim i As Integer
        Dim tstr As String
        On Error Resume Next
        LoadfiletoList(NetworkDrive & NotifPath & tnotfile & ".DAT", inlst)
        For i = 0 To inlst.Items.Count - 1
            ' The second argument of each line is converted by ConverDocToPN and written back only
            ' when IsPN accepts the result, so other lines stay as read.
            tstr = GetLineArg(inlst.Items(i).ToString, 2)
            If tstr <> "" Then
                tstr = ConverDocToPN(tstr)
            End If
            If IsPN(tstr) = True Then
                inlst.Items(i) = ReplaceLineArg(inlst.Items(i).ToString, 2, tstr)
            End If
        Next i
    End Sub

    Public Sub WriteNotifFile(tnotfile As String, inlst As ListBox, tapp As Boolean)
        Dim tstr As String
        Dim i As Integer
        On Error Resume Next
        ' Converts P/Ns in the caller's listbox in place before writing, so inlst holds the stored
        ' form afterward; tapp is passed through to WriteFileList.
        For i = 0 To inlst.Items.Count - 1
            tstr = GetLineArg(inlst.Items(i).ToString, 2)
            If IsPN(tstr) = True Then
                tstr = ConverToDocPN(tstr)
                inlst.Items(i) = ReplaceLineArg(inlst.Items(i).ToString, 2, tstr)
            End If
        Next i
        WriteFileList(NetworkDrive & NotifPath & tnotfile & ".DAT", inlst, tapp)
    End Sub
    Public Sub WriteNotifLine(tnotfile As String, inline As String, tapp As Boolean)
        Dim tstr As String
        On Error Resume Next
        tstr = inline
        ' The second argument is converted to stored form only when IsPN accepts it; other lines
        ' are written unchanged.
        If IsPN(GetLineArg(tstr, 2)) = True Then
            tstr = ReplaceLineArg(tstr, 2, ConverToDocPN(GetLineArg(tstr, 2)))
        End If
        WriteFileLine(NetworkDrive & NotifPath & tnotfile & ".DAT", tstr, tapp)
    End Sub
    ''' <summary>
    ''' Returns the first PATH entry, in order, that contains inexec, joined as a full path, or an
    ''' empty string when none does or inexec is empty; with PATH A;B and the file only in B it
    ''' returns B\inexec.
    ''' </summary>
    Public Function CheckAllPaths(inexec As String) As String
        Dim tartPaths() As String = Split(System.Environment.GetEnvironmentVariable("PATH"), ";")
        Dim tstr As String
        Dim tstr1 As String
        On Error Resume Next
        CheckAllPaths = ""
        If inexec = "" Then Exit Function
        For Each tstr In tartPaths
            tstr1 = tstr & "\" & inexec
            If System.IO.File.Exists(tstr1) = True Then
                CheckAllPaths = tstr1
                Exit Function
            End If
        Next tstr
    End Function

    ''' <summary>
    ''' Removes at most one matching notification line, after a prompt unless remsilently. The
    ''' result does not report that removal: it is True when inline equals a GridNotif row rendered
    ''' by GridLineToString, False when no row does, and True without checking the grid when the
    ''' file is missing.
    ''' </summary>
    Public Function CheckForNotifandConfirmDel(ntffile As String, inline As String, remsilently As Boolean, resptxt As String) As Boolean
        'checks for the presence of inline in ntffile.
        'ntffile should include the path of the notif file.
        Dim i As Integer
        Dim tmsgboxans As MsgBoxResult
        Dim tstr1 As String
        'assume passes
        CheckForNotifandConfirmDel = True
        If System.IO.File.Exists(NetworkDrive & NotifPath & ntffile & ".DAT") = False Then
            Exit Function
        End If


        LoadNotifFile(ntffile, frmNull.lstFile)
        For i = 0 To frmNull.lstFile.Items.Count - 1
            tstr1 = frmNull.lstFile.Items(i).ToString
            ' Containment is tested both ways ignoring case, so a stored line matches when it is a
            ' substring of inline or inline is a substring of it.
            If InStr(UCase(tstr1), UCase(inline)) > 0 Or InStr(UCase(inline), UCase(tstr1)) > 0 Then
                If Not remsilently Then
                    tmsgboxans = MsgBox("Remove " & GetLineArg(inline, 1) & " notification for '" & resptxt & "'?", vbYesNo)

                Else
                    tmsgboxans = MsgBoxResult.Yes
                End If
                If tmsgboxans = MsgBoxResult.Yes Then
                    RemoveNotification3(ntffile, tstr1, remsilently)

                End If
                Exit For
            End If
        Next
        For i = 0 To frmPDM.GridNotif.Rows.Count - 1
            If inline = GridLineToString(frmPDM.GridNotif.Rows.Item(i)) Then
                Exit For
            End If
        Next i
        ' i equals Rows.Count only when the loop finished without Exit For, meaning no grid row
        ' matched.
        If i = frmPDM.GridNotif.Rows.Count Then
            CheckForNotifandConfirmDel = False
        End If

    End Function
    Public Function IsUserAllowed(ByVal inlevel As Integer) As Boolean
        'checks bitwise whether the argument is allowed for the user
        On Error Resume Next
        IsUserAllowed = False
        ' Every bit of inlevel must be set in level: level 6 (binary 110) allows 2 and 6 but not 3
        ' (binary 011), and inlevel 0 always passes.
        If (level And inlevel) = inlevel Then
            IsUserAllowed = True
            'user has permission for inlevel
        End If
    End Function

End Module
