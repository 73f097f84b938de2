' Shares a set of module-wide settings and feature flags, and provides helpers that fill a
' unit-of-measure combo box and expand its codes, stop the program unless the required
' configuration files exist, save the current key and description to the registry, record
' notifications and e-mail them, and switch an authorization into trial mode. Notification lines
' are appended to files under NotifPath on NetworkDrive, and a line already present is not written
' or sent again. Every routine runs under On Error Resume Next, so a failing statement is skipped
' and the routine carries on.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.IO.Directory
Imports System.DirectoryServices
Imports System.Net.Dns
Imports System.Management

Partial Module PDM1

    ''' <summary>
    ''' Folder relative to NetworkDrive that holds the ".DAT" and ".NOT" notification files built by
    ''' SendOutNotification and SendOldNotifs.
    ''' </summary>
    Public Const NotifPath As String = "CONFIG\notifs\"
    ''' <summary>
    ''' Feature flags that UpdateTrialAuth clears when it switches to trial mode.
    ''' </summary>
    Public EXTDATA As Boolean
    Public WORK_MGR As Boolean
    Public SALES_ENTRY As Boolean
    Public BACKLOG_VIEW As Boolean
    Public SHIP_LOG As Boolean
    Public RMA_ACCESS As Boolean
    Public PRODCONFIG_VIEW As Boolean
    Public CmpnyECOname As String
    Public TrialEndDate As String
    Public debugmode As Boolean
    Public EmailFrom As String
    Public EmailEnabled As Boolean
    ''' <summary>
    ''' SendOutNotification prepends a fixed header to this text the first time it runs, and the
    ''' text stays changed for later calls.
    ''' </summary>
    Public EmailBodyText As String
    Public max_editors As Integer
    ''' <summary>
    ''' Approval group names. SendOutNotification puts them in the progress window title when the
    ''' notification file matches the corresponding ECOnNOTFILE constant.
    ''' </summary>
    Public ECOaprv1 As String
    Public ECOaprv2 As String
    Public ECOaprv3 As String
    Public ECOaprv4 As String
    Public ECOaprv5 As String
    Public trialmode As Boolean


    ''' <summary>
    ''' The codes are in the same order as the codes SetUOM expands. The last entry is a single
    ''' space so the user can choose a blank unit.
    ''' </summary>
    Public Sub LoadUOM(ByRef inlst As System.Windows.Forms.ComboBox)
        On Error Resume Next

        ' Clearing first means repeated calls do not duplicate the entries.
        inlst.Items.Clear()

        inlst.Items.Add("BTU")
        inlst.Items.Add("BX")
        inlst.Items.Add("CM")
        inlst.Items.Add("CNT")
        inlst.Items.Add("CS")
        inlst.Items.Add("DAY")
        inlst.Items.Add("DR")
        inlst.Items.Add("DZ")
        inlst.Items.Add("EA")
        inlst.Items.Add("FO")
        inlst.Items.Add("FT")
        inlst.Items.Add("GAL")
        inlst.Items.Add("GM")
        inlst.Items.Add("GR")
        inlst.Items.Add("HR")
        inlst.Items.Add("IN")
        inlst.Items.Add("KG")
        inlst.Items.Add("LB")
        inlst.Items.Add("LI")
        inlst.Items.Add("LOT")
        inlst.Items.Add("ME")
        inlst.Items.Add("M2")
        inlst.Items.Add("M3")
        inlst.Items.Add("MI")
        inlst.Items.Add("MIN")
        inlst.Items.Add("ML")
        inlst.Items.Add("MO")
        inlst.Items.Add("OZ")
        inlst.Items.Add("PK")
        inlst.Items.Add("PR")
        inlst.Items.Add("PT")
        inlst.Items.Add("QT")
        inlst.Items.Add("RL")
        inlst.Items.Add("SET")
        inlst.Items.Add("SHT")
        inlst.Items.Add("TON")
        inlst.Items.Add("TUBE")
        inlst.Items.Add("WK")
        inlst.Items.Add("YD")
        inlst.Items.Add("YR")
        inlst.Items.Add(" ")

    End Sub


    ''' <summary>
    ''' Expands a unit code to its plural word by exact string match. For example, "LB" gives
    ''' "POUNDS", and "ML" gives "MOLES", not milliliters. Any unrecognized code, including the
    ''' blank " " entry from LoadUOM, is returned unchanged.
    ''' </summary>
    Public Function SetUOM(ByRef tuom As String) As String
        On Error Resume Next
        SetUOM = ""

        If tuom = "BTU" Then
            SetUOM = "BTUs"
        ElseIf tuom = "BX" Then
            SetUOM = "BOXES"
        ElseIf tuom = "CM" Then
            SetUOM = "CENTIMETERS"
        ElseIf tuom = "CNT" Then
            SetUOM = "COUNT"
        ElseIf tuom = "CS" Then
            SetUOM = "CASES"
        ElseIf tuom = "DAY" Then
            SetUOM = "DAYS"
        ElseIf tuom = "DR" Then
            SetUOM = "DRUMS"
        ElseIf tuom = "DZ" Then
            SetUOM = "DOZEN"
        ElseIf tuom = "EA" Then
            SetUOM = "EACH"
        ElseIf tuom = "FO" Then
            SetUOM = "FLUID OUNCES"
        ElseIf tuom = "FT" Then
            SetUOM = "FEET"
        ElseIf tuom = "GAL" Then
            SetUOM = "GALLONS"
        ElseIf tuom = "GM" Then
            SetUOM = "GRAMS"
        ElseIf tuom = "GR" Then
            SetUOM = "GROSS"
        ElseIf tuom = "HR" Then
            SetUOM = "HOURS"
        ElseIf tuom = "IN" Then
            SetUOM = "INCHES"
        ElseIf tuom = "KG" Then
            SetUOM = "KILOGRAMS"
        ElseIf tuom = "LB" Then
            SetUOM = "POUNDS"
        ElseIf tuom = "LI" Then
            SetUOM = "LITERS"
        ElseIf tuom = "LOT" Then
            SetUOM = "LOTS"
        ElseIf tuom = "ME" Then
            SetUOM = "METERS"
        ElseIf tuom = "M2" Then
            SetUOM = "SQUARE METERS"
        ElseIf tuom = "M3" Then
            SetUOM = "CUBIC METERS"
        ElseIf tuom = "MI" Then
            SetUOM = "MILES"
        ElseIf tuom = "MIN" Then
            SetUOM = "MINUTES"
        ElseIf tuom = "ML" Then
            SetUOM = "MOLES"
        ElseIf tuom = "MO" Then
            SetUOM = "MONTHS"
        ElseIf tuom = "OZ" Then
            SetUOM = "OUNCES"
        ElseIf tuom = "PK" Then
            SetUOM = "PACKS"
        ElseIf tuom = "PR" Then
            SetUOM = "PAIRS"
        ElseIf tuom = "PT" Then
            SetUOM = "PINTS"
        ElseIf tuom = "QT" Then
            SetUOM = "QUARTS"
        ElseIf tuom = "RL" Then
            SetUOM = "ROLLS"
        ElseIf tuom = "SET" Then
            SetUOM = "SETS"
        ElseIf tuom = "SHT" Then
            SetUOM = "SHEETS"
        ElseIf tuom = "TON" Then
            SetUOM = "TONS"
        ElseIf tuom = "TUBE" Then
            SetUOM = "TUBES"
        ElseIf tuom = "WK" Then
            SetUOM = "WEEKS"
        ElseIf tuom = "YD" Then
            SetUOM = "YARDS"
        ElseIf tuom = "YR" Then
            SetUOM = "YEARS"
        Else
            SetUOM = tuom
        End If

    End Function


    ''' <summary>
    ''' Checks five configuration items in a fixed order: part numbers, categories, documents,
    ''' organization and ECOs. For a missing item, an administrator gets the modal configuration
    ''' dialog and the check then moves on whether or not the item was created. Any other user gets
    ''' a message, and End stops the whole application.
    ''' </summary>
    Public Sub checkmincfgfiles()
        On Error Resume Next

        If Not File.Exists(NetworkDrive & "CONFIG\PN.CFG") Then
            If IsUserAllowed(ADMINISTER) Then
                frmConfig.ShowDialog()
            Else
                MsgBox("PDMLynx Part Numbers not configured yet.  See administrator.")
                End
            End If
        End If

        ' Categories count as configured when the folder holds at least one .TXT file, so here
        ' fdir returning "" means there are none.
        If fdir(NetworkDrive & "CONFIG\Categories\*.TXT") = "" Then
            If IsUserAllowed(ADMINISTER) Then
                frmConfig.ShowDialog()
            Else
                MsgBox("PDMLynx Product Categories not configured yet.  See administrator.")
                End
            End If
        End If

        If Not File.Exists(NetworkDrive & "CONFIG\DOCS.CFG") Then
            If IsUserAllowed(ADMINISTER) Then
                frmConfig.ShowDialog()
            Else
                MsgBox("PDMLynx Documents not configured yet.  See administrator.")
                End
            End If
        End If

        If Not File.Exists(NetworkDrive & "CONFIG\ORG.CFG") Then
            If IsUserAllowed(ADMINISTER) Then
                frmConfig.ShowDialog()
            Else
                MsgBox("PDMLynx Organization not configured yet.  See administrator.")
                End
            End If
        End If

        If Not File.Exists(NetworkDrive & "CONFIG\ECOS.CFG") Then
            If IsUserAllowed(ADMINISTER) Then
                frmConfig.ShowDialog()
            Else
                MsgBox("PDMLynx ECOs not configured yet.  See administrator.")
                End
            End If
        End If

    End Sub


    ''' <summary>
    ''' The key is trimmed before it is stored, both in CurrentKey and under the current user's
    ''' registry key, so surrounding spaces never persist.
    ''' </summary>
    Public Sub SetKey(ByRef inkey As String)
        On Error Resume Next

        CurrentKey = Trim(inkey)

        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentKey", CurrentKey)

    End Sub

    Public Sub SetDesc(ByRef indesc As String)
        On Error Resume Next

        ' indesc is passed ByRef, so when the caller passes a variable that is Nothing, that
        ' variable also becomes "".
        If IsNothing(indesc) Then
            indesc = ""
        End If

        CurrentDescription = indesc

        'DESCRIPTIONS MUST NOT BE TRIMMED !!
        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentDesc", CurrentDescription)

    End Sub


    ''' <summary>
    ''' Appends notifstr to the notification's .DAT file and, when e-mail is enabled, mails it to
    ''' each address that GetNotifEmails returns. If the same text is already in the file (compared
    ''' case-insensitively), nothing is written or sent. In debug mode the routine does nothing at
    ''' all.
    ''' </summary>
    Public Sub SendOutNotification(ByRef notiffile As String, ByRef notifstr As String)
        On Error Resume Next

        Dim i As Integer
        Dim tstr1, tempaddy As String

        If debugmode Then Exit Sub

        ' Every early exit below sets the cursor back to Default so the wait cursor does not stay
        ' on screen.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        If File.Exists(NetworkDrive & NotifPath & notiffile & ".DAT") Then
            LoadNotifFile(notiffile, frmNull.lstFile)
            For i = 0 To frmNull.lstFile.Items.Count - 1
                If UCase(notifstr) = UCase(frmNull.lstFile.Items.Item(i).ToString) Then
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    Exit Sub
                End If
            Next
        End If

        ' The line is written before any e-mail work, so it is recorded even when no recipients
        ' are found below.
        WriteNotifLine(notiffile, notifstr, True)

        If EmailEnabled Then
            ' Send out E-mail to notification group
            tempaddy = GetUserEmail(UserName)
            If tempaddy = "" Then
                tempaddy = EmailFrom
            End If
            ' The InStr check keeps the header from being added again, because EmailBodyText is a
            ' module field that keeps its value between calls.
            If InStr(EmailBodyText, "(PDMLynx auto-generated Email notification)") = 0 Then
                EmailBodyText = "(PDMLynx auto-generated Email notification)" & Enewline & EmailBodyText
            End If

            GetNotifEmails(notiffile, frmNull.lstTemp)

            If frmNull.lstTemp.Items.Count = 0 Then
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                Exit Sub
            End If

            If notiffile = ECO1NOTFILE Then
                tstr1 = ECOaprv1 & " group."
            ElseIf notiffile = ECO2NOTFILE Then
                tstr1 = ECOaprv2 & " group."
            ElseIf notiffile = ECO3NOTFILE Then
                tstr1 = ECOaprv3 & " group."
            ElseIf notiffile = ECO4NOTFILE Then
                tstr1 = ECOaprv4 & " group."
            ElseIf notiffile = ECO5NOTFILE Then
                tstr1 = ECOaprv5 & " group."
            ElseIf notiffile = ALLENGSFILE Then
                tstr1 = "document editors."
            ElseIf notiffile = INVOICEFILE Then
                tstr1 = "invoice group."
            Else
                tstr1 = "individuals."
            End If
            frmProgress.Text = "Sending emails to " & tstr1
            ' The bar starts at 1 and gains 1 per recipient, so it ends exactly at its maximum.
            ' With 3 recipients the maximum is 4 and the value goes 1, 2, 3, 4.
            frmProgress.Prog1.Maximum = frmNull.lstTemp.Items.Count + 1
            frmProgress.Prog1.Value = 1
            frmProgress.Show()
            frmProgress.Height = 60
            ' DoEvents lets the progress window paint before the send loop and between sends.
            Application.DoEvents()

            For i = 0 To frmNull.lstTemp.Items.Count - 1
                Send_Email(EmailBodyText, notifstr, frmNull.lstTemp.Items.Item(i).ToString, tempaddy)
                frmProgress.Prog1.Value = frmProgress.Prog1.Value + 1
                Application.DoEvents()
            Next

            frmProgress.Close()

        End If

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a one-line summary from the tab-separated fields of notifstr and appends it to the
    ''' ".NOT" file unless an identical line (case-insensitive) is already there. ECR lines use
    ''' fields 2, 5 and 4 plus the time of day. Other lines use CmpnyECOname and fields 2, 3 and 6.
    ''' </summary>
    Public Sub SendOldNotifs(ByRef notiffile As String, ByRef notifstr As String)
        On Error Resume Next

        Dim i As Integer
        Dim tistring As String

        If GetLineArg(notifstr, 1) = "ECR" Then
            tistring = "ECR for: " & GetLineArg(notifstr, 2) & TB & GetLineArg(notifstr, 5) & TB & GetLineArg(notifstr, 4) & TB & TimeOfDay
        Else
            tistring = CmpnyECOname & " for: " & GetLineArg(notifstr, 2) & TB & GetLineArg(notifstr, 3) & TB & GetLineArg(notifstr, 6)
        End If

        If File.Exists(NetworkDrive & NotifPath & notiffile & ".NOT") Then
            frmNull.lstFile.Items.Clear()
            LoadfiletoList(NetworkDrive & NotifPath & notiffile & ".NOT", frmNull.lstFile)
            For i = 0 To frmNull.lstFile.Items.Count - 1
                If UCase(tistring) = UCase(frmNull.lstFile.Items.Item(i).ToString) Then
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    Exit Sub
                End If
            Next
        End If

        WriteFileLine(NetworkDrive & NotifPath & notiffile & ".NOT", tistring, True)
    End Sub


    ''' <summary>
    ''' Joins the list items into one string, each ending with Enewline. An empty list returns "".
    ''' </summary>
    Public Function MakeStringFromList(ByRef inlist As System.Windows.Forms.ListBox) As String
        On Error Resume Next

        Dim i, j As Integer
        Dim ta As String

        MakeStringFromList = ""

        ' Each item is copied to ta first, so the tab replacement never changes the list itself.
        For i = 0 To inlist.Items.Count - 1
            ta = inlist.Items.Item(i).ToString
            Do While True
                For j = 1 To Len(ta)
                    If Mid(ta, j, 1) = TB Then
                        ' The GoTo restarts the scan from the first character after each
                        ' replacement, so every tab in the line is replaced, and the Do ends only
                        ' when a pass finds none. Example: "A", tab, "B" becomes "A", then eight
                        ' &nbsp; entities, then "B".
                        ta = Left(ta, j - 1) & "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & Right(ta, Len(ta) - j)
                        GoTo contdo
                    End If
                Next
                Exit Do
contdo:
            Loop
            MakeStringFromList = MakeStringFromList & ta & Enewline
        Next

    End Function


    ''' <summary>
    ''' Acts only when the authorization starts with "X". It sets trial mode, an end date 30 days
    ''' after today, 2 editors and every optional feature flag to False. These settings apply even
    ''' when no company entry matches.
    ''' </summary>
    Public Sub UpdateTrialAuth(ByRef tauth As String)
        On Error Resume Next
        Dim ta, tkey As String
        Dim i, j As Integer

        If Not Left(tauth, 1) = "X" Then Exit Sub

        ta = tauth
        trialmode = True
        TrialEndDate = MakeAbsoluteHexDate(CStr(DateAdd(DateInterval.Day, 30, Today)))
        max_editors = 2
        PRODCONFIG_VIEW = False
        EXTDATA = False
        WORK_MGR = False
        SALES_ENTRY = False
        BACKLOG_VIEW = False
        SHIP_LOG = False
        RMA_ACCESS = False

        ' Reads frmNull.lstComp, so that list must already hold the company entries. Only the
        ' first entry whose field 5 equals tauth is changed, because of the Exit For below.
        For i = 0 To frmNull.lstComp.Items.Count - 1
            ta = frmNull.lstComp.Items.Item(i).ToString
            tkey = GetLineArg(ta, 5)
            If tkey = tauth Then
                ' The new authorization comes from fields 1 and 2 of the entry. It replaces
                ' everything from the old key onward, while the text to the left of the key is
                ' kept.
                ta = GetFullAuth(GetLineArg(frmNull.lstComp.Items.Item(i).ToString, 1), GetLineArg(frmNull.lstComp.Items.Item(i).ToString, 2))
                tkey = GetLeftOf(frmNull.lstComp.Items.Item(i).ToString, tkey)
                VB6.SetItemString(frmNull.lstComp, i, (tkey & ta))
                frmNull.lstDBs.Items.Clear()
                If File.Exists(NetworkDrive & "CONFIG\dblist.dat") Then
                    LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", frmNull.lstDBs)
                    ' The password list is rewritten in each database listed in dblist.dat whose
                    ' WRKSTN2.PSW has a different modification date from the one on the current
                    ' NetworkDrive. This includes a database whose file is missing, if its date
                    ' then differs.
                    For j = 0 To frmNull.lstDBs.Items.Count - 1
                        ta = Trim(GetLineArg(frmNull.lstDBs.Items.Item(j).ToString, 2)) & "CONFIG\WRKSTN2.PSW"
                        If GetFileDateModified(ta) <> GetFileDateModified(NetworkDrive & "CONFIG\WRKSTN2.PSW") Then
                            tkey = Trim(GetLineArg(frmNull.lstDBs.Items.Item(j).ToString, 2)) & "CONFIG\WRKSTN2.PSW"
                            WritePassFileList(tkey, frmNull.lstComp, False)
                        End If
                    Next
                Else
                    ' When there is no database list, only the current drive's password file is
                    ' rewritten.
                    WritePassFileList(NetworkDrive & "CONFIG\WRKSTN2.PSW", frmNull.lstComp, False)
                End If
                Exit For
            End If
        Next

    End Sub


End Module
