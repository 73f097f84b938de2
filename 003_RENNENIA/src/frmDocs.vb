Option Strict Off
Option Explicit On
Friend Class frmDocs
	Inherits System.Windows.Forms.Form

	Private Sub frmDocs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		Dim i As Integer
		Dim root As System.Windows.Forms.TreeNode
		initializeform(Me)
		' The company node holds one node per category of CONFIG\CAT.CFG. A category reads its
		' P/Ns only when it is expanded, so each starts with an empty child.
		root = TreeView1.Nodes.Add(CmpnyNm, CmpnyNm)
		LoadfiletoList(NetworkDrive & "CONFIG\CAT.CFG", lstTemp)
		For i = 0 To lstTemp.Items.Count - 1
			root.Nodes.Add(lstTemp.Items(i).ToString, lstTemp.Items(i).ToString).Nodes.Add("")
		Next i
		root.Expand()
		clearbuttons()
		RefreshLastDocsMenu()
	End Sub

	''' <summary>
	''' Adds a P/N node named by the P/N with the text "P/N, description", as frmCats and frmECO
	''' read it. A P/N with a BOM gets an empty child when its BOM is to be shown on expanding.
	''' </summary>
	Private Sub AddPNnode(ByVal nodes As System.Windows.Forms.TreeNodeCollection, ByVal pn As String, ByVal withbom As Boolean)
		Dim nd As System.Windows.Forms.TreeNode
		Dim attribs As PARTATTRIB = GetPartAttribs(pn)
		Dim hasbom As Boolean = BOMexists(pn)
		' Icons as in GetGridItemIcon: 9 for a P/N with a BOM, 5 without.
		nd = nodes.Add(pn, DisplayPN(pn) & ", " & attribs.desc, If(hasbom, 9, 5), If(hasbom, 9, 5))
		If hasbom And withbom Then nd.Nodes.Add("")
		If ShowTreeStatColors Then nd.BackColor = GetStatColor(attribs.status)
	End Sub

	''' <summary>
	''' Fills a node as it opens: a category with its P/Ns, a P/N with the items of its BOM. Parts in
	''' TreeView1 open into their BOMs only while View > BOM Tree is checked.
	''' </summary>
	Private Sub Tree_BeforeExpand(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand, TreeView.BeforeExpand
		On Error Resume Next
		Dim i As Integer
		Dim nd As System.Windows.Forms.TreeNode = eventArgs.Node
		Dim intree1 As Boolean = nd.TreeView Is TreeView1
		If intree1 And nd.Level = 0 Then Exit Sub
		nd.Nodes.Clear()
		lstTemp.Items.Clear()
		If intree1 And nd.Level = 1 Then
			LoadCategoryPNstoList(nd.Name, lstTemp)
		Else
			LoadBOMfile(nd.Name, lstTemp)
		End If
		For i = 0 To lstTemp.Items.Count - 1
			AddPNnode(nd.Nodes, GetLineArg(lstTemp.Items(i).ToString, 1), mnuBOMTree.Checked Or Not intree1)
		Next i
	End Sub

	Private Sub mnuBOMTree_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBOMTree.CheckedChanged
		On Error Resume Next
		' The categories are closed; they are read again, with or without BOMs, when reopened.
		TreeView1.Nodes(0).Collapse(False)
		TreeView1.Nodes(0).Expand()
	End Sub

	''' <summary>
	''' Selects a node. For a P/N it sets the current key and description, its category
	''' (CurrentCategory, currentorgnodeparent) and CurrentDocTree, the P/Ns from the category down,
	''' e.g. "A100 > B200".
	''' </summary>
	Public Sub TreeView1_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
		On Error Resume Next
		Dim nd As System.Windows.Forms.TreeNode = eventArgs.Node
		TreeView1.SelectedNode = nd
		currentnodetext = nd.Text
		currentnodekey = nd.Name
		CurrentKey = ""
		CurrentDescription = ""
		If nd.Level = 1 Then CurrentCategory = nd.Name
		If nd.Level < 2 Then Exit Sub
		CurrentDocTree = ""
		Do While nd.Level > 1
			CurrentDocTree = nd.Name & If(CurrentDocTree = "", "", " > " & CurrentDocTree)
			nd = nd.Parent
		Loop
		CurrentCategory = nd.Name
		currentorgnodeparent = nd.Name
		LoadKey(eventArgs.Node.Name & TB & GetRightOf(eventArgs.Node.Text, ", "))
	End Sub

	''' <summary>
	''' Shows the selected P/N with its BOM in TreeView and its documents on the buttons.
	''' </summary>
	Public Sub TreeView1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseUp
		On Error Resume Next
		Dim nd As System.Windows.Forms.TreeNode = TreeView1.SelectedNode
		TreeView.Nodes.Clear()
		clearbuttons()
		lblDocFrm.Text = "Documents"
		If nd Is Nothing OrElse nd.Level < 2 Then Exit Sub
		AddPNnode(TreeView.Nodes, nd.Name, True)
		TreeView.SelectedNode = TreeView.Nodes(0)
		ShowDocs()
	End Sub

	''' <summary>
	''' Makes the P/N selected in TreeView (or its top P/N) current and shows its documents.
	''' </summary>
	Public Sub TreeView_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TreeView.MouseUp
		On Error Resume Next
		Dim nd As System.Windows.Forms.TreeNode = TreeView.SelectedNode
		clearbuttons()
		If nd Is Nothing Then nd = TreeView.Nodes(0)
		If nd Is Nothing Then Exit Sub
		LoadKey(nd.Name & TB & GetRightOf(nd.Text, ", "))
		ShowDocs()
	End Sub

	''' <summary>
	''' testfordocs sets docexists and doccaption for each document type of the current key: a
	''' button shows the label of the document found, or the default label, and is enabled when the
	''' document exists.
	''' </summary>
	Private Sub ShowDocs()
		On Error Resume Next
		Dim i As Integer
		If CurrentKey = "" Then Exit Sub
		lblDocFrm.Text = "Documents: " & DisplayPN(CurrentKey)
		testfordocs(CurrentKey)
		For i = 0 To 20
			If doc(i, 0, 0) <> "" Then
				cmdDoc(i).Text = doccaption(i)
				cmdDoc(i).Enabled = docexists(i)
			End If
		Next i
		UpdateStatusColors()
	End Sub

	''' <summary>
	''' Resets the document buttons: one per configured document type (doc(i, 0, 0) set), with its
	''' default label, disabled, up and uncoloured; no document counts as found.
	''' </summary>
	Public Sub clearbuttons()
		On Error Resume Next
		Dim i As Integer
		For i = 0 To 20
			docexists(i) = False
			cmdDoc(i).Visible = doc(i, 0, 0) <> ""
			cmdDoc(i).Text = doc(i, 0, 1)
			cmdDoc(i).Enabled = False
			cmdDoc(i).CheckState = System.Windows.Forms.CheckState.Unchecked
			cmdDoc(i).BackColor = System.Drawing.SystemColors.Control
		Next i
	End Sub

	''' <summary>
	''' The buttons of the documents found take the colour of the current P/N's status. With "Show
	''' Status colors in Product Trees" (ShowTreeStatColors) every tree node takes its P/N's.
	''' </summary>
	Public Sub UpdateStatusColors()
		On Error Resume Next
		Dim i As Integer
		Dim statcol As System.Drawing.Color = GetStatColor(GetPartAttribs(CurrentKey).status)
		For i = 0 To 20
			If docexists(i) Then cmdDoc(i).BackColor = statcol
		Next i
		If ShowTreeStatColors Then
			ColorNodes(TreeView1.Nodes)
			ColorNodes(TreeView.Nodes)
		End If
	End Sub

	Private Sub ColorNodes(ByVal nodes As System.Windows.Forms.TreeNodeCollection)
		Dim nd As System.Windows.Forms.TreeNode
		For Each nd In nodes
			nd.BackColor = GetStatColor(GetPartAttribs(nd.Name).status)
			ColorNodes(nd.Nodes)
		Next
	End Sub

	Public Sub mnuMyECOs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMyECOs.Click
		On Error Resume Next
		' The open ECOs of this user, shown in frmMyECOs.
		MakeECOList(True, False, False)
	End Sub
End Class
