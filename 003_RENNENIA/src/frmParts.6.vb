' Handles the supplier-detail, supplier-document, compliance and custom-attribute controls of the
' parts form. Toggle-style buttons act only on their unchecked transition, and all paths go
' through shared state such as CurrentPartKey, CurSupDataLine and NetworkDrive. Supplier documents
' are stored under parts\Supply\Docs as the converted part key, a tilde and the first field of the
' current supplier line. Custom attributes are stored as a twelve-line .DAT file per part. Errors
' are suppressed throughout, so later steps check for files rather than trusting earlier calls.
Partial Friend Class frmParts
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Unlocks the supplier fields for editing and tints them yellow. BOM cost is kept read-only
	''' and white because it is the one field here the user does not type.
	''' </summary>
	Sub enablesupdetails()
		On Error Resume Next
		txtSupPN.ReadOnly = False
		txtMfg.ReadOnly = False
		txtMfgPN.ReadOnly = False
		txtSupDesc.ReadOnly = False
		txtSupNotes.ReadOnly = False
		txtWebLink.ReadOnly = False
		txtMinQty.ReadOnly = False
		txtLot.ReadOnly = False


		txtLastQty.ReadOnly = False

		txtPrice.ReadOnly = False

		txtMatCost.ReadOnly = False
		txtLabCost.ReadOnly = False
		txtBOMcost.ReadOnly = True

		txtLead.ReadOnly = False
		txtDate.ReadOnly = False

        txtSupPN.BackColor = System.Drawing.Color.LemonChiffon
        txtMfg.BackColor = System.Drawing.Color.LemonChiffon
        txtMfgPN.BackColor = System.Drawing.Color.LemonChiffon
        txtSupDesc.BackColor = System.Drawing.Color.LemonChiffon
        txtSupNotes.BackColor = System.Drawing.Color.LemonChiffon
        txtWebLink.BackColor = System.Drawing.Color.LemonChiffon
        txtMinQty.BackColor = System.Drawing.Color.LemonChiffon
        txtLot.BackColor = System.Drawing.Color.LemonChiffon


        txtLastQty.BackColor = System.Drawing.Color.LemonChiffon

        txtPrice.BackColor = System.Drawing.Color.LemonChiffon

        txtMatCost.BackColor = System.Drawing.Color.LemonChiffon
        txtLabCost.BackColor = System.Drawing.Color.LemonChiffon
        txtBOMcost.BackColor = System.Drawing.Color.White

        txtLead.BackColor = System.Drawing.Color.LemonChiffon
        txtDate.BackColor = System.Drawing.Color.LemonChiffon

        cmdChgDoc.Enabled = True
	End Sub
	''' <summary>
	''' A click checks the button and raises this handler with state 1. The handler then resets the
	''' state to 0, which raises it again, so the action runs once per click.
	''' </summary>
	Private Sub cmdChgDoc_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChgDoc.CheckStateChanged
		Dim choiceresults As MsgBoxResult
		Dim indocfilename As String
		Dim dfn As String
		Dim DocExtension As Short
		Dim bReplace As Boolean
		On Error Resume Next
        If cmdChgDoc.CheckState = 1 Then
            cmdChgDoc.CheckState = 0
            Exit Sub
        End If
		If cmdChgDoc.Text = "Del/Chg Document" Then
			' YES deletes the document outright. NO falls through to the overwrite question.
			choiceresults = MsgBox("Delete existing supplier " & GetLineArg(CurSupDataLine, 1) & " document, specific to " & CurrentPartKey & "?  (NO to replace or cancel)", MsgBoxStyle.YesNo)
			If choiceresults = MsgBoxResult.Yes Then
                ' The wildcard extension removes the supplier's document whatever file type it was
                ' saved as.
                DeleteFile(NetworkDrive & "parts\Supply\Docs\" & ConverToDocPN(CurrentPartKey) & "~" & GetLineArg(CurSupDataLine, 1) & ".*", True)
                cmdSupDoc.Enabled = False
				cmdChgDoc.Text = "Add Document"
                Exit Sub
            Else
                choiceresults = MsgBox("Overwrite existing supplier " & GetLineArg(CurSupDataLine, 1) & " document, specific to " & CurrentPartKey & "?  (NO to cancel)", MsgBoxStyle.YesNo)
                If choiceresults = MsgBoxResult.No Then Exit Sub
                ' The old file is removed once the new copy is in place, so a replacement with a
                ' different extension does not leave two documents for one supplier.
                bReplace = True
            End If
		End If

		' An empty result means the dialog was cancelled, and nothing is changed.
		indocfilename = browsefordoc("Select supplier " & GetLineArg(CurSupDataLine, 1) & " document, specific to " & CurrentPartKey)

		If indocfilename <> "" Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' For example, a converted key "ABC-1", supplier field "SUP1" and a picked file ending
            ' ".pdf" give "ABC-1~SUP1.pdf".
            dfn = ConverToDocPN(CurrentPartKey) & "~" & GetLineArg(CurSupDataLine, 1) & GetFileExtension(indocfilename)
            If bReplace Then
                ' The copy first goes to a "~"-prefixed name. The old document is deleted only
                ' once that copy is confirmed present. The temporary name does not start with the
                ' part key, so the wildcard delete cannot remove it.
                FileCopy(indocfilename, NetworkDrive & "parts\Supply\Docs\~" & dfn)
                If fdir(NetworkDrive & "parts\Supply\Docs\~" & dfn) <> "" Then
                    DeleteFile(NetworkDrive & "parts\Supply\Docs\" & ConverToDocPN(CurrentPartKey) & "~" & GetLineArg(CurSupDataLine, 1) & ".*", True)
                    Rename(NetworkDrive & "parts\Supply\Docs\~" & dfn, NetworkDrive & "parts\Supply\Docs\" & dfn)
                End If
            Else
                FileCopy(indocfilename, NetworkDrive & "parts\Supply\Docs\" & dfn)
            End If


            System.Windows.Forms.Application.DoEvents()
            ' With errors suppressed, a failed copy goes unnoticed, so the stored file is looked
            ' up again. The form is updated only if that file is found.
            indocfilename = fdir(NetworkDrive & "parts\Supply\Docs\" & dfn)
			If indocfilename <> "" Then
                CurSupDoc = dfn
                LaunchFile(NetworkDrive & "parts\Supply\Docs\" & indocfilename)
                cmdSupDoc.Enabled = True
                cmdChgDoc.Text = "Del/Chg Document"
            End If
        End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' Returns the chosen path, or "" on cancel. A successful pick remembers its folder in memory
	''' and in the registry so the next dialog opens there. An empty remembered folder falls back to
	''' LocalDataPath.
	''' </summary>
	Function browsefordoc(ByRef ttitle As String) As String

        On Error Resume Next


		If Trim(LastImportPath) = "" Then LastImportPath = LocalDataPath

		diaImportOpen.Title = ttitle
		diaImportOpen.InitialDirectory = LastImportPath
		diaImportOpen.Filter = "All files (*.*)|*.*"
		diaImportOpen.FileName = ""

		If diaImportOpen.ShowDialog = Windows.Forms.DialogResult.Cancel Then
			browsefordoc = ""
            Exit Function
        End If

		browsefordoc = diaImportOpen.FileName

		LastImportPath = getpathfromfile(browsefordoc)
        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastImportPath", LastImportPath)


	End Function
	Private Sub cmdComp_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdComp.CheckStateChanged
        On Error Resume Next
        If cmdComp.CheckState = 1 Then
            cmdComp.CheckState = 0
            Exit Sub
        End If
		AssWindowFunction = "Compliance"
        ' Only permitted users get the editing window. The compliance list below is refreshed for
        ' everyone.
        If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then
            frmAssPN = CompletePN(txtPN.Text, cmbRevs.Text)
            frmAss.Show()
        End If

        System.Windows.Forms.Application.DoEvents()
        ' The compliances are loaded for the full part number with its selected revision, then
        ' copied from frmNull.lstCompliances into this form's list.
        LoadCompliances(CompletePN(txtPN.Text, cmbRevs.Text))
        CopyList(frmNull.lstCompliances, lstComp)
	End Sub

	Private Sub cmdCustApply_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCustApply.CheckStateChanged
		Dim sTemp As String
		On Error Resume Next
        If cmdCustApply.CheckState = 1 Then
            cmdCustApply.CheckState = 0
            Exit Sub
        End If
		sTemp = ""

		' All twelve fields are written, including blank ones, so each attribute keeps its line
		' position in the file.
		frmNull.lstTemp3.Items.Clear()
		frmNull.lstTemp3.Items.Add(txtCust_1.Text)
		' The trimmed values are joined only to test whether every field is blank.
		sTemp = sTemp & Trim(txtCust_1.Text)
		frmNull.lstTemp3.Items.Add(txtCust_2.Text)
		sTemp = sTemp & Trim(txtCust_2.Text)
		frmNull.lstTemp3.Items.Add(txtCust_3.Text)
		sTemp = sTemp & Trim(txtCust_3.Text)
		frmNull.lstTemp3.Items.Add(txtCust_4.Text)
		sTemp = sTemp & Trim(txtCust_4.Text)
		frmNull.lstTemp3.Items.Add(txtCust_5.Text)
		sTemp = sTemp & Trim(txtCust_5.Text)
		frmNull.lstTemp3.Items.Add(txtCust_6.Text)
		sTemp = sTemp & Trim(txtCust_6.Text)
		frmNull.lstTemp3.Items.Add(txtCust_7.Text)
		sTemp = sTemp & Trim(txtCust_7.Text)
		frmNull.lstTemp3.Items.Add(txtCust_8.Text)
		sTemp = sTemp & Trim(txtCust_8.Text)
		frmNull.lstTemp3.Items.Add(txtCust_9.Text)
		sTemp = sTemp & Trim(txtCust_9.Text)
		frmNull.lstTemp3.Items.Add(txtCust_10.Text)
		sTemp = sTemp & Trim(txtCust_10.Text)
		frmNull.lstTemp3.Items.Add(txtCust_11.Text)
		sTemp = sTemp & Trim(txtCust_11.Text)
		frmNull.lstTemp3.Items.Add(txtCust_12.Text)
		sTemp = sTemp & Trim(txtCust_12.Text)

		' If every field is blank or whitespace, the file is deleted instead of writing twelve
		' empty lines. During an ECO transfer it is always written.
		If sTemp = "" And Not CalledfromECOxfer Then
            DeleteFile(NetworkDrive & "parts\Custom\" & ConverToDocPN(CurrentPartKey) & ".DAT", False)
        Else
            WriteFileList(NetworkDrive & "parts\Custom\" & ConverToDocPN(CurrentPartKey) & ".DAT", frmNull.lstTemp3, False)
        End If

		DisableAllCustFields()
		cmdCustApply.Enabled = False
        cmdCustCancel.Enabled = False
	End Sub
	Private Sub cmdCustCancel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCustCancel.CheckStateChanged
        On Error Resume Next
        If cmdCustCancel.CheckState = 1 Then
            cmdCustCancel.CheckState = 0
            Exit Sub
        End If
		DisableAllCustFields()
		' Cancel discards the edits by reloading the saved attributes.
		LoadPNCustAttribs()
	End Sub
	Private Sub cmdDatasheet_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdDatasheet.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode <> System.Windows.Forms.Keys.F1 Then Exit Sub
		LaunchUserHelp()
	End Sub
	Private Sub cmdDatasheet_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdDatasheet.MouseMove
		On Error Resume Next
		' Records which help topic applies while the pointer is over the datasheet button.
		HelpID = "ViewDatasheet"
	End Sub
End Class
