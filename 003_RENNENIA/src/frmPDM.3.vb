' Main window: on load it sets the title, records the user's login against this workstation,
' writes session values to the current user's registry and shows each launch button only if its
' permission or feature flag passes, counting the shown ones in buttoncount. It also restores the
' saved window position and notification column widths from twips and starts the notification and
' document timers. Resize lays out the notification frame and grid, gives the description column
' whatever width is left, then calls SizeButtons. Closing logs the user out, may refresh the local
' launcher from the network copy, closes open child forms, clears the session registry values and
' ends the application.
Option Strict Off
Option Explicit On

Imports System.IO
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmPDM
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Hover effect: while the pointer is over the button it holds mouse capture, so it keeps
	''' getting move events after the pointer leaves, which is how leaving is detected and the
	''' button flattened again.
	''' </summary>
	Private Sub cmdSupply_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdSupply.MouseMove
		' MouseButtons values are bit flags, so integer division gives VB6 button numbers, e.g.
		' Left (&H100000) becomes 1 and Right (&H200000) becomes 2.
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		On Error Resume Next
		
		' X and Y are relative to the button, so a negative value or one past its width or height
		' means the pointer has left it.
		If (X < 0) Or (Y < 0) Or (X > cmdSupply.Width) Or (Y > cmdSupply.Height) Then
			ReleaseCapture()
			FlattenButton(cmdSupply)
		Else
			' Capture is taken and the button raised only on entry; later moves inside find the
			' capture already held and do nothing.
			If Not GetCapture = cmdSupply.Handle.ToInt32 Then
				SetCapture(cmdSupply.Handle.ToInt32)
				RaiseButton(cmdSupply)
			End If
		End If
	End Sub
	
	Private Sub Command1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.CheckStateChanged
	End Sub
	
	Private Sub frmPDM_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		
		On Error Resume Next
		
		' F1 released anywhere on the form opens user help.
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			Call LaunchUserHelp()
		End If
		
	End Sub
	
    Private Sub frmPDM_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error Resume Next
        ' With dontloadforms set, none of the setup below runs.
        If dontloadforms Then

            Exit Sub

        End If


        ' The form stays hidden during setup and is shown only at the end of Load.
        Me.Visible = False
		frmInput.Visible = False
		' Gives e.g. "ProductName - CmpnyNm - VersionText (UserName)", with " on DBName" appended
		' only when a database name is set.
		Me.Text = Me.ProductName & " - " & CmpnyNm & " - " & VersionText & " (" & UserName & ")"
		If DBName <> "" Then
			Me.Text = Me.Text & " on " & DBName
		End If

		Call hideGridInUse()

		frmLogin.Visible = False

		Dim CellStyle0 As DataGridViewCellStyle = New DataGridViewCellStyle()
		CellStyle0.BackColor = Color.White
		CellStyle0.Font = New Font("Arial", 8, FontStyle.Regular)
		GridInUse.ColumnHeadersDefaultCellStyle = CellStyle0


		cmdDocs.Image = ImageList1.Images(0)
		RMAAction = ""

		
		' The DEBUG user skips login logging and the per-workstation login file entirely.
		If UserName <> "DEBUG" Then
			Call LogUser(True)

			' The login file's first line holds the machine ident and computer name separated by
			' TB. If the ident doesn't match this machine, the user either takes over (the file is
			' rewritten with this machine's values) or the program ends. If the option is off or
			' no file exists, the file is simply written; a matching file is left as is.
			If SingleUserPerWkstn = True And File.Exists(NetworkDrive & "CONFIG\logins\" & UserName & ".DAT") = True Then
				Dim cline As String
				cline = getfirstline(NetworkDrive & "CONFIG\logins\" & UserName & ".DAT")
				If CheckMacIdents(GetLineArg(cline, 1)) = False Then
					Select Case MsgBox("'" & UserName & "' already logged into workstation '" & GetLineArg(cline, 2) & "'.  Terminate that " & Me.ProductName & " instance and continue on this workstation?", MsgBoxStyle.YesNo)
						Case MsgBoxResult.Yes
							DeleteFile(NetworkDrive & "CONFIG\logins\" & UserName & ".DAT", False)
							WriteFileLine(NetworkDrive & "CONFIG\logins\" & UserName & ".DAT", macident & TB & computername, False)
						Case Else
							MsgBox("Ending " & Me.ProductName & ".")
							End
					End Select
				End If
			Else
				WriteFileLine(NetworkDrive & "CONFIG\logins\" & UserName & ".DAT", macident & TB & computername, False)

			End If
		End If
		' These session values are cleared again in FormClosed.
		Call RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentUser", UserName)
		Call RegSetValueNum("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentLevel", level)
		Call RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CompanyName", CmpnyNm)
		Call RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LocalDataPath", LocalDataPath)


		' buttoncount starts at 1, and each permission-gated button that is shown adds one;
		' cmdOrg, cmdOrg2 and cmdDocs never add. Tag holds 1 for a shown button and 0 for a hidden
		' one, e.g. if only Guide and Parts pass, buttoncount ends at 3.
		buttoncount = 1
        cmdOrg.Text = Ref1ButtonTitle
        cmdOrg2.Text = Ref2ButtonTitle
        If EngGuideline <> "" Then
			cmdOrg.Visible = True
			cmdOrg.Tag = 1
		Else
			cmdOrg.Visible = False
			cmdOrg.Tag = 0
		End If
		If EngGuideline2 <> "" Then
			cmdOrg2.Visible = True
			cmdOrg2.Tag = 1
		Else
			cmdOrg2.Visible = False
			cmdOrg2.Tag = 0
		End If


		cmdDocs.Visible = True
		cmdDocs.Tag = 1
		' Either guide permission opens Guide, Parts, BOMs and QuikSpec, but only lmsDBguide opens
		' Supply, and Supply and QuikSpec also need their Include flags.
		If (IsUserAllowed(lmsDBguide) = True) Or (IsUserAllowed(lmsKBguide) = True) Then
			buttoncount = buttoncount + 1
			cmdGuide.Visible = True
			cmdGuide.Tag = 1
		Else
			cmdGuide.Visible = False
			cmdGuide.Tag = 0
		End If
		If IncludeSupply = True And (IsUserAllowed(EDIT_SUPPLY) = True Or IsUserAllowed(lmsDBguide) = True) Then
			buttoncount = buttoncount + 1
			cmdSupply.Visible = True
			cmdSupply.Tag = 1
		Else
			cmdSupply.Visible = False
			cmdSupply.Tag = 0
		End If
		If (IsUserAllowed(EDIT_PARTS) = True) Or (IsUserAllowed(lmsDBguide) = True) Or (IsUserAllowed(lmsKBguide) = True) Or AllowAllPMgr = True Then
			buttoncount = buttoncount + 1
			cmdParts.Visible = True
			cmdParts.Tag = 1
		Else
			cmdParts.Visible = False
			cmdParts.Tag = 0
		End If
		If (IsUserAllowed(EDIT_BOMS) = True) Or (IsUserAllowed(lmsDBguide) = True) Or (IsUserAllowed(lmsKBguide) = True) Or AllowAllBMgr = True Then
			buttoncount = buttoncount + 1
			cmdBOMs.Visible = True
			cmdBOMs.Tag = 1
		Else
			cmdBOMs.Visible = False
			cmdBOMs.Tag = 0
		End If
		' Schedule, Orders, Configs, Ship and Service depend on feature flags alone; Backlog also
		' needs lmsSales.
		If WORK_MGR = True Then
			buttoncount = buttoncount + 1
			cmdSched.Visible = True
			cmdSched.Tag = 1
		Else
			cmdSched.Visible = False
			cmdSched.Tag = 0
		End If
		If SALES_ENTRY = True Then
			buttoncount = buttoncount + 1
			cmdOrders.Visible = True
			cmdOrders.Tag = 1
		Else
			cmdOrders.Visible = False
			cmdOrders.Tag = 0
		End If
		If PRODCONFIG_VIEW = True Then
			buttoncount = buttoncount + 1
			cmdConfigs.Visible = True
			cmdConfigs.Tag = 1
		Else
			cmdConfigs.Visible = False
			cmdConfigs.Tag = 0
		End If
		If BACKLOG_VIEW = True And IsUserAllowed(lmsSales) = True Then
			buttoncount = buttoncount + 1
			cmdBacklog.Visible = True
			cmdBacklog.Tag = 1
		Else
			cmdBacklog.Visible = False
			cmdBacklog.Tag = 0
		End If
		If SHIP_LOG = True Then
			buttoncount = buttoncount + 1
			cmdShip.Visible = True
			cmdShip.Tag = 1
		Else
			cmdShip.Visible = False
			cmdShip.Tag = 0
		End If
		If RMA_ACCESS = True Then
			buttoncount = buttoncount + 1
			cmdService.Visible = True
			cmdService.Tag = 1
		Else
			cmdService.Visible = False
			cmdService.Tag = 0
		End If
		If IncludeQuikSpec = True And (IsUserAllowed(EDIT_DOCS) = True Or IsUserAllowed(lmsDBguide) = True Or IsUserAllowed(lmsKBguide) = True Or IsUserAllowed(lmsSales) = True Or IsUserAllowed(ORDER_ENTRY) = True) Then
			buttoncount = buttoncount + 1
			cmdQuikSpec.Visible = True
			cmdQuikSpec.Tag = 1
		Else
			cmdQuikSpec.Visible = False
			cmdQuikSpec.Tag = 0
		End If

		
		' Negative saved positions are clamped to 0. A saved height of zero or less means no saved
		' layout, so the form moves to the top-left corner keeping its width and gets a 200-pixel
		' height.
		If PDMTop < 0 Then PDMTop = 0
		If PDMLeft < 0 Then PDMLeft = 0
		If PDMHeight <= 0 Then
			Me.SetBounds(0, 0, 0, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)
			Me.Height = 200
		Else
			' Saved values are twips, e.g. 1440 twips becomes 96 pixels at 96 DPI.
			Me.Height = VB6.TwipsToPixelsY((PDMHeight))
			Me.Width = VB6.TwipsToPixelsX((PDMWidth))
			Me.Top = VB6.TwipsToPixelsY((PDMTop))
			Me.Left = VB6.TwipsToPixelsX((PDMLeft))
		End If
		' A picture is loaded only when its path is set and the file exists; backslashes are
		' swapped for the platform separator first.
		If PDMpic <> "" And File.Exists(PDMpic) Then
			cmdOrg.Image = System.Drawing.Image.FromFile(PDMpic.Replace("\", IO.Path.DirectorySeparatorChar))
		End If
		If PDMpic2 <> "" And File.Exists(PDMpic2) Then
			cmdOrg2.Image = System.Drawing.Image.FromFile(PDMpic2.Replace("\", IO.Path.DirectorySeparatorChar))
		End If

        Call LoadtMPL()
        FlattenButton(cmdOrg)
		FlattenButton(cmdOrg2)

		Call LoadDocArray()

		TimerNotifs.Enabled = True
		TimerDocRes.Enabled = True

		GridNotif.Top = 20
		GridNotif.Left = 2
        ' Saved column widths are in twips; any zero width falls back to a fixed pixel default
        ' below, e.g. PDMNcol2 = 0 gives the description column 200 pixels.
        colType.Width = VB6.TwipsToPixelsX((PDMNcol0))
        colPN.Width = VB6.TwipsToPixelsX((PDMNcol1))
        colDesc.Width = VB6.TwipsToPixelsX((PDMNcol2))
        colDate.Width = VB6.TwipsToPixelsX((PDMNcol3))
        colWho.Width = VB6.TwipsToPixelsX((PDMNcol4))

        If PDMNcol0 = 0 Then colType.Width = 50
        If PDMNcol1 = 0 Then colPN.Width = 100
        If PDMNcol2 = 0 Then colDesc.Width = 200
        If PDMNcol3 = 0 Then colDate.Width = 100
        If PDMNcol4 = 0 Then colWho.Width = 100

        checkmincfgfiles()
        ' In debug mode the network database path is shown once at startup.
        If debugmode = True Then
            MsgBox("Database path set for: " & NetworkDrive)


        End If

		Me.Visible = True

	End Sub
	
	Private Sub frmPDM_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		
		Dim colOthers As Integer
		
		On Error Resume Next
		
		If GridInUse.Visible = True Then
			' The frame fills the form height less a fixed amount, and when the in-use grid shows,
			' less that grid and its label too.
			frameNotif.Height = Me.Height - (104 + lblReserve.Height + GridInUse.Height)
		Else
			frameNotif.Height = Me.Height - 97
		End If
		GridNotif.Width = Me.Width - 35
		frameNotif.Width = Me.Width - 13

		GridNotif.Height = frameNotif.Height - 28

		' Description takes the width the other columns leave, e.g. grid 800 with others
		' 50+100+100+100+60 leaves 390, or 370 when the grid's second child control is visible.
		colOthers = GridNotif.Width - (colType.Width + colPN.Width + colDate.Width + colWho.Width + colDet.Width)

        ' OKtoResize is False only while the description column width is being set here.
        OKtoResize = False

		If GridNotif.Controls(1).Visible = True Then
			colOthers = colOthers - 20
		End If

		colDesc.Width = colOthers

        OKtoResize = True

		Call SizeButtons()
		
	End Sub
	
    Private Sub frmPDM_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        On Error Resume Next
        Dim rateserver As String
        Dim ratethis As String

        Me.Hide()

        Call LogUser(False)

        ' Launcher refresh: when both copies exist, the server date is nonzero and differs from
        ' the local one, the local file is backed up to tempstart.exe, deleted and replaced by the
        ' server copy. If that copy fails, the backup is restored, and the backup is then removed.
        If File.Exists(LocalDataPath & "pdmstart.exe") And File.Exists(NetworkDrive & "CONFIG\NVCURRENT\pdmstart.exe") Then

            ratethis = GetFileDateUpdated(LocalDataPath & "pdmstart.exe")
            rateserver = GetFileDateUpdated(NetworkDrive & "CONFIG\NVCURRENT\pdmstart.exe")


            If Val(rateserver) > 0 And File.Exists(LocalDataPath & "pdmstart.exe") And rateserver <> ratethis Then

                Call DeleteFile(LocalDataPath & "tempstart.exe", False)
                FileCopy(LocalDataPath & "pdmstart.exe", LocalDataPath & "tempstart.exe")
                If File.Exists(LocalDataPath & "tempstart.exe") Then
                    Call DeleteFile(LocalDataPath & "pdmstart.exe", False)
                    ' If the local launcher could not be deleted, no copy is made and
                    ' tempstart.exe is left in place.
                    If Not File.Exists(LocalDataPath & "pdmstart.exe") Then
                        FileCopy(NetworkDrive & "CONFIG\NVCURRENT\pdmstart.exe", LocalDataPath & "pdmstart.exe")
                        If Not File.Exists(LocalDataPath & "pdmstart.exe") Then
                            FileCopy(LocalDataPath & "tempstart.exe", LocalDataPath & "pdmstart.exe")
                        End If
                        Call DeleteFile(LocalDataPath & "tempstart.exe", False)
                    End If
                End If
            End If
        End If
        Call RemoveUserRecord()


        ' Only child forms that are currently visible are closed.
        If frmMyECOs.Visible = True Then
            frmMyECOs.Close()
        End If

        If frmECO.Visible = True Then
            frmECO.Close()
        End If
        If frmECreq.Visible Then
            frmECreq.Close()
        End If


        If frmOrderEntry.Visible Then frmOrderEntry.Close()
        If frmPrice.Visible Then frmPrice.Close()
        If frmWhere.Visible Then frmWhere.Close()
        If frmParts.Visible Then frmParts.Close()
        If frmMakeEdit.Visible Then frmMakeEdit.Close()
        If frmDocs.Visible Then frmDocs.Close()
        If frmECOresp.Visible Then frmECOresp.Close()

        ' Clears the session values written on load, plus CurrentKey and CurrentDesc.
        RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentUser", "")
        RegSetValueNum("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentLevel", 0)
        RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentKey", "")
        RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentDesc", "")

        ' These list saves are the last steps before End stops the application, so any new
        ' shutdown work must go above them.
        WriteFileList(LocalDataPath & "tmpl.dat", frmNull.lstMPL, False)
        WriteFileList(LocalDataPath & "tprf.dat", frmNull.lstPRF, False)

        End

    End Sub

	Private Sub frameNotif_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles frameNotif.MouseMove
		
		On Error Resume Next
		
		' Hovering over the notification frame sets HelpID to the notification window topic.
		HelpID = "NoficationWindow"
		
	End Sub
	
    
End Class
