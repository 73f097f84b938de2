' Lets the user move the part selected in frmDocs' tree from its category to another category. On
' load, the list is filled from the categories named in CAT.CFG, leaving out any whose category
' file starts with a PREFIX: line, and the form opens near the mouse. Picking a category other
' than CurrentCategory enables Move. Move or a double-click then rewrites both category text files
' and rebuilds the tree so the part appears under its new category. Every handler runs under On
' Error Resume Next, so a failing step is skipped and the rest still runs.
Option Strict Off
Option Explicit On
Friend Class frmCats
	Inherits System.Windows.Forms.Form

	Private Sub cmdCancel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.CheckStateChanged
		On Error Resume Next
		Me.Close()
	End Sub

	Private Sub cmdMove_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMove.CheckStateChanged
		On Error Resume Next
		Dim mystring As String
		Dim dummycount As Integer
		Dim dummycount2 As Integer
		Dim mystring2 As String
		Dim fullnode As String
		Dim Mynode As System.Windows.Forms.TreeNode()
		Dim my_Nodearray As System.Windows.Forms.TreeNode()

		' A click checks the button. Setting it back to Unchecked raises this event again, and
		' that second pass does the move, so the work runs once per click and the button never
		' stays checked.
		If cmdMove.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdMove.CheckState = System.Windows.Forms.CheckState.Unchecked
			Exit Sub
		End If

		For dummycount = 0 To lstCats.Items.Count - 1
			If lstCats.GetSelected(dummycount) = True Then
				Exit For
			End If
		Next dummycount
		' The For counter ends at Count when no row is selected, so nothing is moved.
		If dummycount = lstCats.Items.Count Then
			Exit Sub
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		fullnode = currentnodetext 'Get partnumber from tree.
		' The part number is the node text before the first comma, e.g. "ABC-1, Widget" gives
		' "ABC-1".
		mystring2 = Strings.Left(currentnodetext, InStr(currentnodetext, ",") - 1)
		If Not IncludeRev Then
			mystring2 = GetLatestRevPN(mystring2)
		End If
		mystring = Trim(Strings.Right(currentnodetext, Len(currentnodetext) - InStr(currentnodetext, ",")))

		'Add node to new folder
		LoadfiletoList(NetworkDrive & "CONFIG\Categories\" & lstCats.Items(dummycount).ToString & ".TXT", lstSort)
		' lstSort is a scratch buffer. The converted part number is added to the target category
		' file only if it is not already listed, so a repeated move leaves no duplicate.
		For dummycount2 = 0 To lstSort.Items.Count - 1
			If lstSort.Items(dummycount2).ToString = ConverToDocPN(mystring2) Then
				Exit For
			End If
		Next dummycount2
		If dummycount2 = lstSort.Items.Count Then
			lstSort.Items.Add(ConverToDocPN(mystring2))
		End If
		WriteFileList(NetworkDrive & "CONFIG\Categories\" & lstCats.Items(dummycount).ToString & ".TXT", lstSort, False)

		'remove node from old folder
		LoadfiletoList(NetworkDrive & "CONFIG\Categories\" & currentorgnodeparent & ".TXT", lstSort)
		' Only the first matching entry is removed from the old category file.
		For dummycount2 = 0 To lstSort.Items.Count - 1
			If lstSort.Items(dummycount2).ToString = ConverToDocPN(mystring2) Then
				lstSort.Items.RemoveAt(dummycount2)
				Exit For
			End If
		Next dummycount2
		WriteFileList(NetworkDrive & "CONFIG\Categories\" & currentorgnodeparent & ".TXT", lstSort, False)

		' move node itself (latest rev.)
		frmDocs.TreeView1.BeginUpdate()
		frmDocs.TreeView.BeginUpdate()
		' Collapse and re-expand the company root, then expand the target category found anywhere
		' below it, before searching for the part node.
		Mynode = frmDocs.TreeView1.Nodes.Find(CmpnyNm, False)
		Mynode(0).Collapse()
		Mynode(0).Expand()
		my_Nodearray = frmDocs.TreeView1.Nodes.Find(lstCats.Items(dummycount).ToString, True)
		expandaction = False
		UpdateRegFlag = True
		treeinitflag = False
		TreeView1flag = False
		my_Nodearray(0).Expand()
		frmDocs.TreeView1.EndUpdate()

		my_Nodearray = frmDocs.TreeView1.Nodes.Find(mystring2, True)
		' Passing frmDocs' own click and mouse-up handlers a built event for the moved node
		' selects it as if the user had clicked it.
		frmDocs.TreeView1_NodeClick(frmDocs.TreeView1, New System.Windows.Forms.TreeNodeMouseClickEventArgs(my_Nodearray(0), System.Windows.Forms.MouseButtons.None, 0, 0, 0))
		frmDocs.TreeView1_MouseUp(frmDocs.TreeView1, New System.Windows.Forms.TreeNodeMouseClickEventArgs(my_Nodearray(0), System.Windows.Forms.MouseButtons.None, 0, 0, 0))

		If frmDocs.TreeView.Nodes.Count = 0 Then frmDocs.TreeView1.Focus()
		UpdateRegFlag = True
		frmDocs.TreeView.Select()
		frmDocs.TreeView.Focus()
		frmDocs.TreeView.EndUpdate()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Me.Close()
	End Sub

	Private Sub frmCats_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		Dim mystring As String
		Dim dummycount As Integer
		lstCats.Items.Clear()

		LoadfiletoList(NetworkDrive & "CONFIG\CAT.CFG", frmNull.lstFile)
		For dummycount = 0 To frmNull.lstFile.Items.Count - 1
			mystring = getfirstline(NetworkDrive & "CONFIG\Categories\" & frmNull.lstFile.Items(dummycount).ToString & ".TXT")
			' Categories whose file begins with a PREFIX: argument are not offered as targets.
			If GetLineArg(mystring, 1) <> "PREFIX:" Then lstCats.Items.Add(frmNull.lstFile.Items(dummycount))
		Next dummycount
		' Move stays disabled until a category is picked.
		cmdMove.Enabled = False
		Me.Left = CInt(CurMouseX)
		Me.Top = CInt(CurMouseY + 70)
	End Sub

	Private Sub lstCats_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCats.SelectedIndexChanged
		On Error Resume Next

		' Choosing the part's current category keeps Move disabled, so a part cannot be moved into
		' the category it is already in.
		If lstCats.Items(lstCats.SelectedIndex).ToString = CurrentCategory Then
			cmdMove.Enabled = False
		Else
			cmdMove.Enabled = True
		End If
	End Sub

	Private Sub lstCats_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCats.DoubleClick
		On Error Resume Next
		' A double-click takes the same path as Move, and only when Move is enabled.
		If Not cmdMove.Enabled Then Exit Sub
		cmdMove_CheckStateChanged(cmdMove, New System.EventArgs())
	End Sub
End Class
