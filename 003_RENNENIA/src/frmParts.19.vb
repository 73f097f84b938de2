Option Strict Off
Option Explicit On
Partial Friend Class frmParts
    Inherits System.Windows.Forms.Form

    Private newrevfound As Boolean

    ''' <summary>
    ''' Master copy: the part picked by the double-click (CurrentPartKey) receives the documents, BOM,
    ''' supply info (with its documents) and custom attributes of CopySrcKey. Files the destination
    ''' already has are overwritten only when the user agrees. Master copy mode then ends.
    ''' </summary>
    Private Sub MakeMasterCopy()
        Dim i, j As Integer
        Dim src, dest, srcpn, destpn As String
        On Error Resume Next
        If CurrentPartKey = "" Or CurrentPartKey = CopySrcKey Then Exit Sub
        If MsgBox("Copy all associated documents, BOM, supply info, and attributes from " & DisplayPN(CopySrcKey) & " to " & DisplayPN(CurrentPartKey) & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            For i = 0 To NumberOfDocuments - 1
                For j = 0 To 1
                    src = getanytarget(i, j, CopySrcKey)
                    If src <> "" Then
                        dest = makenewtarget(i, j, CurrentPartKey, targetextension)
                        If doc(i, j, 4) = "RPNdir" Or doc(i, j, 4) = "FPNdir" Then
                            IO.Directory.CreateDirectory(dest)
                            DirCopy(src, dest, False)
                        Else
                            IO.Directory.CreateDirectory(getpathfromfile(dest))
                            CpyFile(src, dest, True)
                        End If
                    End If
                Next j
            Next i
            srcpn = ConverToDocPN(CopySrcKey)
            destpn = ConverToDocPN(CurrentPartKey)
            If BOMexists(CopySrcKey) Then CpyFile(NetworkDrive & BOMPath & srcpn & BOMPattern, NetworkDrive & BOMPath & destpn & BOMPattern, True)
            If IO.File.Exists(NetworkDrive & "parts\Supply\" & srcpn & ".DAT") Then CpyFile(NetworkDrive & "parts\Supply\" & srcpn & ".DAT", NetworkDrive & "parts\Supply\" & destpn & ".DAT", True)
            ' Supply documents are named <doc P/N>~<rest>; only the leading part number changes.
            If IO.Directory.Exists(NetworkDrive & "parts\Supply\Docs\") Then
                For Each src In IO.Directory.GetFiles(NetworkDrive & "parts\Supply\Docs\", srcpn & "~*.*")
                    CpyFile(src, NetworkDrive & "parts\Supply\Docs\" & destpn & Mid(getfilefrompath(src), Len(srcpn) + 1), True)
                Next
            End If
            If IO.File.Exists(NetworkDrive & "parts\Custom\" & srcpn & ".DAT") Then CpyFile(NetworkDrive & "parts\Custom\" & srcpn & ".DAT", NetworkDrive & "parts\Custom\" & destpn & ".DAT", True)
            Logevent("COPY", "PART", CopySrcKey & ">" & CurrentPartKey)
            Cursor.Current = Cursors.Default
            PNSelect(1)
        End If
        ' Leaves master copy mode as the toolbar's cancel does.
        CType(Toolbar1.Items(4), ToolStripButton).Checked = False
        Toolbar1.Items(4).Enabled = False
        Toolbar1.Items(4).ToolTipText = "Master Copy"
        Label3.Text = "Existing P/Ns"
        lblEdit.Text = "double-click to edit"
        Timer3.Enabled = False
        Label3.Font = VB6.FontChangeBold(Label3.Font, True)
    End Sub
End Class
