Option Strict Off
Option Explicit On

Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form

    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label


	Private Sub LoadApprovalFile(ByRef ECOtoApprove As String)
		'this sub is designed to load the  approval sections for a particular ECO.
		
		On Error Resume Next
		
		' Pending window messages are processed before the network file work begins.
		System.Windows.Forms.Application.DoEvents()
		' The file name depends on lblDate.Text, so the date label must be filled before this sub
		' is called.
		currentaprvlfile = NetworkDrive & "ECO\APRVLS\" & GetECOApprovalFileName(ECOtoApprove, lblDate.Text) & ".APR"
		
        If ECOType = 1 Then
            If Not System.IO.File.Exists(currentaprvlfile) And Not topeco(ECOtoApprove) Then
                optAprvl1.Visible = False
                optAprvl2.Visible = False
                optAprvl3.Visible = False
                optAprvl4.Visible = False
                optAprvl5.Visible = False
                chkDone.Visible = False
                Exit Sub
            End If
        ElseIf ECOType = 7 Then
            ' A substitution ECO with fewer than two affected rows shows no approvals and relabels
            ' the fields for a new revision.
            If lstChgAfcts.Items.Count < 2 Then
                optAprvl1.Visible = False
                optAprvl2.Visible = False
                optAprvl3.Visible = False
                optAprvl4.Visible = False
                optAprvl5.Visible = False
                chkDone.Visible = False
                Label18.Text = "New Description"
                Label10.Text = "New Revision P/N"
                Exit Sub
            Else
                Label18.Text = "Substitute P/N Description"
                Label10.Text = "Substitute P/N"
            End If
        ElseIf ECOType = 4 Then  'this inquiry added just after first release.  They can REALLY mess up an ECO.
            ' Any type 4 ECO whose text has this prefix hides the whole approval frame.
            If InStr(Text1.Text, "P/N Substitution:") > 0 Then
                frameAprvls.Visible = False
                Exit Sub
            End If
        End If
		
		frameAprvls.Visible = True
		' ECOApproved is reset only here, so the early exits above leave the value from the
		' previously shown ECO in place.
		ECOApproved = False
		optAprvl1.Enabled = True
		optAprvl2.Enabled = True
		optAprvl3.Enabled = True
		optAprvl4.Enabled = True
		optAprvl5.Enabled = True
        ' &HFF as an OLE colour is red. Every slot starts red, which means pending, until a file
        ' line or a later rule turns it green.
        optAprvl1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        optAprvl2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        optAprvl3.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        optAprvl4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
        optAprvl5.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
		chkDone.Checked = False
        chkDone.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)

        ' A blank approver name hides and disables the slot. It is also forced green further down,
        ' so it never blocks approval.
        If ECOaprv1 = "" Then
            optAprvl1.Visible = False
            optAprvl1.Enabled = False
            optAprvl1.ImageKey = ""
        End If
        If ECOaprv2 = "" Then
            optAprvl2.Visible = False
            optAprvl2.Enabled = False
            optAprvl2.ImageKey = ""
        End If
        If ECOaprv3 = "" Then
            optAprvl3.Visible = False
            optAprvl3.Enabled = False
            optAprvl3.ImageKey = ""
        End If
        If ECOaprv4 = "" Then
            optAprvl4.Visible = False
            optAprvl4.Enabled = False
            optAprvl4.ImageKey = ""
        End If
        If ECOaprv5 = "" Then
            optAprvl5.Visible = False
            optAprvl5.Enabled = False
            optAprvl5.ImageKey = ""
        End If

        Dim ApprovalRequired As Boolean
        ' Types 3, 4, 5 and 6 decide the requirement from the old part only. All other types check
        ' the changed list and the new part.
        If Not ECOType = 3 And Not ECOType = 5 And Not ECOType = 6 And Not ECOType = 4 Then
            ApprovalRequired = False
            Dim StartCheck As Short
            StartCheck = 0 'used to skip the vendor item # in the changed list (if it's a software ECO)
            If Not ECOType = 1 Then StartCheck = 1
            For i As Integer = StartCheck To lstChgAfcts.Items.Count - 1
                Dim ChgAffct As String
                ChgAffct = Trim(lstChgAfcts.Items(i).ToString)
                Dim ChgAffctEndRev As String
                ChgAffctEndRev = GetEndrevFromStr(ChgAffct)
                ' One released end revision is enough to require approval, so the scan stops at
                ' the first hit.
                If IsRelPN(ChgAffctEndRev) = True Then
                    ApprovalRequired = True
                    Exit For
                End If
            Next
            Dim str1 As String
            str1 = lblNewPart.Text
            ' The "~Un-Implemented" suffix is cut off before IsRelPN so the suffix does not hide a
            ' released part number.
            If InStr(str1, "~Un-Implemented") > 0 Then
                Dim tmpStr As String
                tmpStr = "~"
                str1 = GetLeftOf(str1, tmpStr)
            End If
            If IsRelPN(str1) = True Then ApprovalRequired = True
        Else
            Dim str1 As String
            str1 = lblOldPart.Text
            If IsRelPN(str1) = True Then ApprovalRequired = True
        End If

        ' When no approval is required, a slot is shown only if its req value is not 0 or 3, and
        ' it stays clickable only for req 2 or 5.
        If ApprovalRequired = False Then
            If ECOaprv1 <> "" And ECOaprv1req <> 0 And ECOaprv1req <> 3 Then optAprvl1.Visible = True
            If ECOaprv2 <> "" And ECOaprv2req <> 0 And ECOaprv2req <> 3 Then optAprvl2.Visible = True
            If ECOaprv3 <> "" And ECOaprv3req <> 0 And ECOaprv3req <> 3 Then optAprvl3.Visible = True
            If ECOaprv4 <> "" And ECOaprv4req <> 0 And ECOaprv4req <> 3 Then optAprvl4.Visible = True
            If ECOaprv5 <> "" And ECOaprv5req <> 0 And ECOaprv5req <> 3 Then optAprvl5.Visible = True

            If ECOaprv1req <> 2 And ECOaprv1req <> 5 Then optAprvl1.Enabled = False : optAprvl1.ImageKey = ""
            If ECOaprv2req <> 2 And ECOaprv2req <> 5 Then optAprvl2.Enabled = False : optAprvl2.ImageKey = ""
            If ECOaprv3req <> 2 And ECOaprv3req <> 5 Then optAprvl3.Enabled = False : optAprvl3.ImageKey = ""
            If ECOaprv4req <> 2 And ECOaprv4req <> 5 Then optAprvl4.Enabled = False : optAprvl4.ImageKey = ""
            If ECOaprv5req <> 2 And ECOaprv5req <> 5 Then optAprvl5.Enabled = False : optAprvl5.ImageKey = ""

        Else 'this is for when it's a rel to prod or one less.. 
            'here, let's only show the approvals that are required
            If ECOaprv1 <> "" Then optAprvl1.Visible = True
            If ECOaprv2 <> "" Then optAprvl2.Visible = True
            If ECOaprv3 <> "" Then optAprvl3.Visible = True
            If ECOaprv4 <> "" Then optAprvl4.Visible = True
            If ECOaprv5 <> "" Then optAprvl5.Visible = True
            ' The Check3D controls do not follow slot order: approver 1 shows Check3D5, 2 shows
            ' Check3D3, 3 shows Check3D1, 4 shows Check3D2 and 5 shows Check3D4. They are never
            ' hidden in this sub.
            If ECOaprv1 <> "" Then Check3D5.Visible = True
            If ECOaprv2 <> "" Then Check3D3.Visible = True
            If ECOaprv3 <> "" Then Check3D1.Visible = True
            If ECOaprv4 <> "" Then Check3D2.Visible = True
            If ECOaprv5 <> "" Then Check3D4.Visible = True
            ' On the release path every named slot is shown, but any req value above 2 makes it
            ' unclickable.
            If ECOaprv1req > 2 Then optAprvl1.Enabled = False : optAprvl1.ImageKey = ""
            If ECOaprv2req > 2 Then optAprvl2.Enabled = False : optAprvl2.ImageKey = ""
            If ECOaprv3req > 2 Then optAprvl3.Enabled = False : optAprvl3.ImageKey = ""
            If ECOaprv4req > 2 Then optAprvl4.Enabled = False : optAprvl4.ImageKey = ""
            If ECOaprv5req > 2 Then optAprvl5.Enabled = False : optAprvl5.ImageKey = ""
        End If

        ' This runs after every enable decision, so only slots that are still clickable get the
        ' blank image.
        If optAprvl1.Enabled = True Then optAprvl1.ImageKey = "discuss-blnk6.jpg"
        If optAprvl2.Enabled = True Then optAprvl2.ImageKey = "discuss-blnk6.jpg"
        If optAprvl3.Enabled = True Then optAprvl3.ImageKey = "discuss-blnk6.jpg"
        If optAprvl4.Enabled = True Then optAprvl4.ImageKey = "discuss-blnk6.jpg"
        If optAprvl5.Enabled = True Then optAprvl5.ImageKey = "discuss-blnk6.jpg"
		
		lstApprovals.Items.Clear()
        If System.IO.File.Exists(currentaprvlfile) Then
            LoadfiletoList(currentaprvlfile, lstApprovals)
            For idx As Integer = 0 To lstApprovals.Items.Count - 1
                Dim ApprovalLine As String = lstApprovals.Items(idx).ToString

                ' Only the lines before the first "*****" are read, so sections below that marker
                ' never affect the display.
                If ApprovalLine = "*****" Then
                    Exit For
                End If
                Dim MostRecent As Boolean
                'must be the most recent line...
                If InStr(ApprovalLine, TB & "2") = 0 And InStr(ApprovalLine, TB & "3") = 0 And InStr(ApprovalLine, TB & "4") = 0 Then MostRecent = True Else MostRecent = False

                Dim requested As Boolean
                ' Requested is true when a tab is followed by 1 through 4. A line with tab and 1
                ' is both most recent and requested, so it turns green; tab and 2 to 4 gives red.
                If InStr(ApprovalLine, TB & "1") > 0 Or InStr(ApprovalLine, TB & "2") > 0 Or InStr(ApprovalLine, TB & "3") > 0 Or InStr(ApprovalLine, TB & "4") > 0 Then requested = True Else requested = False

                ' The first character picks the slot: M, F, P, Q and T map to approvals 1 to 5,
                ' and W marks done. Later lines for the same letter overwrite the image set by
                ' earlier ones.
                If Microsoft.VisualBasic.Left(ApprovalLine, 1) = "M" Then
                    If MostRecent = True Then
                        optAprvl1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000) 'green
                        If requested = True Then optAprvl1.ImageKey = "discuss-grn6.jpg" 'a green checkmark
                    Else
                        'the old option is to leave it the way it was, don't mess with it, but now, I am going to make a valid
                        '(maybe not most recent) approval turn into a red...
                        If requested = True Then optAprvl1.ImageKey = "discuss-red6.jpg" 'a red x img to deny, be cautious, get more input
                    End If
                ElseIf Microsoft.VisualBasic.Left(ApprovalLine, 1) = "F" Then
                    If MostRecent = True Then
                        optAprvl2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000) 'green
                        If requested = True Then optAprvl2.ImageKey = "discuss-grn6.jpg" 'a green checkmark
                    Else
                        If requested = True Then optAprvl2.ImageKey = "discuss-red6.jpg" 'a red x img to deny, be cautious, get more input
                    End If
                ElseIf Microsoft.VisualBasic.Left(ApprovalLine, 1) = "P" Then
                    If MostRecent = True Then
                        optAprvl3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000) 'green
                        If requested = True Then optAprvl3.ImageKey = "discuss-grn6.jpg" 'a green checkmark
                    Else
                        If requested = True Then optAprvl3.ImageKey = "discuss-red6.jpg" 'a red x img to deny, be cautious, get more input
                    End If
                ElseIf Microsoft.VisualBasic.Left(ApprovalLine, 1) = "Q" Then
                    If MostRecent = True Then
                        optAprvl4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000) 'green
                        If requested = True Then optAprvl4.ImageKey = "discuss-grn6.jpg" 'a green checkmark
                    Else
                        If requested = True Then optAprvl4.ImageKey = "discuss-red6.jpg" 'a red x img to deny, be cautious, get more input
                    End If
                ElseIf Microsoft.VisualBasic.Left(ApprovalLine, 1) = "T" Then
                    If MostRecent = True Then
                        optAprvl5.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000) 'green
                        If requested = True Then optAprvl5.ImageKey = "discuss-grn6.jpg" 'a green checkmark
                    Else
                        If requested = True Then optAprvl5.ImageKey = "discuss-red6.jpg" 'a red x img to deny, be cautious, get more input
                    End If
                ElseIf Microsoft.VisualBasic.Left(ApprovalLine, 1) = "W" Then
                    chkDone.Checked = True
                    chkDone.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
                End If
            Next
        End If
		
        'For any approval option either that has been approved or is unavailable, mark it green
        If optAprvl1.Enabled = False Then optAprvl1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        If optAprvl2.Enabled = False Then optAprvl2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        If optAprvl3.Enabled = False Then optAprvl3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        If optAprvl4.Enabled = False Then optAprvl4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        If optAprvl5.Enabled = False Then optAprvl5.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)

        'if the approval is not req, then even in the case that someone selects it, we want it to be green
        '(I added this to the code on 4/25/02, because in anticipation of more parallel approvals, and a way to assign more than 3, we want
        'some approvals to show as a possibility but for them to be always approved)
        If ECOaprv1 = "" Then optAprvl1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        If ECOaprv2 = "" Then optAprvl2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        If ECOaprv3 = "" Then optAprvl3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        If ECOaprv4 = "" Then optAprvl4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
        If ECOaprv5 = "" Then optAprvl5.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)

        ' Approval needs all five slots green. The disabled and blank-approver slots are turned
        ' green just above, so this test must stay after those steps or unused slots would block
        ' approval.
        If System.Drawing.ColorTranslator.ToOle(optAprvl1.ForeColor) = &H8000 And System.Drawing.ColorTranslator.ToOle(optAprvl2.ForeColor) = &H8000 And System.Drawing.ColorTranslator.ToOle(optAprvl3.ForeColor) = &H8000 And System.Drawing.ColorTranslator.ToOle(optAprvl4.ForeColor) = &H8000 And System.Drawing.ColorTranslator.ToOle(optAprvl5.ForeColor) = &H8000 Then
            ECOApproved = True
        End If

        ' A closed ECO that is not marked done and not on hold hides the done box and any slot
        ' that is still red or disabled, leaving only green, enabled sign-offs visible.
        If lblClose.Text <> "" And lblCloseDate.Text <> "" And chkDone.Checked = False And InStr(lblNewPart.Text, "~Un-Implemented") = 0 Then
            chkDone.Visible = False 'if it's closed and this part's not on hold... then we don't need to display this thing any more...
            If optAprvl1.Visible = True And (optAprvl1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF) Or optAprvl1.Enabled = False) Then optAprvl1.Visible = False
            If optAprvl2.Visible = True And (optAprvl2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF) Or optAprvl2.Enabled = False) Then optAprvl2.Visible = False
            If optAprvl3.Visible = True And (optAprvl3.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF) Or optAprvl3.Enabled = False) Then optAprvl3.Visible = False
            If optAprvl4.Visible = True And (optAprvl4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF) Or optAprvl4.Enabled = False) Then optAprvl4.Visible = False
            If optAprvl5.Visible = True And (optAprvl5.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF) Or optAprvl5.Enabled = False) Then optAprvl5.Visible = False
        Else
            chkDone.Visible = True
        End If
		
		' Sign-off tooltips appear only for an open ECO outside edit mode.
		If ECOOpen = True And ECOeditMode = False Then
            ToolTip1.SetToolTip(optAprvl1, "Left-click to approve, right-click to edit/respond.")
            ToolTip1.SetToolTip(optAprvl2, "Left-click to approve, right-click to edit/respond.")
            ToolTip1.SetToolTip(optAprvl3, "Left-click to approve, right-click to edit/respond.")
            ToolTip1.SetToolTip(optAprvl4, "Left-click to approve, right-click to edit/respond.")
            ToolTip1.SetToolTip(optAprvl5, "Left-click to approve, right-click to edit/respond.")
		Else
            ToolTip1.SetToolTip(optAprvl1, "")
            ToolTip1.SetToolTip(optAprvl2, "")
            ToolTip1.SetToolTip(optAprvl3, "")
            ToolTip1.SetToolTip(optAprvl4, "")
            ToolTip1.SetToolTip(optAprvl5, "")
		End If
		
	End Sub

    Private Sub loadecofile(ByRef ECOFile As String)

        On Error Resume Next
		Dim i As Integer

		lstOpenECO.Items.Clear()
		lstAllECO.Items.Clear()
		ECOCount = 0

        ' If the file cannot be loaded, both lists stay empty and ECOCount stays 0.
        If LoadfiletoList(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(ECOFile)) & ".ECO", lstAllECO) = False Then Exit Sub

		' Each "*****" line ends one ECO section. Clearing lstOpenECO at every marker leaves it
		' holding only the lines after the last marker.
		For i = 0 To lstAllECO.Items.Count - 1
            '0 is lowest number.  If there are any items in the list box at all, check if it's the eco number or not
            '(in case of having to force reload the previous ECO)
			If Microsoft.VisualBasic.Left(lstAllECO.Items(i).ToString, 5) = "*****" Then
				ECOCount = ECOCount + 1
				lstOpenECO.Items.Clear()
			Else
                lstOpenECO.Items.Add((lstAllECO.Items(i)))
			End If
		Next 
		
		' A trailing section of fewer than 3 lines is not counted as an ECO. For example, 2
		' markers followed by 5 lines gives ECOCount 2, while 2 markers followed by 1 line gives
		' 1.
		If lstOpenECO.Items.Count < 3 Then
			ECOCount = ECOCount - 1
		End If
		
		' This only ever hides the Previous button. Nothing here makes it visible again.
		If ECOCount < 2 Then
			cmdPrevECO.Visible = False
		End If
		
        testforeco(ECOFile) '8/14/03
		
        ' When opeco is False and the trailing section has more than 3 lines, a marker is appended
        ' and the whole list is written back, which closes that section in the shared file.
        If opeco = False And lstOpenECO.Items.Count > 3 Then
            lstAllECO.Items.Add("*****")
            WriteFileList(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(ECOFile)) & ".ECO", lstAllECO, False)
            lstOpenECO.Items.Clear()
        End If
		
		
		' Next is always hidden after a load, because the last section in the file is the one
		' shown.
		cmdNextECO.Visible = False
	End Sub

End Class
