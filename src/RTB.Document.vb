' Provides the text editor control's document handling: it opens and saves files, localizes the
' menus, and handles keyboard and formatting events. Plain-text files are held in the editor with
' bare line feeds. They are read with CRLF folded to LF and written back with LF expanded to CRLF,
' while rtf and doc files go through the RichTextBox's own rich-text load and save. Opening,
' saving and editing all change the shared flags LastChangesSaved, LastChangesAutoSaved and
' PreventDeletingBigText, and KeyUp reads that last flag. Subtitle builds srt blocks from the
' media player's position.
Imports System.IO
Imports System.IO.File
Imports System.Text
Imports System.Text.Encoding
Imports AxWMPLib.AxWindowsMediaPlayer
Imports System.Threading.Thread
Imports System.Windows.Forms.DialogResult
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports System.Windows.Forms


Partial Public Class RTB
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The big-deletion guard is switched off while a file loads and switched back on at the end,
    ''' even if the load fails.
    ''' </summary>
    Public Sub OpenFile(ByVal FileName As String)
        PreventDeletingBigText = False
        Try
            Dim ext As String
            ext = Form1.EzPl1.EzP1.Extension(FileName)
            Select Case ext.ToLower()
                Case "rtf", "doc"
                    RichTextBox1.LoadFile(FileName)
                Case Else
                    Dim fileText As String
                    fileText = File.ReadAllText(FileName)
                    ' Line breaks are stored as a lone LF so that Subtitle and the status-bar
                    ' paragraph count can search on vbLf alone; SaveFile restores CRLF.
                    RichTextBox1.Text = Strings.Replace(fileText, vbCrLf, vbLf)
            End Select


            ' Preselects the matching Save As type, so a reopened file keeps its format when saved
            ' again.
            AdjustSaveAsExt(ext)
            rtbFileName = FileName
            LastChangesSaved = True
            LastChangesAutoSaved = True
            ' Setting the URL plays the completion sound; it runs only when loading succeeded.
            AxWindowsMediaPlayer1.URL = "complete.wav"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        PreventDeletingBigText = True
    End Sub
    Public Sub AddExtToFileDialogs()
        ' Filters alternate between a display label and a semicolon-separated pattern list.
        OpenFileDialog1.Filter = "All Documents (*.doc;*.htm;*.html;*.rtf;*.txt;*.srt)|*.doc;*.htm;*.html;*.rtf;*.txt;*.srt|Word 97-2003 Documents (*.doc)|*.doc|Web Pages (*.htm;*.html)|*.htm;*.html|Rich Text Format (*.rtf)|*.rtf|Text Files (*.txt)|*.txt|Subtitle (*.srt)|*.srt|All Files (*.*)|*.*"
        ' The order of these pairs sets the 1-based FilterIndex values used in AdjustSaveAsExt, so
        ' reordering them means changing that method too.
        SaveFileDialog1.Filter = "Word 97-2003 (*.doc)|*.doc|Subtitle (*.srt)|*.srt|Text Documents (*.txt)|*.txt|WordPad Documents (*.rtf)|*.rtf|Web Page (*.html)|*.html|Web Page (*.htm)|*.htm|All files (*.*)|*.*"
    End Sub
    Public Sub AdjustLanguage(ByVal alLang As Integer)
        Dim Langs() As String
        Dim lan As String
        Try
            Langs = File.ReadAllLines("languages.txt")
            If Langs.Length >= 3 Then
                Dim Line() As String = Split(Langs(3), vbTab)
                FirstLanguageToolStripMenuItem.Text = Line(1)

            End If

            If Langs.Length >= 4 Then
                Dim Line() As String = Split(Langs(4), vbTab)
                SecondLanguageToolStripMenuItem.Text = Line(1)
            End If

            Dim Line3() As String = Split(Langs(3), vbTab)
            If FirstLanguageToolStripMenuItem.Checked Then
                lan = Line3(0)
                If Line3(2) = "rtl" Then
                    Direction(RTL.Yes)
                    PlaceFormattingButtons(True)
                Else
                    Direction(RTL.No)
                    PlaceFormattingButtons()
                End If
            End If


            ' If both language items are checked, this second block runs last, so its language and
            ' direction win.
            Dim Line4() As String = Split(Langs(4), vbTab)
            If SecondLanguageToolStripMenuItem.Checked Then
                lan = Line4(0)

                If Line4(2) = "rtl" Then
                    Direction(RTL.Yes)
                    PlaceFormattingButtons(True)
                Else
                    Direction(RTL.No)
                    PlaceFormattingButtons()
                End If


            End If


            Dim fname As String = "languages\" & lan & ".txt"
            Langs = File.ReadAllLines(fname)

            FileToolStripMenuItem.Text = Langs(1)
            EditToolStripMenuItem.Text = Langs(2)
            SettingsToolStripMenuItem.Text = Langs(3)
            InsertToolStripMenuItem.Text = Langs(4)
            FormatToolStripMenuItem.Text = Langs(5)
            PlayToolStripMenuItem.Text = Langs(6)
            HelpToolStripMenuItem.Text = Langs(7)

            SaveToolStripMenuItem.Text = Langs(9)
            SaveAsToolStripMenuItem.Text = Langs(10)
            OpenCtrlOToolStripMenuItem.Text = Langs(11)
            CloseToolStripMenuItem.Text = Langs(12)
            PastePlainTextToolStripMenuItem.Text = Langs(14)
            FindTool.Text = Langs(15)
            FindNextToolStripMenuItem.Text = Langs(16)
            FindPreviousToolStripMenuItem.Text = Langs(17)
            GoToToolStripMenuItem.Text = Langs(18)
            EZCorrectToolStripMenuItem.Text = Langs(19)
            AddToDictionaryToolStripMenuItem.Text = Langs(20)
            QuickAddToFarsiDictionaryToolStripMenuItem.Text = Langs(21)
            WordAnalyzerToolStripMenuItem.Text = Langs(22)
            RefreshDictionaryDatabaseToolStripMenuItem.Text = Langs(23)

            TextBoxHeightToolStripMenuItem.Text = Langs(25)
            TextBoxWidthToolStripMenuItem.Text = Langs(26)
            AutoSaveevery5MinsToolStripMenuItem.Text = Langs(27)
            ZalsatraToolStripMenuItem.Text = Langs(28)
            TimingToolStripMenuItem.Text = Langs(29)
            TMITimingDelay.Text = Langs(30)
            RepeatToolStripMenuItem.Text = Langs(31)
            SubTitleWithCtrlGToolStripMenuItem.Text = Langs(32)
            FarsiSpellCheckToolStripMenuItem.Text = Langs(33)
            FeedbackWithSoundToolStripMenuItem.Text = Langs(34)
            EnglishSpellCheckToolStripMenuItem.Text = Langs(35)
            FeedbackSoundVolumeToolStripMenuItem.Text = Langs(36)
            AnnounceLanguageChangeToolStripMenuItem.Text = Langs(37)
            HourlyPriceToolStripMenuItem.Text = Langs(38)
            VoiceNumberShiftToolStripMenuItem.Text = Langs(39)
            ReplaceCharacterNameToolStripMenuItem.Text = Langs(40)
            BackgroundColorToolStripMenuItem.Text = Langs(41)
            BeepWhenCapslockIsOnToolStripMenuItem.Text = Langs(42)
            EZTranscribeLanguageToolStripMenuItem.Text = Langs(43)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the menu, editor and status bar together so the three never disagree on reading
    ''' direction.
    ''' </summary>
    Public Sub Direction(ByVal RTL As RTL)
        If RTL = RTB.RTL.Yes Then
            MenuStrip1.RightToLeft = RightToLeft.Yes
            RichTextBox1.RightToLeft = RightToLeft.Yes
            StatusStrip1.RightToLeft = RightToLeft.Yes
        Else
            MenuStrip1.RightToLeft = RightToLeft.No
            RichTextBox1.RightToLeft = RightToLeft.No
            StatusStrip1.RightToLeft = RightToLeft.No
        End If
    End Sub

    ''' <summary>
    ''' The default 325 acts only as a marker meaning "keep the current offset". Other values
    ''' replace offset just for this one code calculation, and the old offset is restored before
    ''' Refresh2.
    ''' </summary>
    Public Sub RevealGoldenKey(Optional ByVal rgOffset As Long = 325)
        If rgOffset = 325 Then rgOffset = offset
        Dim currentoffset As Long = offset
        offset = rgOffset
        Dim ciid As String = InputBox("Enter Computer ID", "Computer ID", CID)
        Dim n As Long = ChangeCID(ciid)
        MsgBox(FourDigitCode(n))
        offset = currentoffset
        Refresh2()
    End Sub

    ''' <summary>
    ''' Places the caret at the end, then appends one "character= code, " entry for each element
    ''' StringToArray returns.
    ''' </summary>
    Public Sub WriteAsciiCodes()
        Dim abc As String = RichTextBox1.Text
        Dim ascii() As String = StringToArray(abc)
        RichTextBox1.SelectionStart = RichTextBox1.Text.Length + 1
        For i = 0 To ascii.Length - 1
            RichTextBox1.SelectedText = Chr(ascii(i)) & "= " & ascii(i) & ", "
        Next
    End Sub

    ''' <summary>
    ''' Any key pressed with Ctrl, Alt and Shift together is swallowed, including keys that have no
    ''' action here.
    ''' </summary>
    Public Sub HiddenFunctions(ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Control And e.Alt And e.Shift Then
            Select Case e.KeyCode
                Case Keys.Q
                    RevealGoldenKey(3)
                Case Keys.P
                    RevealGoldenKey(2)
                Case Keys.O
                    RevealGoldenKey(1)
                Case Keys.I
                    WriteAsciiCodes()
            End Select

            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Expects "name: value", which is lowercased and has ": " collapsed to ":". Text after a
    ''' second colon is dropped, and the pair is stored in Pstr through SetProperty.
    ''' </summary>
    Public Sub ReplaceCharacter()
        Dim cName As String = InputBox("Please enter a character name and value", "Replace Character's Name")
        Refresh2()
        If cName = "" Then Exit Sub
        cName = Strings.Replace(cName.ToLower, ": ", ":")

        Dim nv() As String = Split(cName, ":")
        ' A name without a colon and value is no pair, and is ignored like an empty entry.
        If UBound(nv) < 1 Then Exit Sub
        nv(0) = Trim(nv(0))
        nv(1) = Trim(nv(1))
        Try
            Pstr = SetProperty(Pstr, nv(0), nv(1), False)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the previous srt block by writing its end time, then inserts a new numbered block
    ''' whose start time is the player position plus TimingDelay minus 3 seconds, floored at 0.
    ''' </summary>
    Public Sub Subtitle()

        Dim CPos As Long = Form1.EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition + TimingDelay
        If CPos < 3 Then CPos = 0 Else CPos -= 3

        Dim str As String = RichTextBox1.Text
        Dim st As Long = RichTextBox1.SelectionStart
        Dim en As Integer
        Dim numb As Long = 0
        Dim prevNumb As Long = 1
        Dim strNumb As String = ""

        If st > 0 Then
            ' en is the 1-based position of the last blank-line separator at or before the caret,
            ' or 0 if there is none. numb is the first LF after en+2, which ends that block's
            ' number line.
            en = InStrRev(str, vbLf & vbLf, st)
            numb = InStr(en + 2, str, vbLf)
        End If

        ' Example: en=30 and number "12" at 32–33 give numb=34, so strNumb=Mid(str,32,2)="12" and
        ' the new block is 13. A lone "1" at the very start gives numb=2, which is handled
        ' directly as 2.
        Select Case numb
            Case 2 : prevNumb = 2
            Case Is > 2
                strNumb = Mid(str, en + 2, numb - en - 2)
                prevNumb = Val(strNumb) + 1
                If prevNumb < 2 Then MsgBox("Something is wrong about numbers")
        End Select

        ' Counted from the 0-based start of the timing line, 17 characters is the length of
        ' "HH:MM:SS,050 --> ", so the end time goes right after the arrow.
        Dim beforeTimeStart As Long = numb + 17

        If prevNumb > 1 Then
            RichTextBox1.SelectionStart = beforeTimeStart
            ' Keeps the new time at least 2 seconds after the last inserted one, so blocks never
            ' go backward in time.
            If CPos <= sbPrevTime Then CPos = sbPrevTime + 2
            RichTextBox1.SelectedText = SecToHMS(CPos) & ",000"
            ' The caret moves forward by 12 to make up for the 12-character end time just inserted
            ' before it, assuming an eight-character time plus ",000".
            RichTextBox1.SelectionStart = st + 12
            RichTextBox1.SelectedText = vbLf & vbLf
        End If

        RichTextBox1.SelectedText = prevNumb & vbLf & SecToHMS(CPos) & ",050" & " --> " & vbLf

        ' Remembered so the next call can close this block and compare times.
        sbPrevTime = CPos
    End Sub
    Public Sub PlaceAll()
        ' ===== for multicontrol sizing ======
        Me.RichTextBox1.Height = Me.Height - Me.MenuStrip1.Height - Me.StatusStrip1.Height
    End Sub

    ''' <summary>
    ''' Left-to-right puts Button1, Button2 and Button3 side by side, flush against the right edge.
    ''' Right-to-left puts them in the same order starting 10 pixels from the left.
    ''' </summary>
    Public Sub PlaceFormattingButtons(Optional ByVal RTL As Boolean = False)
        If Not RTL Then
            Button3.Left = Me.Width - Button3.Width
            Button2.Left = Button3.Left - Button2.Width
            Button1.Left = Button2.Left - Button1.Width
        Else
            Button1.Left = 10
            Button2.Left = Button1.Left + Button1.Width
            Button3.Left = Button2.Left + Button2.Width
        End If
    End Sub

    ''' <summary>
    ''' Indexes follow the pair order of SaveFileDialog1.Filter; any unknown extension selects "All
    ''' files".
    ''' </summary>
    Public Sub AdjustSaveAsExt(ByVal ext As String)
        Select Case ext.ToLower
            Case "doc" : SaveFileDialog1.FilterIndex = 1
            Case "srt" : SaveFileDialog1.FilterIndex = 2
            Case "txt" : SaveFileDialog1.FilterIndex = 3
            Case "rtf" : SaveFileDialog1.FilterIndex = 4
            Case "html" : SaveFileDialog1.FilterIndex = 5
            Case "htm" : SaveFileDialog1.FilterIndex = 6
            Case Else : SaveFileDialog1.FilterIndex = 7
        End Select
    End Sub
    ''' <summary>
    ''' An empty name means the current file. Only a save to the current file updates the stored
    ''' properties and the saved flag; saving to another name just writes it.
    ''' </summary>
    Public Sub SaveFile(Optional ByVal FileToSave As String = "")
        If FileToSave = "" Then FileToSave = rtbFileName
        Try
            Dim ext As String
            ext = Form1.EzPl1.EzP1.Extension(FileToSave)
            Select Case ext.ToLower()
                Case "rtf", "doc"
                    RichTextBox1.SaveFile(FileToSave, RichTextBoxStreamType.RichText)
                Case Else
                    Dim text2Save As String
                    text2Save = Strings.Replace(RichTextBox1.Text, vbLf, vbCrLf)
                    WriteAllText(FileToSave, text2Save, System.Text.Encoding.UTF8)
            End Select

            AdjustSaveAsExt(ext)

            If FileToSave = rtbFileName Then
                Pstr = SetProperty(Pstr, "rtbLastFile", rtbFileName, False)
                Pstr = SetProperty(Pstr, "rtbLastManuSaved", Now, False)
                ' The resume position is stored 10 seconds before the player's current position,
                ' and as is when under 10 seconds.
                Dim CPos As Long = Form1.EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
                If CPos >= 10 Then
                    CPos -= 10
                End If
                Pstr = SetProperty(Pstr, "rtbLastManuSavedPos", CPos, False)
                AutoSave()
                LastChangesSaved = True
                OpenFileDialog1.FileName = rtbFileName
                Form1.SaveAllProperties()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        ' The player is a control, so it is handed the sound on the thread that made it.
        Me.Invoke(New MethodInvoker(Sub() AxWindowsMediaPlayer1.URL = "alert.wav"))
    End Sub

    ''' <summary>
    ''' Non-numeric input becomes 0 through Val; an empty answer or Cancel leaves the delay
    ''' unchanged.
    ''' </summary>
    Private Sub TMITimingDelay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMITimingDelay.Click
        If Not AlreadyActivated Then
            MsgBox("This feature is not available in the free version." & vbNewLine & _
                   "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Exit Sub
        End If
        Dim str As String = InputBox("Enter Your Delay Amount:", "Delay:", TimingDelay)
        If str = "" Then Exit Sub
        TimingDelay = Int(Val(str))
        Refresh2()
    End Sub

    ''' <summary>
    ''' Needs a file that exists on disk. The document is first written in rich-text format to the
    ''' name from AddBToFileName, which becomes the current file. The correction button is clicked
    ''' only after the modal dialog closes, and its output replaces the editor text and is saved
    ''' again.
    ''' </summary>
    Private Sub EZCorrectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EZCorrectToolStripMenuItem.Click
        Try
            frmEZCorrect.RichTextBox1.Text = RichTextBox1.Text
            If File.Exists(rtbFileName) Then
                rtbFileName = AddBToFileName(rtbFileName)
                SaveFileDialog1.FileName = rtbFileName
                RichTextBox1.SaveFile(rtbFileName)
                OpenFileDialog1.FileName = rtbFileName
                Pstr = SetProperty(Pstr, "rtbLastFile", rtbFileName, False)
                Pstr = SetProperty(Pstr, "rtbLastManuSaved", Now, False)
                Dim CPos As Long = Form1.EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
                If CPos >= 10 Then
                    CPos -= 10
                End If
                Pstr = SetProperty(Pstr, "rtbLastManuSavedPos", CPos, False)
                AutoSave()
                LastChangesSaved = True
            Else
                MsgBox("You have not saved your file yet")
                Exit Sub
            End If

            frmEZCorrect.ShowDialog()
            frmEZCorrect.Button1.PerformClick()  ' for corrections
            RichTextBox1.Text = frmEZCorrect.RichTextBox2.Text
            frmEZCorrect.Close()
            SaveToolStripMenuItem.PerformClick()
            Form1.SaveAllProperties()
            Refresh2()

        Catch ex As Exception
            MsgBox("Sub EZCorrect ToolStrip Click:" & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Each edit clears both saved flags and starts the auto-save timer.
    ''' </summary>
    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged
        rtbText = RichTextBox1.Text
        LastChangesSaved = False
        tmrAutoSave.Enabled = True
        LastChangesAutoSaved = False
    End Sub

    ''' <summary>
    ''' XOR flips only the chosen style bit and keeps the others. SelectionFont is null when the
    ''' selection mixes fonts, and On Error Resume Next then skips the change.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click
        On Error Resume Next
        Dim btn As Button = sender
        Dim RchStyle As FontStyle = RichTextBox1.SelectionFont.Style
        Select Case btn.Name
            Case "Button1"
                RichTextBox1.SelectionFont = New Font(RichTextBox1.SelectionFont, RchStyle Xor FontStyle.Bold)
                OrangeButton(Button1, RichTextBox1.SelectionFont.Bold)
            Case "Button2"
                RichTextBox1.SelectionFont = New Font(RichTextBox1.SelectionFont, RchStyle Xor FontStyle.Italic)
                OrangeButton(Button2, RichTextBox1.SelectionFont.Italic)
            Case "Button3"
                RichTextBox1.SelectionFont = New Font(RichTextBox1.SelectionFont, RchStyle Xor FontStyle.Underline)
                OrangeButton(Button3, RichTextBox1.SelectionFont.Underline)
        End Select
        RichTextBox1.Focus()

    End Sub
    Private Sub RichTextBox1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.SelectionChanged
        On Error Resume Next
        ' update status
        Dim fontp As Font = RichTextBox1.SelectionFont
        ' buttons
        OrangeButton(Button1, fontp.Bold)
        OrangeButton(Button2, fontp.Italic)
        OrangeButton(Button3, fontp.Underline)
        fontp = Nothing

        Dim str As String = RichTextBox1.Text
        Dim st As Long = RichTextBox1.SelectionStart
        Dim en As Long
        Dim ln As String
        ' Example: "ab" & vbLf & "cd ef" with the caret at 8 finds the LF at 3, so ln = Mid(str,
        ' 4, 5) = "cd ef", the paragraph up to the caret.
        If str = "" Or st = 0 Then
            en = 0 : st = 0 : ln = ""
        Else
            en = InStrRev(str, vbLf, st)
            ln = Mid(str, en + 1, st - en)
        End If


        Dim words As Long = WordCount(ln)
        Dim totwords As Long = WordCount(str)
        ToolStripStatusLabel1.Text = words & " words in last para. "
        ToolStripStatusLabel2.Text = totwords & " in total"

    End Sub

    ''' <summary>
    ''' The dictionary reload goes through the menu item's Click handler, so loading and manual
    ''' refresh share one path.
    ''' </summary>
    Private Sub RTB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlaceAll()
        RefreshDictionaryDatabaseToolStripMenuItem.PerformClick()
        AddExtToFileDialogs()

    End Sub

    Private Sub RefreshDictionaryDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshDictionaryDatabaseToolStripMenuItem.Click
        Try
            PopulateAll()
            With RequiredSpellFiles
                Dim fGuide As String = .PunctuationsFile
                ' A trailing space is appended to the punctuation list read from the spell-check
                ' guide file.
                Punctuations = ReadAllText(fGuide) & " "
            End With
            Refresh2()
        Catch ex As Exception
            MsgBox("Sub Refresh Dictionary Click: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Focus shows the user's chosen background colour and stops any sound playing through
    ''' My.Computer.Audio.
    ''' </summary>
    Private Sub RichTextBox1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.GotFocus
        RichTextBox1.BackColor = ColorDialog1.Color
        My.Computer.Audio.Stop()
        RaiseEvent GotFocs()
    End Sub


    Private Sub RichTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyDown
        On Error Resume Next
        ' Any modifier key sends the event to the hidden and insert handlers; plain keys go to
        ' HandleNonTextualEvents. KyDown is raised in every case, because errors are resumed past.
        If e.Alt Or e.Control Or e.Shift Then
            HiddenFunctions(e)
            HandleInsertFunctions(e)
        Else
            HandleNonTextualEvents(e)
        End If
        RaiseEvent KyDown(sender, e)
    End Sub


    Private Sub RichTextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyUp
        If AnnounceLanguageChangeToolStripMenuItem.Checked Then
            Dim lan As String
            Dim IsFarsi As Boolean = False
            ' A sound plays only when the keyboard layout name differs from the one at the
            ' previous KeyUp, and it is chosen by whether that name contains Persian or Farsi.
            lan = InputLanguage.CurrentInputLanguage.LayoutName
            If InStr(lan, "Persian") > 0 Or InStr(lan, "Farsi") > 0 Then IsFarsi = True
            CurrentLan = lan
            If CurrentLan <> PrevLan Then
                If IsFarsi Then
                    AxWindowsMediaPlayer1.URL = "sounds\persian.wav"
                Else
                    AxWindowsMediaPlayer1.URL = "sounds\english.wav"
                End If
            End If
            PrevLan = CurrentLan
        End If
        Try
            ' TextAtLastKeyUp is the text as it stood at the end of the previous KeyUp. For example, 500
            ' characters shrinking to 399 prompts, but shrinking to 400 does not. Answering No
            ' restores TextAtLastKeyUp.
            If PreventDeletingBigText And Len(RichTextBox1.Text) < Len(TextAtLastKeyUp) - 100 Then
                Dim res As MsgBoxResult
                res = MsgBox("Are you sure you want to delete this big part?", MsgBoxStyle.YesNo)
                If res = MsgBoxResult.No Then
                    RichTextBox1.Text = TextAtLastKeyUp
                    Refresh2()
                    Exit Try
                End If
            End If
            ' Spell checks are skipped for empty text and for a caret within the first four
            ' characters.
            If RichTextBox1.TextLength = 0 Or RichTextBox1.SelectionStart < 4 Then Exit Try

            If RichTextBox1.Text.Length > TextAtLastKeyUp.Length Then
                ' SelectionStart is 0-based, so the 1-based position SelectionStart-1 is the
                ' character before the one just typed. With "abc " and the caret at 4 it reads
                ' "c", the last letter of the word finished by the space.
                Dim charnum As Integer = RichTextBox1.SelectionStart - 1
                Dim charAted As String = Mid(RichTextBox1.Text, charnum, 1)
                If charAted = "'" Then Exit Try
                Dim letter As Integer = Asc(charAted)

                Dim noFarsi As Boolean = False
                ' Only ASCII A–Z (65–90) and a–z (97–122) count as English; any other character
                ' runs the Farsi check.
                If letter > 96 And letter < 123 Then noFarsi = True
                If letter > 64 And letter < 91 Then noFarsi = True

                If FarsiSpellCheckToolStripMenuItem.Checked And Not noFarsi Then
                    FarsiSpellCheck()
                ElseIf EnglishSpellCheckToolStripMenuItem.Checked And noFarsi Then
                    EnglishSpellCheck()
                End If

            End If
        Catch ex As Exception
            MsgBox("Richtextbox1 Keyup:" & ex.Message)
        End Try
        ' Stored after every KeyUp, including a refused deletion, so the next big-deletion check
        ' compares against this text.
        TextAtLastKeyUp = RichTextBox1.Text
        RaiseEvent KyUp(sender, e)
    End Sub

    ''' <summary>
    ''' The background is reset to white so the editor looks inactive; GotFocus applies the chosen
    ''' colour again.
    ''' </summary>
    Private Sub RichTextBox1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.LostFocus
        RichTextBox1.BackColor = Color.White
        RaiseEvent LostFocs()
    End Sub
End Class
