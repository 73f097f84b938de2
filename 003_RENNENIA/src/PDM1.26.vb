' Manages Windows access rules on project folders and files, and opens network connections with
' explicit credentials. SetFolderPermissionsShell cleans a path through GetUnivPath and calls
' SetFolderPermissions as the current user. If the module's AdminAccount and AdminPass are filled
' in and that first attempt fails, it retries through RunAs_Impersonator. SetFolderPermissions
' adds or removes one Deny rule for an account, and SetFilePermissions takes inherited rules off a
' file's folder and matching files and rewrites their Allow rules. The folder and file methods
' share the frmProgress form for progress display.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports System.IO
Imports System.ComponentModel
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.xml
Imports System.Reflection
Imports System.Management
Imports VB = Microsoft.VisualBasic
Imports System.Text.RegularExpressions
Imports System.DirectoryServices


Partial Module PDM1
    ''' <summary>
    ''' Shared credentials for the retry in SetFolderPermissionsShell; they are only tried when both
    ''' are non-blank and the account contains a backslash, as in DOMAIN\User.
    ''' </summary>
    Public AdminAccount As String
    Public AdminPass As String
#Disable Warning BC42014
    ''' <summary>
    ''' Adds (readonlybool True) or removes (False) a single Deny rule for permname on the folder,
    ''' inherited by subfolders and files; returns False only when an exception is caught, and
    ''' verbose decides whether that exception is shown.
    ''' </summary>
    Public Function SetFolderPermissions(ByVal inpath As String, ByVal readonlybool As Boolean, ByVal permname As String, ByVal verbose As Boolean) As Boolean
        Dim tpath As String = inpath
        ' Early exits that change nothing still report success, because only the Catch sets False.
        SetFolderPermissions = True

        Dim dirInfo As DirectoryInfo
        Dim dirSecurity As DirectorySecurity
        Dim dirRules As AuthorizationRuleCollection
        Dim frRule As FileSystemAccessRule

        Try
            dirInfo = New DirectoryInfo(tpath)
            dirSecurity = dirInfo.GetAccessControl()

            ' Takes explicit and inherited rules, translated to account names, so
            ' IdentityReference text can be compared with permname.
            dirRules = dirSecurity.GetAccessRules(True, _
                                                  True, _
                                                  Type.GetType("System.Security.Principal.NTAccount"))

            'get rid of the delete permisions that the parent folder stupidly grants
            With frmProgress
                .Prog1.Value = 0
                .Prog1.Maximum = 100
            End With
            If readonlybool Then
                For Each frRule In dirRules
                    If UCase(frRule.IdentityReference.ToString) = UCase(permname) And frRule.AccessControlType = AccessControlType.Deny Then
                        Cursor.Current = Cursors.Default
                        Exit Function
                    End If
                Next
                frmProgress.Show()
                frmProgress.Prog1.Value = 50
                frmProgress.Text = "Please wait - setting folder restrictions..."
                frmProgress.Focus()
                ' SetAccessRule replaces any Deny rules this account already has with this one; it
                ' blocks writing, deleting, running, and changing permissions or ownership, but
                ' not reading.
                dirSecurity.SetAccessRule(New FileSystemAccessRule(permname, _
                                                            FileSystemRights.DeleteSubdirectoriesAndFiles Or _
                                                            FileSystemRights.WriteData Or _
                                                            FileSystemRights.AppendData Or _
                                                            FileSystemRights.WriteExtendedAttributes Or _
                                                            FileSystemRights.WriteAttributes Or _
                                                            FileSystemRights.ExecuteFile Or _
                                                            FileSystemRights.Delete Or _
                                                            FileSystemRights.ChangePermissions Or _
                                                            FileSystemRights.TakeOwnership, _
                                                            InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, _
                                                            PropagationFlags.None, _
                                                            AccessControlType.Deny))
                ' Nothing on disk changes until this write; the rule above only alters the
                ' in-memory copy.
                Directory.SetAccessControl(dirInfo.FullName, dirSecurity)
                frmProgress.Close()
            Else
                ' When no Deny rule exists for the account, the loop finds nothing, nothing is
                ' written, and True is returned.
                For Each frRule In dirRules
                    If UCase(frRule.IdentityReference.ToString) = UCase(permname) And frRule.AccessControlType = AccessControlType.Deny Then

                        frmProgress.Show()
                        frmProgress.Prog1.Value = 50
                        frmProgress.Text = "Please wait - removing folder restrictions..."
                        frmProgress.Focus()
                        ' RemoveAccessRule strips these rights from every Deny rule of this
                        ' account in the set, so a single removal and write is enough, hence Exit
                        ' For.
                        dirSecurity.RemoveAccessRule(New FileSystemAccessRule(permname, _
                                                                    FileSystemRights.DeleteSubdirectoriesAndFiles Or _
                                                                    FileSystemRights.WriteData Or _
                                                                    FileSystemRights.AppendData Or _
                                                                    FileSystemRights.WriteExtendedAttributes Or _
                                                                    FileSystemRights.WriteAttributes Or _
                                                                    FileSystemRights.ExecuteFile Or _
                                                                    FileSystemRights.Delete Or _
                                                                    FileSystemRights.ChangePermissions Or _
                                                                    FileSystemRights.TakeOwnership, _
                                                                    InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, _
                                                                    PropagationFlags.None, _
                                                                    AccessControlType.Deny))
                        Directory.SetAccessControl(dirInfo.FullName, dirSecurity)
                        frmProgress.Close()
                        Exit For
                    End If
                Next
            End If
        Catch err As Exception
            ' Quiet failure (verbose False) lets SetFolderPermissionsShell retry under admin
            ' credentials without showing the first error.
            If frmProgress.Visible Then frmProgress.Close()
            SetFolderPermissions = False
            If verbose Then MsgBox(err.Message)
        End Try
    End Function
#Enable Warning BC42014

    ''' <summary>
    ''' Set the Windows permissions for a project folder, locally or across the network
    ''' </summary>
    ''' <param name="inpath">String, path to folder</param>
    ''' <param name="readonlybool">Boolean, if true the setting files read-only</param>
    Public Function SetFolderPermissionsShell(ByVal inpath As String, ByVal readonlybool As Boolean) As Boolean
        ' Created before the error handler so the impersonation object always exists for the retry
        ' branch.
        Dim proRunAs As RunAs_Impersonator = New RunAs_Impersonator
        ' Errors on later lines are skipped rather than raised; SetFolderPermissions handles its
        ' own exceptions.
        On Error Resume Next
        SetFolderPermissionsShell = False
        Cursor.Current = Cursors.WaitCursor
        ' Captured before any impersonation, so the Deny rule always names the user running the
        ' program, even when the admin account writes it.
        Dim permname As String = WindowsIdentity.GetCurrent.Name
        'WMI has problems accessing local drive if path is the mapped version, so therefore always reset the drive to be a UNC path (if it was mapped to a LD)
        Dim fpath As String = inpath
        ' Drops one trailing backslash before conversion, e.g. "\\server\share\proj\" becomes
        ' "\\server\share\proj".
        If Right(fpath, 1) = "\" Then
            fpath = Left(fpath, fpath.Length - 1)
        End If
        fpath = GetUnivPath(fpath)
        'Exit if folder not found - need this at the top level because of recursive nature of code.
        If Not IO.Directory.Exists(fpath) Then
            MsgBox("Can't find folder; " & inpath)
            Exit Function
        End If
        'See if we need admin rights to carry out this job and handle.
        If Trim(AdminAccount) = "" Or Trim(AdminPass) = "" Or InStr(AdminAccount, "\") = 0 Then
            SetFolderPermissionsShell = SetFolderPermissions(fpath, readonlybool, permname, True)
        Else
            ' First attempt runs as the current user with messages suppressed; only its failure
            ' triggers the impersonated retry.
            SetFolderPermissionsShell = SetFolderPermissions(fpath, readonlybool, permname, False)
            If Not SetFolderPermissionsShell Then
                ' If impersonation cannot start, the result stays False and no message is shown.
                If proRunAs.ImpersonateStart(AdminAccount, AdminPass) Then
                    'Carry out the command
                    SetFolderPermissionsShell = SetFolderPermissions(fpath, readonlybool, permname, True)
                    ' Stops impersonation right after the retry so later code runs as the original
                    ' user.
                    proRunAs.ImpersonateStop()
                Else
                    SetFolderPermissionsShell = False
                End If
            End If
        End If
        Cursor.Current = Cursors.Default
    End Function

    ''' <summary>
    ''' Do a safety check on the folder being read/write by the Users group
    ''' </summary>
    ''' <param name="tpath">String, path to folder</param>
    Public Sub SetFolderPermissiontoUsersModify(ByVal tpath As String)
        Dim dirInfo As DirectoryInfo
        Dim dirSecurity As DirectorySecurity
        Dim frRule As FileSystemAccessRule

        Try
            dirInfo = New DirectoryInfo(tpath)
            dirSecurity = dirInfo.GetAccessControl()

            For Each frRule In dirInfo.GetAccessControl(AccessControlSections.Access).GetAccessRules(True, _
                                                                                                     True, _
                                                                                                     GetType(NTAccount))
                ' Compares the account text exactly and searches the rights text for "Modify"; one
                ' matching rule is enough to leave the folder unchanged.
                If frRule.IdentityReference.ToString = "BUILTIN\Users" And InStr(frRule.FileSystemRights.ToString, "Modify") > 0 Then
                    Exit Sub
                End If
            Next

            ' These rights contain every bit of Modify plus DeleteSubdirectoriesAndFiles;
            ' SetAccessRule replaces any existing Allow rules for Users, and the rule is inherited
            ' by subfolders and files.
            dirSecurity.SetAccessRule(New FileSystemAccessRule("Users", _
                                                        FileSystemRights.ReadData Or _
                                                        FileSystemRights.WriteData Or _
                                                        FileSystemRights.AppendData Or _
                                                        FileSystemRights.ReadExtendedAttributes Or _
                                                        FileSystemRights.WriteExtendedAttributes Or _
                                                        FileSystemRights.ExecuteFile Or _
                                                        FileSystemRights.DeleteSubdirectoriesAndFiles Or _
                                                        FileSystemRights.ReadAttributes Or _
                                                        FileSystemRights.WriteAttributes Or _
                                                        FileSystemRights.Delete Or _
                                                        FileSystemRights.ReadPermissions, _
                                                        InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, _
                                                        PropagationFlags.None, _
                                                        AccessControlType.Allow))
            Directory.SetAccessControl(dirInfo.FullName, dirSecurity)
        Catch err As Exception
            'Swallow the error; this is just a bonus feature
        End Try
    End Sub
#Disable Warning BC42016
#Disable Warning BC42105
    ''' <summary>
    ''' Set the Windows permissions for a file, locally or across the network
    ''' </summary>
    ''' <param name="inpath">String, path to file</param>
    ''' <param name="readonlybool">Boolean, if true setting files read-only</param>
    Public Function SetFilePermissions(ByVal inpath As String, ByVal readonlybool As Boolean) As Boolean
        Dim dirInfo As DirectoryInfo
        Dim dirSecurity As DirectorySecurity
        Dim dirRules As AuthorizationRuleCollection
        Dim frRule As FileSystemAccessRule

        Dim fileInfo As FileInfo
        Dim fileSecurity As FileSecurity

        Dim frsRules As AuthorizationRuleCollection

        Dim tfile As FileInfo

        'Test for failure
        On Error GoTo failout
        ' Every failure after the handler is set jumps to failout, which closes the progress form
        ' and shows the error.
        SetFilePermissions = False
        If Not IO.File.Exists(inpath) Then
            MsgBox("Can't find file: " & inpath)
            Exit Function
        End If
        ' tpath is used as the containing folder; its trailing backslash is removed on the next
        ' line.
        Dim tpath As String = getpathfromfile(inpath)
        'Handle weird root drive requirement
        If Right(tpath, 1) = "\" Then tpath = Left(tpath, Len(tpath) - 1)

        Dim filename As String = getfilefrompath(inpath)
        ' The bare name becomes a wildcard later, so "part.dat" leads to "part.*" and also picks
        ' up "part.bak".
        Dim targetname As String = GetFileWithoutExtension(filename)

        Dim ace As AccessRule

        'Test permissions of the file to be the same of the parent folder
        'But with rital enforcements of 'deny' permissions
        'Folder first
        Cursor.Current = Cursors.WaitCursor
        dirInfo = New DirectoryInfo(tpath)
        dirSecurity = dirInfo.GetAccessControl()

        dirRules = dirSecurity.GetAccessRules(True, _
                                              True, _
                                              Type.GetType("System.Security.Principal.NTAccount"))
        'get rid of the delete permisions that the parent folder stupidly grants
        With frmProgress
            .Prog1.Value = 0
            .Prog1.Maximum = 100
        End With
        ' Any inherited rule means the folder's rules cannot be edited directly.
        Dim isinherited As Boolean = False
        For Each frRule In dirRules
            If frRule.IsInherited Then isinherited = True
        Next
        frmProgress.Show()
        frmProgress.Text = ""
        If isinherited Then
            frmProgress.Text = "Please wait - setting folder permissions..."
            frmProgress.Prog1.Value = 33
            frmProgress.Focus()
            Application.DoEvents()
            ' Stops inheritance and copies the inherited rules in as explicit ones, so the next
            ' loop can remove and re-add them; the rules are then read again from disk.
            dirSecurity.SetAccessRuleProtection(True, True)
            Directory.SetAccessControl(tpath, dirSecurity)
            'GetFile Permissions again ...
            dirSecurity = dirInfo.GetAccessControl()
            dirRules = dirSecurity.GetAccessRules(True, _
                                                  True, _
                                                  Type.GetType("System.Security.Principal.NTAccount"))
        End If

        ' The flag is reused to mean "folder rules changed", so the folder is written back only
        ' when a rule was rewritten.
        isinherited = False
        For Each frRule In dirRules
            ' Any rule granting DeleteSubdirectoriesAndFiles is replaced by an Allow for the same
            ' account and inheritance without that right, so the folder no longer lets its files
            ' be deleted. The rule's other rights, including Delete on each file, stay as they were.
            If (frRule.FileSystemRights And FileSystemRights.DeleteSubdirectoriesAndFiles) = FileSystemRights.DeleteSubdirectoriesAndFiles And frRule.AccessControlType = AccessControlType.Allow Then
                'This one needs modification!
                dirSecurity.RemoveAccessRuleSpecific(frRule)
                dirSecurity.AddAccessRule(New FileSystemAccessRule(frRule.IdentityReference, _
                                                            frRule.FileSystemRights And Not FileSystemRights.DeleteSubdirectoriesAndFiles, _
                                                            frRule.InheritanceFlags, _
                                                            frRule.PropagationFlags, _
                                                            AccessControlType.Allow))
                isinherited = True
            End If

        Next
        'Write back any changes
        If isinherited Then
            frmProgress.Text = "Please wait - setting folder permissions..."
            frmProgress.Prog1.Value = 66
            frmProgress.Focus()
            Application.DoEvents()
            Directory.SetAccessControl(tpath, dirSecurity)
        End If

        ' For read-only this runs before the file rules are cut to ReadAndExecute, which lacks
        ' WriteAttributes.
        If readonlybool Then SetFileAttribs(inpath, True)
        'Now get matching files in path

        dirInfo = New DirectoryInfo(tpath)
        ' Every file sharing the base name gets the same treatment; fi(0) is used only to size the
        ' progress bar.
        Dim fi() As FileInfo = dirInfo.GetFiles(targetname & ".*")

        fileInfo = New FileInfo(fi(0).FullName)
        fileSecurity = fileInfo.GetAccessControl()
        frsRules = fileSecurity.GetAccessRules(True, True, System.Type.GetType("System.Security.Principal.NTAccount"))
        With frmProgress
            .Prog1.Value = 0
            .Text = "Please wait - setting file permissions..."
            ' The bar maximum assumes every file has as many rules as the first; the capped
            ' increment below keeps Value within range when counts differ.
            .Prog1.Maximum = frsRules.Count * fi.Length
        End With
        Application.DoEvents()
        For Each tfile In fi
            fileInfo = New FileInfo(tfile.FullName)
            fileSecurity = fileInfo.GetAccessControl()
            frsRules = fileSecurity.GetAccessRules(True, True, System.Type.GetType("System.Security.Principal.NTAccount"))
            For Each ace In frsRules
                ' An inherited rule makes the method stop inheritance on the file, write it, and
                ' reload the security object; the loop keeps walking the rule set it started with.
                If ace.IsInherited Then
                    fileSecurity.SetAccessRuleProtection(True, True)
                    frmProgress.Focus()
                    Application.DoEvents()
                    File.SetAccessControl(tfile.FullName, fileSecurity)
                    fileSecurity = fileInfo.GetAccessControl()
                    frsRules = fileSecurity.GetAccessRules(True, True, System.Type.GetType("System.Security.Principal.NTAccount"))
                End If
                ' SetAccessRule replaces the account's existing Allow rules, so each listed
                ' account ends with exactly ReadAndExecute (read-only) or FullControl (writable).
                If readonlybool Then
                    fileSecurity.SetAccessRule(New FileSystemAccessRule(ace.IdentityReference, _
                                                                FileSystemRights.ReadAndExecute, _
                                                                ace.InheritanceFlags, _
                                                                ace.PropagationFlags, _
                                                                AccessControlType.Allow))
                Else
                    fileSecurity.SetAccessRule(New FileSystemAccessRule(ace.IdentityReference, _
                                                                FileSystemRights.FullControl, _
                                                                ace.InheritanceFlags, _
                                                                ace.PropagationFlags, _
                                                                AccessControlType.Allow))
                End If
                If frmProgress.Prog1.Value < frmProgress.Prog1.Maximum Then frmProgress.Prog1.Value = frmProgress.Prog1.Value + 1
                Application.DoEvents()
            Next
            ' One write per file, after all its rules are replaced.
            File.SetAccessControl(tfile.FullName, fileSecurity)
        Next
        'Make sure that read-only files are set back properly
        If Not readonlybool Then SetFileAttribs(inpath, False)
        SetFilePermissions = True
        Cursor.Current = Cursors.Default
        frmProgress.Close()
        Exit Function
failout:
        ' Any error reports False, even if some files were already changed.
        SetFilePermissions = False
        frmProgress.Close()
        MsgBox(Err.Description)
        Exit Function
    End Function
#Enable Warning BC42105
#Enable Warning BC42016

    Public Function GetUnivPath(ByVal inpath As String) As String
        'Ensure that any path passed by the GUI conforms to the mandated Universal Naming Convention path.
        On Error Resume Next
        Dim PDM As New MPR_DotNET_Version(inpath)
        ' When GetUnivseralName fails, On Error Resume Next leaves the result empty, and the
        ' original path is returned instead.
        GetUnivPath = PDM.GetUnivseralName()
        'Just in case problem.
        If GetUnivPath = "" Then GetUnivPath = inpath
    End Function

    Public Function NetUseWithCredentials(ByVal strUNCPath As String, ByVal strUser As String, ByVal strDomain As String, ByVal strPass As String) As Boolean
        ' Paths or user names shorter than two characters are rejected and logged to the console
        ' without trying a connection.
        If strUNCPath.Length < 2 Or strUser.Length < 2 Then
            Console.WriteLine("Remote_Logon." & New System.Diagnostics.StackFrame().GetMethod().Name & _
            " Invalid path or user: " & strUNCPath & " | " & strUser)
            Return False
        End If
        Try
            Dim ui2 As New ADVAPI32.USE_INFO_2()
            ui2.ui2_remote = strUNCPath
            ui2.ui2_username = strUser
            ui2.ui2_domainname = strDomain
            ui2.ui2_password = strPass
            ui2.ui2_asg_type = 0
            ui2.ui2_usecount = 1

            Dim OUT As UInteger
            ' Calls the Win32 NetUseAdd at info level 2 with no server name, so the connection is
            ' made on the local machine; a return of 0 means success.
            Dim RetVal As UInteger = ADVAPI32.NetUseAdd(Nothing, 2, ui2, OUT)

            If RetVal = 0 Then
                Return True
            End If
            ' Any nonzero status is logged with the path and user and returned as False; the
            ' password is never logged.
            Console.WriteLine("Remote_Logon." & New System.Diagnostics.StackFrame().GetMethod().Name & _
            " Unable to logon: " & strUNCPath & " | " & strUser & _
            " | " & CStr(RetVal))
            Return False
        Catch e As Exception
            Console.WriteLine("Remote_Logon." & New System.Diagnostics.StackFrame().GetMethod().Name & _
            " " & e.ToString)
            Return False
        End Try
    End Function


End Module
