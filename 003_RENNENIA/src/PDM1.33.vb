' Reads the category names from CAT.CFG and then each category's TXT file, looking for an entry
' that ConverDocToPN turns into the given part number. When that category's node in
' frmDocs.TreeView1 is expanded, it resets MPLdate in the registry, collapses and re-expands the
' node, and replays a click and mouse-up on the current sub-category node. NetworkDrive,
' CurrentCategory and CurrentDocTree must be set first, and frmNull's list boxes hold the file
' contents as they are read.
Imports RENNENIA.Forms
Imports System.ComponentModel
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Security
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Management
Module PDM1

    Public Structure PARTATTRIB
        Public Dim pn as string
        Public Dim desc As String
        Public Dim note As String
        Public Dim uom As String
        Public Dim crit As Boolean
        Public Dim MPLindex As Short
        Public Dim status As String
        Public Dim statby As String
        Public Dim srccode As String
        Public Dim compcode As String

    End Structure

    ''' <summary>
    ''' Each category file is built as NetworkDrive &amp; CategoryPath &amp; name &amp; ".TXT".
    ''' </summary>
    Public Const CategoryPath As String = "CONFIG\Categories\"
    Public CurrentDocTree As String
    Public CurrentCategory As String
    Public NetworkDrive As String

    Public Sub RefreshCategoryPN(ByVal tkey As String)
        ' Any failure, such as a missing file, skips only the failing statement and carries on.
        On Error Resume Next
        Dim i As Integer, s As Integer, n As TreeNode()
        Dim k As Integer, sTree As String = ""
        Dim cfgfile As String = NetworkDrive & "CONFIG\CAT.CFG"

        LoadfiletoList(cfgfile, frmNull.lstFileSorted)
        For i = 0 To frmNull.lstFileSorted.Items.Count - 1
            cfgfile = NetworkDrive & CategoryPath & frmNull.lstFileSorted.Items(i).ToString & ".TXT"
            LoadfiletoList(cfgfile, frmNull.lstFile)
            For s = 0 To frmNull.lstFile.Items.Count - 1
                ' Exit For stops scanning this category at its first match, but the outer loop
                ' still checks every remaining category.
                If tkey = ConverDocToPN(frmNull.lstFile.Items(s).ToString) Then

                    n = frmDocs.TreeView1.Nodes.Find(frmNull.lstFileSorted.Items(i).ToString, True)
                    If n.Length = 0 Then
                        Debug.Print("Category has no node in the tree: " & frmNull.lstFileSorted.Items(i).ToString)
                    ElseIf n(0).IsExpanded Then
                        Debug.Print("Collapse and reopen category: " & frmNull.lstFileSorted.Items(i).ToString)
                        ' MPLdate is set to "0" before the collapse and expand.
                        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "MPLdate", "0")
                        n(0).Collapse()
                        n(0).Expand()
                        n = frmDocs.TreeView1.Nodes.Find(CurrentCategory, True)
                        If n.Length > 0 AndAlso n(0).IsExpanded Then
                            Debug.Print("Reopen the current sub-category: " & CurrentDocTree)
                            ' For a path like "A > B", only the text that GetLeftOf returns for "
                            ' > " is searched; a path without " > " is searched whole.
                            If InStr(CurrentDocTree, " > ") > 0 Then
                                sTree = GetLeftOf(CurrentDocTree, " > ")
                            Else
                                sTree = CurrentDocTree
                            End If
                            n = frmDocs.TreeView1.Nodes.Find(sTree, True)
                            If n.Length > 0 Then
                                For k = 0 To n.Length - 1
                                    ' Find can return same-named nodes under several categories,
                                    ' so only those under CurrentCategory get the replayed click
                                    ' followed by mouse-up.
                                    If n(k).Parent IsNot Nothing AndAlso n(k).Parent.Text = CurrentCategory Then
                                        frmDocs.TreeView1_NodeClick(frmDocs.TreeView1, New TreeNodeMouseClickEventArgs(n(k), MouseButtons.None, 0, 0, 0))
                                        frmDocs.TreeView1_MouseUp(frmDocs.TreeView1, New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
                                    End If
                                Next
                            End If
                        End If
                    End If
                    Exit For
                End If
            Next
        Next i

    End Sub

End Module
