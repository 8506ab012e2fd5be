''' <summary>
''' Sends a transcript to the editors by SMTP. The server, port and sender are settings in the
''' properties string (mailserver, mailport, mailfrom, mailuser, mailpassword, mailssl,
''' mailsubject). SendMail runs on RTB's worker thread, so it touches no control.
''' </summary>
Public Module mdlSendMail
    Public Structure SendMailInfo
        Public SendMailServer As String
        Public SendMailPort As Integer
        Public SendMailFrom As String
        Public SendMailUser As String
        Public SendMailPassword As String
        Public SendMailSSL As Boolean
        ''' <summary>
        ''' "&lt;FileName&gt;" stands for the name of the file sent.
        ''' </summary>
        Public SendMailSubject As String
        ''' <summary>
        ''' Addresses separated by commas; a trailing comma is allowed.
        ''' </summary>
        Public SendMailTo As String
        Public SendMailFile As String
    End Structure

    Public Function GetMailInfo() As SendMailInfo
        Dim Info As SendMailInfo
        Info.SendMailServer = GetProperty(Pstr, "MailServer")
        Info.SendMailPort = Val(GetProperty(Pstr, "MailPort"))
        Info.SendMailFrom = GetProperty(Pstr, "MailFrom")
        Info.SendMailUser = GetProperty(Pstr, "MailUser")
        Info.SendMailPassword = GetProperty(Pstr, "MailPassword")
        Info.SendMailSSL = CBool2(GetProperty(Pstr, "MailSSL"))
        Info.SendMailSubject = GetProperty(Pstr, "MailSubject")
        Return Info
    End Function

    ''' <summary>
    ''' Sends SendMailFile as an attachment to every address in SendMailTo. Returns whether the
    ''' server took the message.
    ''' </summary>
    Public Function SendMail(ByVal Info As SendMailInfo) As Boolean
        Try
            Using Client As New System.Net.Mail.SmtpClient(Info.SendMailServer, Info.SendMailPort)
                Client.EnableSsl = Info.SendMailSSL
                If Info.SendMailUser <> "" Then
                    Client.Credentials = New System.Net.NetworkCredential(Info.SendMailUser, Info.SendMailPassword)
                End If
                Using Message As New System.Net.Mail.MailMessage()
                    Message.From = New System.Net.Mail.MailAddress(Info.SendMailFrom)
                    For Each Address As String In Split(Info.SendMailTo, ",")
                        If Trim(Address) <> "" Then Message.To.Add(Trim(Address))
                    Next
                    Message.Subject = Info.SendMailSubject
                    Message.Body = ""
                    Message.Attachments.Add(New System.Net.Mail.Attachment(Info.SendMailFile))
                    Client.Send(Message)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Module
