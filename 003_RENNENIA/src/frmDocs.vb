Option Strict Off
Option Explicit On
Friend Class frmDocs
	Inherits System.Windows.Forms.Form

	''' <summary>Set by ShowDocs: the user may edit the current P/N's documents (IsEditingAssignee).</summary>
	Private iseditor As Boolean

	Private Sub frmDocs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		Dim i As Integer
		Dim root As System.Windows.Forms.TreeNode
		initializeform(Me)
		' The company node reads its categories when it is expanded (Tree_BeforeExpand).
		root = TreeView1.Nodes.Add(CmpnyNm, CmpnyNm)
		root.Nodes.Add("")
		root.Expand()
		' The document types run to the last configured row of DOCS.CFG.
		For i = 0 To 20
			If doc(i, 0, 0) <> "" Then NumberOfDocuments = i + 1
		Next i
		mnuNewECO.Text = "New " & CmpnyECOname
		mnuInUse.Visible = IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR)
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
	''' Fills a node as it opens: the company node with the categories of CONFIG\CAT.CFG (each with
	''' an empty child, so that all are read again when the company node is closed and reopened, as
	''' frmCats does), a category with its P/Ns, a P/N with the items of its BOM. Parts in TreeView1
	''' open into their BOMs only while View > BOM Tree is checked.
	''' </summary>
	Private Sub Tree_BeforeExpand(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand, TreeView.BeforeExpand
		On Error Resume Next
		Dim i As Integer
		Dim nd As System.Windows.Forms.TreeNode = eventArgs.Node
		Dim intree1 As Boolean = nd.TreeView Is TreeView1
		nd.Nodes.Clear()
		lstTemp.Items.Clear()
		If intree1 And nd.Level = 0 Then
			LoadfiletoList(NetworkDrive & "CONFIG\CAT.CFG", lstTemp)
			For i = 0 To lstTemp.Items.Count - 1
				nd.Nodes.Add(lstTemp.Items(i).ToString, lstTemp.Items(i).ToString).Nodes.Add("")
			Next i
			Exit Sub
		ElseIf intree1 And nd.Level = 1 Then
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
		If eventArgs.Button = MouseButtons.Right And nd.Level = 2 Then
			' A right-click on a P/N of a category offers to move it to another (frmCats opens by the pointer).
			CurMouseX = MousePosition.X
			CurMouseY = MousePosition.Y
			frmCats.ShowDialog()
		End If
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
				cmdDoc(i).Enabled = docexists(i) Or mnuNewDoc.Checked
			End If
		Next i
		UpdateStatusColors()
		SetKey(CurrentKey)
		SetDesc(CurrentDescription)
		LoadAssignments(CurrentKey)
		iseditor = IsEditingAssignee()
		mnuNewDoc.Enabled = iseditor
		mnuNewECO.Enabled = IsUserAllowed(EDIT_ECOS)
		mnuECR.Enabled = True
	End Sub

	''' <summary>
	''' Resets the document buttons: one per configured document type (doc(i, 0, 0) set), with its
	''' default label, disabled, up and uncoloured; no document counts as found.
	''' </summary>
	Public Sub clearbuttons()
		On Error Resume Next
		Dim i As Integer
		mnuNewDoc.Enabled = False
		mnuNewECO.Enabled = False
		mnuECR.Enabled = False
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

	''' <summary>
	''' A document button. In New Document mode it creates the document of its type; otherwise it
	''' opens the document found (getapp: primary or secondary), for editing when the user may edit
	''' it and says so, or always with DOCS.CFG "always edit"; never with "always view" or a
	''' view-only application.
	''' </summary>
	Private Sub cmdDoc_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		On Error Resume Next
		Dim Index As Short = Array.IndexOf(cmdDoc, eventSender)
		Dim appid As Short
		Dim editmode As Boolean
		' A push-style CheckBox: the checked pass only resets it and the unchecked pass acts.
		If cmdDoc(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdDoc(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
			Exit Sub
		End If
		If mnuNewDoc.Checked Then
			NewDoc(Index)
			Exit Sub
		End If
		appid = getapp(Index)
		If iseditor And doc(Index, 0, ALWAYS_VIEW) <> "1" And doc(Index, appid, VIEW_ONLY) <> "1" Then
			editmode = doc(Index, 0, ALWAYS_EDIT) = "1" OrElse MsgBox("Edit " & doc(Index, appid, 2) & " of '" & DisplayPN(CurrentKey) & "'?  (No to view only)", MsgBoxStyle.YesNo) = MsgBoxResult.Yes
		End If
		OpenDoc(Index, appid, CurrentKey, editmode)
	End Sub

	''' <summary>
	''' Opens document Index, application appid, of P/N key. Editing is refused while another user
	''' holds it for editing in CONFIG\docinuse.dat, and launches the DOCS.CFG executable on the
	''' document; viewing shows the "VIEW ONLY" notice and launches the non-edit viewer on a copy in
	''' nvtemp (launchapp). The launched application's reservation (EDIT or VIEW) is returned when it
	''' ends, and the document heads the recent list.
	''' </summary>
	Public Sub OpenDoc(ByVal Index As Integer, ByVal appid As Integer, ByVal key As String, ByVal editmode As Boolean)
		On Error Resume Next
		Dim tline As String
		Dim tproc As System.Diagnostics.Process
		If editmode Then
			For Each tline In IsDocReserved(key, Index, appid)
				If GetLineArg(tline, 2) <> UserName And GetLineArg(tline, 8) = "EDIT" Then
					MsgBox(doc(Index, appid, 2) & " of '" & DisplayPN(key) & "' is reserved for editing by " & GetLineArg(tline, 2) & " on " & GetLineArg(tline, 6) & " since " & GetLineArg(tline, 3) & ".")
					Exit Sub
				End If
			Next
		Else
			AlertMode("VIEW ONLY", 49152)
		End If
		curprocess = Nothing
		launchapp(Index, key, appid, Not editmode, True)
		tproc = curprocess
		If tproc Is Nothing Then Exit Sub
		curprochandle = tproc.MainWindowHandle
		curprocname = tproc.ProcessName
		curprocwintitle = tproc.MainWindowTitle
		ReserveDoc(key, Index, appid, editmode)
		SetLastDocs(Index, appid, key, editmode)
		AddHandler tproc.Exited, DocReturn(key, Index, appid)
		tproc.EnableRaisingEvents = True
	End Sub

	''' <summary>
	''' The handler that returns document Index, application appid, of key. It runs on a thread of
	''' the process watcher; ReturnDoc works on docinuse.dat, which the main window reads again.
	''' </summary>
	Private Function DocReturn(ByVal key As String, ByVal Index As Integer, ByVal appid As Integer) As EventHandler
		Return Sub() ReturnDoc(key, Index, appid)
	End Function

	''' <summary>
	''' New Document mode: while checked, every document button of the P/N is enabled and a click
	''' creates that document (NewDoc).
	''' </summary>
	Private Sub mnuNewDoc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNewDoc.Click
		On Error Resume Next
		mnuNewDoc.Checked = Not mnuNewDoc.Checked
		ShowDocs()
	End Sub

	''' <summary>
	''' Creates document Index of the current P/N as chosen in frmNewChoice (which sets newdocappid,
	''' newdocext and the new path newdocfilepath): LAUNCHAPP opens the application on the new path;
	''' BROWSE imports a file, by reference when chosen, through the DOCS.CFG copy executable when one
	''' is set (it saves the copy under the new name and keeps it open), else as a plain copy;
	''' TEMPLATE copies the default document DEF of that type. The new document is then opened for
	''' editing, an import only with "Automatically open New Document".
	''' </summary>
	Private Sub NewDoc(ByVal Index As Integer)
		On Error Resume Next
		Dim src As String = ""
		Dim autoopen As Boolean
		Dim dlg As New OpenFileDialog
		mnuNewDoc.Checked = False
		newdocindex = Index
		newdocappid = 0
		If frmNewChoice.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then newdocoutstat = "CANCEL"
		If newdocoutstat = "BROWSE" Then
			If dlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then newdocoutstat = "CANCEL"
			' In the program's own path form, which the copy executable takes (a Mono dialog gives "/").
			src = Replace(dlg.FileName, "/", "\")
		ElseIf newdocoutstat = "TEMPLATE" Then
			src = getpath(newdocindex, newdocappid, "DEF") & "DEF" & doc(newdocindex, newdocappid, newdocext)
		End If
		If newdocoutstat <> "CANCEL" Then
			IO.Directory.CreateDirectory(getpath(newdocindex, newdocappid, CurrentKey))
			autoopen = newdocoutstat <> "BROWSE" Or RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LaunchAtImport") = "YES"
			If newdocoutstat = "BROWSE" And doc(newdocindex, newdocappid, DOC_BY_REF) = "1" And RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CheckbyRef") = "YES" Then
				AddToDocByRefArray(newdocindex, newdocappid, CurrentKey, src)
			ElseIf src <> "" And doc(newdocindex, newdocappid, COPY_EXEC) <> "" Then
				launchcopyapp(newdocindex, newdocappid, src, newdocfilepath)
				autoopen = False
			ElseIf src <> "" Then
				CpyFile(src, newdocfilepath, True)
			End If
			If src <> "" Then Logxfer(src, newdocfilepath)
			If autoopen Then OpenDoc(newdocindex, newdocappid, CurrentKey, True)
		End If
		ShowDocs()
	End Sub

	''' <summary>Reopens recent document i, kept as "key title~index-appid-(view|edit)" (SetLastDocs).</summary>
	Private Sub mnuLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		On Error Resume Next
		Dim tstr As String = Trim(RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastDoc" & Array.IndexOf(mnuLast, eventSender)))
		Dim targs() As String = Split(GetRightOf(tstr, "~"), "-")
		OpenDoc(Val(targs(0)), Val(targs(1)), GetLeftOf(tstr, " "), targs(2) = "(edit)")
	End Sub

	Private Sub mnuNewECO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNewECO.Click
		On Error Resume Next
		' frmECOChoice keeps this form and the main window disabled until it begins or cancels.
		frmECOChoice.Show()
	End Sub

	Private Sub mnuECR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuECR.Click
		On Error Resume Next
		' An empty currentECR makes frmECreq a new request for the current P/N.
		currentECR = ""
		frmECreq.Show()
	End Sub

	Private Sub mnuInUse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuInUse.Click
		On Error Resume Next
		frmInUse.Show()
	End Sub
End Class
