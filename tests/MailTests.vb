''' <summary>
''' Sending the transcript to the editors (mdlSendMail), through the SMTP server that the test
''' command starts on this machine; its log is SMTP_LOG.
''' </summary>
Public Class MailTests
    Inherits ProgramTest

    <Fact>
    Public Sub SendMailDeliversTheFileToEachAddress()
        Dim FileName As String = Path.Combine(App.MediaDir, "mailed.txt")
        File.WriteAllText(FileName, "the transcript")
        Dim Info As SendMailInfo = GetMailInfo()
        Info.SendMailFile = FileName
        Info.SendMailSubject = "mailed.txt"
        ' The list ends with a comma; the log must show both addresses joined by ", " with no
        ' empty third one.
        Info.SendMailTo = "editor1@example.com,editor2@example.com,"
        Assert.True(SendMail(Info))
        Dim Log As String = ""
        ' The server may write its log after SendMail returns, so the log is read up to 50 times,
        ' 100 ms apart, about 5 s in all.
        For i As Integer = 1 To 50
            Log = File.ReadAllText(Environment.GetEnvironmentVariable("SMTP_LOG"))
            If Log.Contains("mailed.txt") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Contains("To: editor1@example.com, editor2@example.com", Log)
        Assert.Contains("Subject: mailed.txt", Log)
        Assert.Contains("name=mailed.txt", Log)
    End Sub

    <Fact>
    Public Sub SendMailSaysSoWhenNoServerAnswers()
        ' Port 0 lets the system pick a free port; once the listener stops nothing answers there,
        ' so SendMail must return False.
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Dim FreePort As Integer = DirectCast(Listener.LocalEndpoint, Net.IPEndPoint).Port
        Listener.Stop()
        Dim Info As SendMailInfo = GetMailInfo()
        Info.SendMailPort = FreePort
        Info.SendMailFile = Path.Combine(App.BinDir, "editors.txt")
        Info.SendMailTo = "editor1@example.com,"
        Assert.False(SendMail(Info))
    End Sub
End Class
