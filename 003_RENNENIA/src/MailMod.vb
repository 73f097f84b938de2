' Sends one HTML email through SmtpClient after checking both addresses against a pattern. A
' localhost server is used with default credentials. Any other server gets the configured port,
' SSL setting and login. Every failure is reported in a message box that includes the settings in
' use.
Imports System.Text.RegularExpressions
Imports System.Net.Mail

Module MailMod
    Public Sub Send_Email(ByVal Body As String, ByVal Subject As String, ByVal SendTo As String, ByVal MailFrom As String)
        Try
            ' IsMatch is not anchored, so a string passes when an address appears anywhere inside
            ' it.
            Dim check As New Regex("\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*")
            Dim sFrom As String = MailFrom
            Dim sTo As String = SendTo
            Dim sSub As String = Subject
            Dim sBody As String = Body
            If check.IsMatch(sTo) = False Then 'Validate Email Address of Recipient
                MsgBox("Invalid Email To Address: " & sTo)
            ElseIf check.IsMatch(sFrom) = False Then 'Validate Email Address of Sender
                MsgBox("Invalid Email From Address: " & sFrom)
            Else 'Both Email Addresses Have Been Validated
                Dim mail As New SmtpClient
                Dim ThisMessage As MailMessage = New MailMessage(sFrom, sTo, sSub, sBody)
                ThisMessage.IsBodyHtml = True
                mail.Host = EmailServer
                If EmailServer = "localhost" Then
                    mail.UseDefaultCredentials = True
                Else
                    ' A port of 0 leaves SmtpClient on its default port.
                    If Not EmailPort = 0 Then
                        mail.Port = EmailPort
                    End If
                    If EmailSSL = True Then
                        mail.EnableSsl = True
                    Else
                        mail.EnableSsl = False
                    End If
                    mail.UseDefaultCredentials = False
                    mail.Credentials = New System.Net.NetworkCredential(EmailUser, EmailPass)
                End If
                mail.Send(ThisMessage)
            End If
        Catch Err As Exception
            MsgBox("Email error: '" & Err.Message & "', to: " & SendTo & ", from: " & MailFrom & ", " & _
                   "on: " & EmailServer & ", w/Login name: " & EmailUser & _
                   ".  Check email settings in admin manager window.")
        End Try
    End Sub
End Module
