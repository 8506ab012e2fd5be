' Handles the editor control's menu commands. Formatting items forward to the toolbar buttons,
' insertion items build text and write it over the current selection in RichTextBox1, and playback
' items drive the player hosted on Form1. Most handlers first check mdlSerial.AlreadyActivated and
' return with a bilingual message when it is false. Timing inserts share one path: GetTiming fills
' an rtbTiming, the handler sets its Insertion field and assigns that to SelectedText. The mail
' worker's two handlers pass data through the MailInfo and SendMailResult fields, and Refresh2
' hands focus back to the control after dialogs.
Imports WMPLib

Partial Public Class RTB
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Written by BackgroundWorker1_DoWork and read by BackgroundWorker1_RunWorkerCompleted to pick
    ''' the success or failure sound and message.
    ''' </summary>
    Public SendMailResult As Boolean
    ''' <summary>
    ''' Input for SendMail in the worker thread, so it has to be set before the worker runs.
    ''' </summary>
    Public MailInfo As mdlSendMail.SendMailInfo

    Public Delegate Sub GotFocsEventHandler()
    Public Delegate Sub KyDownEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Delegate Sub KyUpEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Delegate Sub LostFocsEventHandler()

    ''' <summary>
    ''' Integer-backed flag where No is 0 and Yes is 1, so it can be stored or compared as a plain
    ''' number.
    ''' </summary>
    Public Enum RTL As Integer
        No = 0
        Yes = 1
    End Enum

    ''' <summary>
    ''' Snapshot returned by GetTiming. The handlers here read CurrentTime, TotalDuration and
    ''' TotalHMS, then put the text to insert into Insertion before assigning it to the selection.
    ''' </summary>
    Public Structure rtbTiming
        Public CurrentPosition As Long
        Public TotalDuration As Long
        Public NewDashLine As String
        Public CurrentHMS As String
        Public TimeStamp As String
        Public CurrentTime As String
        Public Insertion As String
        Public TotalHMS As String
        Public Farsi As Boolean
    End Structure

    ''' <summary>
    ''' Each formatting menu item clicks the matching toolbar button, so menu and button share one
    ''' code path.
    ''' </summary>
    Private Sub BoldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BoldToolStripMenuItem.Click
        Me.Button1.PerformClick()
    End Sub
    Private Sub ItalicToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItalicToolStripMenuItem.Click
        Me.Button2.PerformClick()
    End Sub
    Private Sub UnderlineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnderlineToolStripMenuItem.Click
        Me.Button3.PerformClick()
    End Sub
    ''' <summary>
    ''' Gated behind activation. It reads the stored rate, offers it for editing and saves the new
    ''' value through SetProperty.
    ''' </summary>
    Private Sub HourlyPriceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HourlyPriceToolStripMenuItem.Click
        Try
            If Not mdlSerial.AlreadyActivated Then
                MsgBox("this feature is not free" & vbCrLf & "این قابلیت رایگان نیست. نسخه طلایی را فعال کنید")
                Return
            End If

            ' Fallback rate used when nothing usable is stored.
            Dim HourPrice As Object = 80000
            Dim StoredPrice As Object = GetProperty(Pstr, "HourPrice")

            ' A stored value is used only if it is non-empty, shorter than 8 characters and
            ' numeric. For example "1234567" is taken, while "12345678" is ignored and the 80000
            ' default is shown instead.
            If StoredPrice <> "" Then
                If StoredPrice.ToString.Length < 8 Then
                    If IsNumeric(StoredPrice) Then
                        HourPrice = CInt(StoredPrice)
                    End If
                End If
            End If
            ' Cancel or empty input keeps the stored price. Val turns non-numeric input into 0, and
            ' Int drops any fraction, so 12.7 is stored as 12.
            Dim Answer As String = InputBox("Please Enter hourly Price", "Price", CStr(HourPrice))
            If Answer <> "" Then
                HourPrice = Int(Val(Answer))
                ' Pstr is replaced by the string SetProperty returns, so the new rate lives in
                ' Pstr from then on.
                Pstr = SetProperty(Pstr, "HourPrice", HourPrice, True)
            End If
            Refresh2()
        Catch ex As Exception
            MsgBox("Hourly Price error: " + ex.Message)
        End Try
    End Sub
    Private Sub SubtitleTextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubtitleTextToolStripMenuItem.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not available in the free version." + vbCrLf + "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Return
        End If

        Subtitle()
    End Sub

    Private Sub NextParagraphToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextParagraphToolStripMenuItem.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not available in the free version." + vbCrLf + "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Return
        End If

        ' When the subtitle option is checked, this command behaves the same as the Subtitle menu
        ' item.
        If SubTitleWithCtrlGToolStripMenuItem.Checked Then
            Subtitle()
        Else
            Dim T As rtbTiming = GetTiming()
            ' Two line feeds end the current paragraph and leave a blank line, and the current
            ' time then starts the new one.
            T.Insertion = vbLf + vbLf + T.CurrentTime
            Me.RichTextBox1.SelectedText = T.Insertion
        End If


    End Sub
    ''' <summary>
    ''' Hiding and then showing the control forces it to redraw, and Focus sends keyboard input back
    ''' to it. Callers use it after an InputBox or a modal dialog closes.
    ''' </summary>
    Public Sub Refresh2()
        Me.Hide()
        Me.Show()
        Me.Focus()
    End Sub
    Private Sub VoiceNumberShiftToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoiceNumberShiftToolStripMenuItem.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not free" & vbCrLf & "این قابلیت رایگان نیست. نسخه طلایی را فعال کنید")
            Return
        End If

        ' Same parsing as the hourly price: Cancel or empty input keeps the shift, text that is not
        ' a number becomes 0, and fractions are dropped.
        Dim Answer As String = InputBox("Enter Number of Voice Shift", "Shift", CStr(VoiceNumberShift))
        ' The new shift is kept only in VoiceNumberShift. Unlike the hourly price, it is not
        ' written to Pstr.
        If Answer <> "" Then VoiceNumberShift = Int(Val(Answer))
        Refresh2()
    End Sub
    Private Sub TotalMinutesToolStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TotalMinutesToolStrip.Click
        Dim T As rtbTiming = GetTiming()
        ' Inserts the total duration in brackets, followed by the value from SecToM and "min" in
        ' parentheses.
        T.Insertion = "[" + SecToHM(T.TotalDuration) + "] (" + SecToM(T.TotalDuration) + "min)"
        Me.RichTextBox1.SelectedText = T.Insertion

    End Sub
    Private Sub TotalSecondsToolStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TotalSecondsToolStrip.Click
        Dim T As rtbTiming = GetTiming()
        ' TotalHMS is already formatted by GetTiming, so it is only wrapped in brackets here.
        T.Insertion = "[" + T.TotalHMS + "]"
        Me.RichTextBox1.SelectedText = T.Insertion

    End Sub
    Private Sub CurrentTimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentTimeToolStripMenuItem.Click
        Dim T As rtbTiming = GetTiming()
        T.Insertion = T.CurrentTime
        Me.RichTextBox1.SelectedText = T.Insertion
    End Sub

    Private Sub ReplaceCharacterNameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceCharacterNameToolStripMenuItem.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not available in the free version." + vbCrLf + "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Return
        End If
        ReplaceCharacter()
    End Sub
    ''' <summary>
    ''' Uses the same handler as the Ctrl+Enter key in the player, with no key arguments passed.
    ''' </summary>
    Private Sub PlayPauseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayPauseToolStripMenuItem.Click
        Form1.EzPl1.CtrlEnter(Nothing)
    End Sub
    Private Sub StepBackToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StepBackToolStripMenuItem.Click
        ' Moves the playback position back by the step size set on the player's panel.
        Form1.EzPl1.EzP1.CurPos -= Form1.EzPl1.Panel1.pStep
        ' In interval playback, a running delay timer means the player is waiting between
        ' intervals. PlayPause is called and control moves to the interval timer. Otherwise the
        ' interval timer is stopped and started again, which restarts its countdown from the new
        ' position.
        If Me.IntervalPlaybackToolStripMenuItem.Checked Then
            If Form1.EzPl1.tmrDelay.Enabled Then
                Form1.EzPl1.PlayPause()
                Form1.EzPl1.tmrDelay.Enabled = False
                Form1.EzPl1.tmrInterval.Enabled = True
            Else
                Form1.EzPl1.tmrInterval.Enabled = False
                Form1.EzPl1.tmrInterval.Start()
            End If
        End If

    End Sub
    Private Sub StepForwardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StepForwardToolStripMenuItem.Click
        ' Mirrors the step-back handler but adds the step size, with the same interval-timer
        ' handling below.
        Form1.EzPl1.EzP1.CurPos += Form1.EzPl1.Panel1.pStep
        If Me.IntervalPlaybackToolStripMenuItem.Checked Then
            If Form1.EzPl1.tmrDelay.Enabled Then
                Form1.EzPl1.PlayPause()
                Form1.EzPl1.tmrDelay.Enabled = False
                Form1.EzPl1.tmrInterval.Enabled = True
            Else
                Form1.EzPl1.tmrInterval.Enabled = False
                Form1.EzPl1.tmrInterval.Start()
            End If
        End If
    End Sub
    Private Sub FasterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FasterToolStripMenuItem.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not available in the free version." + vbCrLf + "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Return
        End If
        Form1.ChangeSpeed(Form1.SpeedMode.Faster)
    End Sub
    Private Sub SlowerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SlowerToolStripMenuItem.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not available in the free version." + vbCrLf + "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Return
        End If
        Form1.ChangeSpeed(Form1.SpeedMode.Slower)
    End Sub
    Private Sub CurrentTimeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentTimeToolStripMenuItem1.Click
        ' Hour and minute are not zero-padded, so 9:05 is inserted as "9:5".
        Me.RichTextBox1.SelectedText = Now.Hour & ":" & Now.Minute
    End Sub
    Private Sub GregorianDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GregorianDateToolStripMenuItem.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not available in the free version." + vbCrLf + "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Return
        End If

        ' The date comes from Now.Date, whose time is midnight, so VB's string conversion writes
        ' only the date part in the current culture's format.
        Me.RichTextBox1.SelectedText = Now.Date
    End Sub
    Private Sub JalaliDateToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JalaliDateToolStripMenuItem1.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not available in the free version." + vbCrLf + "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Return
        End If
        ' CalculateAllDates returns every calendar form at once, and this handler keeps only
        ' ShamsiDate.
        Dim D As RSDate = CalculateAllDates()
        Me.RichTextBox1.SelectedText = D.ShamsiDate
    End Sub
    Private Sub GhamariDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GhamariDateToolStripMenuItem.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not available in the free version." + vbCrLf + "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Return
        End If
        ' Same call as the Jalali item, but it inserts the GhamariDate field instead.
        Dim D As RSDate = CalculateAllDates()
        Me.RichTextBox1.SelectedText = D.GhamariDate
    End Sub

    Private Sub TutorialAndHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TutorialAndHelpToolStripMenuItem.Click
        Try
            Dim HelpLocation As String = "http://www.transcriber-help.example/tutorial/?v=1"

            ' Process.Start with an address opens it in the system's default handler. Any failure
            ' is shown as a message instead of being raised.
            Process.Start(HelpLocation)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub CurrentFileNameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentFileNameToolStripMenuItem.Click
        ' Takes the media player's current URL and inserts only the file part that
        ' FileFromFullPath returns.
        Me.RichTextBox1.SelectedText = FileFromFullPath(Form1.EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.URL)
    End Sub
    Private Sub DurationPriceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DurationPriceToolStripMenuItem.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not available in the free version." + vbCrLf + "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Return
        End If

        Try
            ' Price builds the whole text to insert. Any exception it raises is shown with a
            ' prefix, and the selection is left unchanged.
            Me.RichTextBox1.SelectedText = Price()
        Catch ex As Exception
            MsgBox("Insert price and duration error: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This runs on a worker thread. MailInfo must be filled in before the worker is started. The
    ''' result goes into SendMailResult so that RunWorkerCompleted can read it back on the UI
    ''' thread.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            Me.SendMailResult = SendMail(MailInfo)
        Catch ex As Exception
            MsgBox("RTB1.VB> BacgroundWorker1.DoWork> > Error: " + ex.Message)
        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' SendMailResult was set on the worker thread, and this handler runs back on the UI
        ' thread.
        If Me.SendMailResult Then
            My.Computer.Audio.Play("notify.wav")
            MsgBox("Sent to: " + frmSendMail.SentToAddresses)
        Else
            My.Computer.Audio.Play("alert.wav")
            MsgBox("Error in sending")
        End If
    End Sub
    Private Sub SendThisScriptToEditorsF11ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendThisScriptToEditorsF11ToolStripMenuItem.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not available in the free version." + vbCrLf + "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Return
        End If
        ' The dialog is modal, so Refresh2 runs only after it closes.
        frmSendMail.ShowDialog()
        Refresh2()
    End Sub
    Private Sub VolumeDownCtrlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VolumeDownCtrlToolStripMenuItem.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not available in the free version." + vbCrLf + "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Return
        End If
        Try
            ' Lowers the volume by 5 and then plays the audio file for the new level. Exceptions
            ' are caught and ignored, so a failed volume change or sound stays silent.
            Form1.EzPl1.EzP1.Volume -= 5
            Form1.sPlay(NumberFile(Form1.EzPl1.EzP1.Volume))
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Maps a level to a sound file path. The level is rounded toward zero to a multiple of 5 and
    ''' capped at 100, and an "m" prefix marks negative values. For example, 47 gives
    ''' "/numbers/45.wav", -12 gives "/numbers/m10.wav", -3 gives "/numbers/0.wav" and 130 gives
    ''' "/numbers/100.wav".
    ''' </summary>
    Function NumberFile(ByVal number As Long) As String
        Dim n As Long = number
        Dim Min As Boolean
        If n < 0 Then Min = True
        n = Math.Abs(n)
        n = (n \ 5) * 5
        If n = 0 Then Return "/numbers/0.wav"
        ' Everything after Then on this single line is conditional, so values above 100 return the
        ' capped file here, with or without the "m" prefix.
        If n > 100 Then n = 100 : If Min = False Then Return "/numbers/100.wav" Else Return "/numbers/m100.wav"

        If Min Then
            Return "/numbers/m" + CStr(n) + ".wav"
        Else
            Return "/numbers/" + CStr(n) + ".wav"
        End If

    End Function
    Private Sub VolumeUpCtrlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VolumeUpCtrlToolStripMenuItem.Click
        If Not mdlSerial.AlreadyActivated Then
            MsgBox("This feature is not available in the free version." + vbCrLf + "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Return
        End If
        Try
            ' Same as volume down, but raises the level by 5 before the announcement.
            Form1.EzPl1.EzP1.Volume += 5
            Form1.sPlay(NumberFile(Form1.EzPl1.EzP1.Volume))
        Catch ex As Exception
        End Try
    End Sub
End Class
