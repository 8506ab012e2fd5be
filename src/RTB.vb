' Provides the editing logic of a transcript control built on a RichTextBox: key handlers that
' insert timestamps, speaker labels, random phrases and repeated lines at the caret, spell checks
' triggered by punctuation against in-memory dictionary strings, forward and backward search, and
' a price summary built from the media duration. Timing comes from GetTiming, which reads the
' player position, adds TimingDelay and formats it with SecToHMS. HandleInsertFunctions builds one
' rtbTiming per key and writes its Insertion into the text at the end. The language comes from
' rtbIsLang2 and is passed to GetMWord and RandomPhrase, which read labels and phrase lists
' through GetProperty. The spell checks store a miss in LastMistake and start BackgroundWorker2;
' AddToDictionary later appends LastMistake to both the new-words string and the dictionary
' string, and writes the new-words file.
Imports System.IO
Imports WMPLib

Partial Public Class RTB
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Seconds added to the player position in GetTiming before formatting, so every stamp is
    ''' shifted by the same amount.
    ''' </summary>
    Public TimingDelay As Integer
    ''' <summary>
    ''' The last word a spell check did not find; AddToDictionary adds it directly, or offers it as
    ''' the default in its prompt.
    ''' </summary>
    Public LastMistake As String
    ''' <summary>
    ''' Characters treated as word boundaries by both spell checks: a check runs only when the
    ''' character just typed is one of them, and the word runs back to the previous one.
    ''' </summary>
    Public Punctuations As String

    ''' <summary>
    ''' Its checked state puts timestamps on their own line in GetTiming, and changes what Ctrl+M,
    ''' Ctrl+digit and Shift+Enter insert.
    ''' </summary>
    Friend WithEvents ZalsatraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The transcript's file; "" until one is opened or saved.
    ''' </summary>
    Public rtbFileName As String = ""
    Public LastChangesSaved As Boolean = True
    Public LastChangesAutoSaved As Boolean = True
    Public PreventDeletingBigText As Boolean = True
    Private rtbText As String = ""
    ''' <summary>
    ''' The text as it stood at the end of the last KeyUp.
    ''' </summary>
    Private TextAtLastKeyUp As String = ""
    Private CurrentLan As String = ""
    Private PrevLan As String = ""
    ''' <summary>
    ''' The start, in seconds, of the last subtitle entry made.
    ''' </summary>
    Private sbPrevTime As Long
    Private tmpFile As String = ""
    Public MailFileName As String
    Public MailFilePath As String

    ''' <summary>
    ''' Eight characters, hours:minutes:seconds, so 3725 becomes "01:02:05".
    ''' </summary>
    Public Function SecToHMS(ByVal Sec As Long) As String
        ' Integer division by 3600 gives whole hours, the remainder divided by 60 gives minutes,
        ' and Mod 60 gives seconds; from 100 hours on, the hours print with more than two digits.
        Return Format(Sec \ 3600, "00") & ":" & Format((Sec Mod 3600) \ 60, "00") & ":" & Format(Sec Mod 60, "00")
    End Function

    ''' <summary>
    ''' Hours:minutes, so 3725 becomes "01:02".
    ''' </summary>
    Public Function SecToHM(ByVal Sec As Long) As String
        ' Seconds are dropped, not rounded: 3599 gives "00:59".
        Return Format(Sec \ 3600, "00") & ":" & Format((Sec Mod 3600) \ 60, "00")
    End Function

    ''' <summary>
    ''' Whole minutes, so 3725 becomes "62". With "Add 1 minute to Tiny Files" checked, a file under
    ''' an hour counts one minute more.
    ''' </summary>
    Public Function SecToM(ByVal Sec As Long) As String
        Dim M As Long = Sec \ 60
        ' Sec \ 60 truncates, so 89 seconds gives 1, or 2 with the option on; the extra minute
        ' applies to any length below 3600, zero included.
        If Add1MinuteToTinyFilesToolStripMenuItem.Checked And Sec < 3600 Then M += 1
        Return CStr(M)
    End Function

    ''' <summary>
    ''' Counts words as spaces plus one after normalising: line feeds become spaces, runs of spaces
    ''' collapse to one and the ends are trimmed, so "a  b" &amp; vbLf &amp; "c " becomes "a b c"
    ''' and gives 5 - 3 + 1 = 3; tabs and carriage returns do not separate words here.
    ''' </summary>
    Public Function WordCount(Txt As String) As Long

        Dim DoubleSpaceAt, LengthWithSpaces, LengthWithoutSpaces As Long

        Dim Str As String = Replace(Txt, vbLf, " ")

        DoubleSpaceAt = InStr(Str, "  ")
        ' Each Replace pass only halves a run of spaces, so the loop repeats until InStr finds no
        ' double space.
        Do Until DoubleSpaceAt = 0
            Str = Replace(Str, "  ", " ")
            DoubleSpaceAt = InStr(Str, "  ")
        Loop

        Str = Trim(Str)

        LengthWithSpaces = Len(Str)

        Str = Replace(Str, " ", "")

        LengthWithoutSpaces = Len(Str)

        ' Text that was empty, or only spaces and line feeds, has no characters left and counts as
        ' zero words rather than one.
        If Str = "" Then
            Return 0
        Else
            Return LengthWithSpaces - LengthWithoutSpaces + 1
        End If

    End Function


    ''' <summary>
    ''' The last four characters are taken as the extension including its dot: FileName loses them,
    ''' gets "B" and then those same four characters, and is appended to whatever PathFromFullPath
    ''' returns, so a name "a.txt" becomes "aB.txt".
    ''' </summary>
    Public Function AddBToFileName(abFileName As String)

        Dim Ext As String = Strings.Right(abFileName, 4)
        Dim FileName As String = FileFromFullPath(abFileName)
        Dim FilePath As String = PathFromFullPath(abFileName)
        FileName = Strings.Left(FileName, FileName.Length - 4) & "B" & Ext
        Return FilePath & FileName

    End Function
    ''' <summary>
    ''' Decides the language from the current keyboard layout name: a case-insensitive substring
    ''' match with Lang1 or with any entry of Lang1Alt gives False, and any other layout counts as
    ''' the second language.
    ''' </summary>
    Public Function rtbIsLang2() As Boolean

        Dim S1 As String = InputLanguage.CurrentInputLanguage.LayoutName
        If InStr(S1.ToLower, AvailableLangs.Lang1.ToLower) > 0 Then
            Return False
        End If

        For i = 0 To AvailableLangs.Lang1Alt.Length - 1
            If InStr(S1.ToLower, AvailableLangs.Lang1Alt(i).ToLower) > 0 Then
                Return False
            End If
        Next

        Return True

    End Function
    ''' <summary>
    ''' Builds a new rtbTiming on each call, so each key gets the player position at the moment it
    ''' is pressed; CurrentTime always carries brackets, while TimeStamp is the part that gets
    ''' inserted.
    ''' </summary>
    Public Function GetTiming() As rtbTiming

        Dim Tm As New rtbTiming

        ' With a position of 62.4 seconds and TimingDelay 3, the stamp reads [00:01:05].
        Tm.CurrentPosition = Form1.EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition + TimingDelay
        Tm.CurrentHMS = SecToHMS(Tm.CurrentPosition)
        Tm.CurrentTime = "[" & Tm.CurrentHMS & "]"
        Tm.TimeStamp = ""

        ' TimeStamp stays empty unless timing is on. With Zalsatra also on, the stamp gets its own line.
        If TimingToolStripMenuItem.CheckState = CheckState.Checked Then
            Tm.TimeStamp = Tm.CurrentTime
            If ZalsatraToolStripMenuItem.CheckState = CheckState.Checked Then
                Tm.TimeStamp = Tm.TimeStamp & vbLf
            End If
        End If

        ' A line break followed by "-- " starts a new dash line after a phrase insertion or on
        ' Shift+Enter.
        Tm.NewDashLine = vbLf & "-- "
        Tm.TotalDuration = Form1.EzPl1.EzP1.Duration
        Tm.TotalHMS = SecToHMS(Tm.TotalDuration)
        Return Tm

    End Function

    ''' <summary>
    ''' Builds a multi-line summary with the duration, the unit prices, the total, the total with
    ''' tax, the dates, and heading lines ending in the speaker label. T0 records the last step
    ''' reached, so the error box shows where the failure happened; after an exception the function
    ''' ends without a Return and gives Nothing.
    ''' </summary>
    Public Function Price() As String

        Dim Result As String
        Dim HourPrice As Double = 80000
        Dim StoredPrice As Object
        Dim Dates As RSDate
        Dim Minutes, Total, TotalWithTax As Integer
        Dim MinutePrice As Object
        Dim T0 As Integer
        Dim MWord As String


        Try

            T0 = 10

            ' A stored HourPrice replaces the default 80000 only when it is non-empty, shorter
            ' than eight characters and numeric.
            StoredPrice = GetProperty(mdlProperties.Pstr, "HourPrice")
            T0 = 20
            If StoredPrice <> "" Then
                T0 = 30
                If StoredPrice.ToString.Length < 8 Then
                    T0 = 40
                    If IsNumeric(StoredPrice) Then
                        HourPrice = CInt(StoredPrice)
                    End If
                End If
            End If

            T0 = 50

            ' Rounded to whole units: 80000 / 60 = 1333.3 shows as 1333.
            MinutePrice = Math.Round(HourPrice / 60, 0)
            Dim Seconds As Object = Form1.EzPl1.EzP1.Duration
            ' Minutes comes from SecToM, so the tiny-file option adds its extra minute to the
            ' billed total as well.
            Minutes = SecToM(Seconds)
            Total = HourPrice * Minutes / 60
            ' Dividing by 57 instead of 60 scales the total by 60/57, about 1.0526.
            TotalWithTax = HourPrice * Minutes / 57
            ' Rounds to the nearest 100. With HourPrice 80000 and 45 minutes, Total is 60000, and
            ' TotalWithTax is 80000*45/57 = 63157.9, stored as 63158 and rounded to 63200.
            Total = Math.Round(Total / 100, 0) * 100
            TotalWithTax = Math.Round(TotalWithTax / 100, 0) * 100

            T0 = 4
            ' The last line of the summary uses the label for the language of the current keyboard
            ' layout.
            MWord = GetMWord(rtbIsLang2)
            T0 = 5
            Dates = CalculateAllDates()
            Result = "مدت: (" & SecToHM(Seconds) & ") معادل " & SecToM(Seconds) & " دقیقه"
            Result = Result & vbCrLf & "مبلغ واحد: هر دقیقه " & MinutePrice & "هر ساعت " & HourPrice & "تومان" & vbCrLf & _
                  "مجموع مبلغ: " & Total & " تومان" & vbCrLf & _
                   "با 5% مالیات: " & TotalWithTax & vbCrLf & _
                  "تاریخ پیاده سازی: " & Dates.ShamsiDate & "(" & Dates.MiladiDate & ")" & vbCrLf & "پیاده ساز: " & vbCrLf & _
                  "ویراستار: " & vbCrLf & vbCrLf & "فهرست مطالب: " & vbCrLf & "الف) مقدمه" & vbCrLf & vbCrLf & _
                  "الف) مقدمه" & vbCrLf & MWord & ":"

            Return Result

        Catch ex As Exception
            MsgBox("Function Price error" & T0 & ": " & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Handles keys that act on the control rather than on the text: Escape closes, F12 saves as,
    ''' F6 closes and leaves study mode through Form1, and a letter typed with Caps Lock on plays a
    ''' sound when the beep option is checked. Setting the player URL is what plays the sound, and
    ''' any failure there is ignored.
    ''' </summary>
    Sub HandleNonTextualEvents(e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Escape
                CloseToolStripMenuItem.PerformClick()
            Case Keys.F12
                SaveAsToolStripMenuItem.PerformClick()
            Case Keys.F6
                CloseToolStripMenuItem.PerformClick()
                Form1.StudyMode(False)
            Case Keys.A To Keys.Z
                If BeepWhenCapslockIsOnToolStripMenuItem.Checked And My.Computer.Keyboard.CapsLock Then
                    Try
                        AxWindowsMediaPlayer1.URL = "sounds\newitem.wav"
                    Catch ex As Exception

                    End Try
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Returns the speaker label with a colon and space appended: a stored property M is used
    ''' first, with each "^p" turned into a line break; otherwise a fixed default is used, in the
    ''' second language when Farsi is True.
    ''' </summary>
    Function GetMWord(Optional Farsi As Boolean = False) As String

        Dim R As String = GetProperty(mdlProperties.Pstr, "M")

        If R = "" Then
            R = "M: "
            If Farsi Then
                R = "مجری: "
            End If
        Else
            R = Replace(R, "^p", vbCrLf)
            R = R & ": "
        End If

        Return R

    End Function
    ''' <summary>
    ''' Picks one phrase from the tab-separated list stored under "RandomPhrase", then the phrase
    ''' number, then a language digit of 1 or 2, so phrase 3 in the second language reads
    ''' RandomPhrase32. The phrase is returned after the speaker label and a space.
    ''' </summary>
    Function RandomPhrase(PhraseNumber As Integer, Optional IsFarsi As Boolean = False) As String

        Dim Index, L As Integer
        Dim Rs As String
        Dim LangDigit As Integer = 1
        If IsFarsi Then LangDigit = 2
        Try


            Dim V1 As String = GetMWord(IsFarsi)
            Dim S As String = GetProperty(mdlProperties.Pstr, "RandomPhrase" & PhraseNumber & LangDigit)
            Dim ArrStr() As String = Split(S, vbTab)
            L = ArrStr.Length

            If L = 0 Then
                Return ""
            ElseIf L = 1 Then
                ' A single entry needs no random pick.
                Return V1 & " " & ArrStr(0)
            End If

            ' The range 0 to 100 is cut into slices of 100 \ L: with L = 3 each slice is 33, and a
            ' roll of 99 gives Index 3, which the clamp below moves to the last entry, 2.
            Dim Mx As Integer = 100 \ L
            Dim D As Double = Rnd()
            D = D * 100

            Index = D \ Mx
            If Index > L - 1 Then Index = L - 1
            Rs = V1 & " " & ArrStr(Index)

        Catch e As Exception
            MsgBox(e.Message)
        End Try

        Return Rs

    End Function
    ''' <summary>
    ''' Turns Ctrl and Shift key combinations into text inserted at the caret. Most branches only
    ''' fill Tm.Insertion, while the repeat and respondent-count digit branches write the text
    ''' themselves, suppress the key and return early.
    ''' </summary>
    Sub HandleInsertFunctions(e As KeyEventArgs)

        Dim V1, V2 As String
        Dim IsFarsi As Boolean
        ' Timing is read once at the start, so every insertion from this key uses the same
        ' position.
        Dim Tm As rtbTiming = GetTiming()

        With RichTextBox1
            Dim Voice As String
            Dim X, Y, Z As Integer
            Dim S As String
            Dim N As Integer
            IsFarsi = rtbIsLang2()
            If e.Control Then 'All ctrl primary insertions
                V1 = GetMWord(IsFarsi)
                Select Case e.KeyCode

                    Case Keys.M
                        ' In subtitle mode Subtitle runs first, and the label follows the stamp
                        ' without blank lines.
                        If SubTitleWithCtrlGToolStripMenuItem.Checked Then
                            Subtitle()
                            Tm.Insertion = Tm.TimeStamp & V1
                        Else
                            ' Without Zalsatra, or with Zalsatra but timing off, the label starts
                            ' a new paragraph after a blank line; with both on, a single line
                            ' break and a fixed label are used instead.
                            If ZalsatraToolStripMenuItem.CheckState = CheckState.Unchecked Then
                                Tm.Insertion = vbLf & vbLf & Tm.TimeStamp & V1
                            Else
                                If TimingToolStripMenuItem.CheckState = CheckState.Unchecked Then
                                    Tm.Insertion = vbLf & vbLf & Tm.TimeStamp & V1
                                Else
                                    Tm.Insertion = vbLf & Tm.TimeStamp & "Omid: "
                                End If

                            End If

                        End If

                    Case Keys.D 'D
                        ' Ctrl+D, Ctrl+W and Ctrl+H insert phrase lists 1, 2 and 3 after a blank
                        ' line and follow them with a dash line; Ctrl+Shift+W inserts the word
                        ' count of the whole text instead.
                        Tm.Insertion = vbLf & vbLf & Tm.TimeStamp & RandomPhrase(1, IsFarsi) & Tm.NewDashLine
                    Case Keys.W 'W
                        If e.Shift Then 'word count
                            Tm.Insertion = "Words: " & WordCount(RichTextBox1.Text)
                        Else
                            Tm.Insertion = vbLf & vbLf & Tm.TimeStamp & RandomPhrase(2, IsFarsi) & Tm.NewDashLine
                        End If
                    Case Keys.H
                        Tm.Insertion = vbLf & vbLf & Tm.TimeStamp & RandomPhrase(3, IsFarsi) & Tm.NewDashLine
                    Case Keys.D0 To Keys.D9 'Voice responde or shows repeat generator
                        ' Ctrl+Shift+digit returns before anything is built, so the key reaches
                        ' the control unchanged.
                        If e.Shift Then
                            Exit Sub
                        End If
                        ' This gives the digit itself, 0 to 9.
                        N = e.KeyCode - Keys.D0
                        ' With Zalsatra on, the digit picks a speaker label: a stored Voice
                        ' property if one exists, otherwise a generic label with the shifted
                        ' number.
                        If ZalsatraToolStripMenuItem.CheckState = CheckState.Checked Then 'show voice
                            V2 = "Voice"
                            If IsFarsi Then
                                V2 = "ن"
                            End If

                            ' The digit is shifted by VoiceNumberShift before the lookup, so with
                            ' VoiceNumberShift = 10 the 3 key reads property Voice13 and labels the
                            ' speaker 13.
                            Voice = GetProperty(mdlProperties.Pstr, "Voice" & N + VoiceNumberShift)
                            If Voice = "" Then
                                Tm.Insertion = vbLf & Tm.TimeStamp & V2 & N + VoiceNumberShift & ": "
                            Else
                                Voice = Replace(Voice, "^p", vbLf)
                                Tm.Insertion = vbLf & Tm.TimeStamp & Voice & ": "
                            End If

                        ElseIf RepeatToolStripMenuItem.CheckState = CheckState.Checked Then ' repeat generator

                            ' In repeat mode, digit N copies the text of the current line before
                            ' the caret N-1 more times, each on a new line; 0 and 1 fall through
                            ' with an empty Insertion and do nothing.
                            If N < 2 Then
                            Else

                                ' InStrRev gives the 1-based position of the last line feed before
                                ' the caret, which is also the 0-based index just after it, so the
                                ' selection takes the line without its break. With no earlier
                                ' break, X is 0 and the line is taken from the start. For text
                                ' "ab", line feed, "cd" with the caret at 5, X = 3, Y = 2 and S =
                                ' "cd".
                                X = InStrRev(.Text.Substring(0, .SelectionStart), vbLf)
                                Y = .SelectionStart - X
                                Z = .SelectionStart
                                .SelectionStart = X
                                .SelectionLength = Y
                                S = .SelectedText
                                ' The caret goes back to where it was, and each loop pass inserts
                                ' a line break and the copy there, leaving the caret after the
                                ' inserted text.
                                .SelectionStart = Z
                                .SelectionLength = 0
                                For i As Integer = 1 To N - 1
                                    .SelectedText = vbLf & S
                                Next i

                                e.SuppressKeyPress = True

                                Exit Sub

                            End If

                        Else ' Only insert Number (n responde)
                            ' With neither mode on, the digit inserts a respondent count, singular
                            ' only for 1, or a fixed second-language word when that layout is
                            ' active.
                            V1 = " respondents)"
                            If e.KeyCode = Keys.D1 Then
                                V1 = " respondent)"
                            End If
                            If IsFarsi Then
                                V1 = " نفر)"
                            End If
                            Me.RichTextBox1.SelectedText = "(" & N & V1
                            e.SuppressKeyPress = True
                            Exit Sub
                        End If
                End Select

            ElseIf e.Shift Then 'Shift enter
                Select Case e.KeyCode
                    Case Keys.Enter
                        ' Shift+Enter opens a dash line, unless Zalsatra is on and a timestamp
                        ' exists; in that case it starts a stamped line with a fixed label.
                        If ZalsatraToolStripMenuItem.CheckState = CheckState.Unchecked Or Tm.TimeStamp = "" Then
                            Tm.Insertion = Tm.NewDashLine
                        Else
                            Tm.Insertion = vbLf & Tm.TimeStamp & "Rahimi: "
                        End If

                End Select
            End If

            ' Each branch above only sets Insertion; the text is inserted and the key suppressed here
            ' only when something was built.
            If Tm.Insertion <> "" Then
                e.SuppressKeyPress = True
                .SelectedText = Tm.Insertion
            End If

        End With

    End Sub
    ''' <summary>
    ''' Adds a word to the in-memory dictionary of its language and saves that language's new-words
    ''' list. The language is decided by the first character only: an ASCII letter A to Z or a to z
    ''' selects the first language, and anything else selects the second. Each entry has the form
    ''' line feed, word, carriage return, which is the form the spell checks search for, so the word
    ''' is accepted at once without reloading.
    ''' </summary>
    Public Sub AddToDictionary(Optional Ask As Boolean = False)

        Dim NewWord As String
        Dim Character As Integer
        Dim IsEnglish As Boolean

        If Ask Then
            NewWord = InputBox("Enter the new word to add to Dictionary: ", "New RichTextBoxWordPunctuations For Farsi Dictionary", LastMistake)
            Refresh2()
        Else
            NewWord = LastMistake
        End If

        If NewWord <> "" Then

            Character = Asc(NewWord)

            IsEnglish = False
            If Character > 96 And Character < 123 Then
                IsEnglish = True
            ElseIf Character > 64 And Character < 91 Then
                IsEnglish = True
            End If

            If IsEnglish Then 'English
                RequiredSpellFiles.Lang1NewWordsString = RequiredSpellFiles.Lang1NewWordsString & vbLf & NewWord & vbCr
                RequiredSpellFiles.strLang1Dictionaries = RequiredSpellFiles.strLang1Dictionaries & vbLf & NewWord & vbCr
                Try
                    File.WriteAllText(RequiredSpellFiles.Lan1NewWordsFile, RequiredSpellFiles.Lang1NewWordsString)
                    ' Setting the URL plays a sound that confirms the write.
                    AxWindowsMediaPlayer1.URL = "complete.wav"
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            Else 'Farsi
                RequiredSpellFiles.Lang2NewWordsString = RequiredSpellFiles.Lang2NewWordsString & vbLf & NewWord & vbCr
                RequiredSpellFiles.strLang2Dictionaries = RequiredSpellFiles.strLang2Dictionaries & vbLf & NewWord & vbCr
                Try
                    File.WriteAllText(RequiredSpellFiles.Lan2NewWordsFile, RequiredSpellFiles.Lang2NewWordsString)
                    AxWindowsMediaPlayer1.URL = "complete.wav"
                Catch ex As Exception
                    MsgBox(ex.Message)
                    Refresh2()
                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Search term for SearchString and SearchStringRev; both compare it against a lowercased copy
    ''' of the text.
    ''' </summary>
    Public FindString As String

    Sub SearchString()
        Dim S As String

        If FindString = "" Then Exit Sub

        S = RichTextBox1.Text.ToLower
        ' InStr is 1-based, so selection start plus length plus one is the character just after
        ' the selection, and a match at FoundAt becomes selection start FoundAt - 1. A selection
        ' at 4 of length 3 searches from position 8, which is index 7.
        Dim StartAt As Integer = RichTextBox1.SelectionStart + RichTextBox1.SelectionLength + 1
        Dim FoundAt As Integer = InStr(StartAt, S, FindString)
        If FoundAt < 1 Then
            MsgBox("Not Found")
            Refresh2()
        Else
            If FoundAt >= 1 Then
                RichTextBox1.SelectionStart = FoundAt - 1
            End If

            RichTextBox1.SelectionLength = FindString.Length
        End If

    End Sub

    Sub SearchStringRev()

        Dim S As String

        If FindString = "" Then Exit Sub

        S = RichTextBox1.Text.ToLower
        ' InStrRev limited to the selection start finds only matches lying wholly before the
        ' selection; when the selection starts at 0 or 1, the search is skipped.
        Dim StartAt As Integer = RichTextBox1.SelectionStart
        If StartAt < 2 Then Exit Sub
        Dim FoundAt As Integer = InStrRev(S, FindString, StartAt)
        If FoundAt < 1 Then
            MsgBox("Not Found")
            Refresh2()
        Else
            If FoundAt >= 1 Then
                RichTextBox1.SelectionStart = FoundAt - 1
            End If
            RichTextBox1.SelectionLength = FindString.Length
        End If

    End Sub

    Public Event LostFocs As LostFocsEventHandler

    ''' <summary>
    ''' Checks the word that a just-typed punctuation mark closes. It scans back to the previous
    ''' mark, takes the text between the two, and stops if that text is empty or holds a digit. It
    ''' strips diacritics, then looks for the word as line feed + word + tab in the find list, as
    ''' line feed + word + carriage return in the dictionaries, or after a zero-width non-joiner.
    ''' Only a miss sets LastMistake and starts BackgroundWorker2, and every exception, including
    ''' one from a busy worker, is swallowed.
    ''' </summary>
    Sub FarsiSpellCheck()

        Dim MarkPos, CaretPos As Long
        Dim AllText, TypedChar, PrevChar, Word, FindEntry, DictionaryEntry, JoinedEntry As String
        Dim Digit As Object

        Try
            CaretPos = RichTextBox1.SelectionStart
            AllText = RichTextBox1.Text
            ' Mid is 1-based, so position CaretPos is the character just before the caret, the one
            ' just typed. A check only runs when that character is a punctuation mark.
            TypedChar = Mid(AllText, CaretPos, 1)
            If InStr(Punctuations, TypedChar) > 0 And CaretPos > 2 Then


                For i = CaretPos - 1 To 1 Step -1
                    PrevChar = Mid(AllText, i, 1)

                    If InStr(Punctuations, PrevChar) > 0 Then

                        MarkPos = i
                        ' Two marks in a row leave no word, so nothing is checked.
                        If CaretPos - MarkPos <= 1 Then Exit Sub
                        Word = Mid(AllText, MarkPos + 1, CaretPos - MarkPos - 1)

                        ' InStr converts each digit 0 to 9 to text, so a word holding any ASCII
                        ' digit is skipped.
                        For Digit = 0 To 9
                            If InStr(Word, Digit) > 0 Then

                                Exit Sub
                            End If
                        Next

                        ' Diacritics are removed so that a vowel-marked spelling matches its plain
                        ' dictionary entry.
                        Word = Replace(Word, "َ", "")
                        Word = Replace(Word, "ُ", "")
                        Word = Replace(Word, "ِ", "")
                        Word = Replace(Word, "ّ", "")
                        Word = Replace(Word, "ً", "")
                        Word = Replace(Word, "ٌ", "")
                        Word = Replace(Word, "ٍ", "")

                        ' The line feed before the word and the tab or carriage return after it
                        ' tie the match to a whole entry, so a word is not accepted just for being
                        ' part of a longer one.
                        FindEntry = vbLf & Word & vbTab
                        DictionaryEntry = vbLf & Word & vbCr
                        ' This also accepts the word where it follows a zero-width non-joiner
                        ' inside a dictionary entry.
                        JoinedEntry = ChrW(&H200C) & Word & vbCr

                        If IsNumeric(Word) Then

                        ElseIf InStr(RequiredSpellFiles.Lang2FindString, FindEntry) > 0 Then
                        ElseIf InStr(RequiredSpellFiles.strLang2Dictionaries, DictionaryEntry) > 0 Then
                        ElseIf InStr(RequiredSpellFiles.strLang2Dictionaries, JoinedEntry) > 0 Then 'ZWNJ

                        Else
                            Try
                                LastMistake = Word
                                BackgroundWorker2.RunWorkerAsync()
                            Catch ex As Exception

                            End Try
                        End If

                        ' Only the nearest preceding mark counts; the method returns after
                        ' checking one word.
                        Exit Sub
                    End If

                Next i

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the same scan as FarsiSpellCheck for the first language, with three differences: the
    ''' word is lowercased, no diacritics are stripped, and there is no zero-width non-joiner match.
    ''' </summary>
    Sub EnglishSpellCheck()

        Dim MarkPos, CaretPos As Long
        Dim AllText, TypedChar, PrevChar, Word, FindEntry, DictionaryEntry As String
        Dim Digit As Object

        Try
            CaretPos = RichTextBox1.SelectionStart
            AllText = RichTextBox1.Text
            TypedChar = Mid(AllText, CaretPos, 1)
            If InStr(Punctuations, TypedChar) > 0 And CaretPos > 2 Then


                ' If "." and the space are both in Punctuations, text " sal." with the caret at 5
                ' has "." typed at position 5, the loop finds the space at 1, and Word is
                ' Mid(text, 2, 3) = "sal".
                For i = CaretPos - 1 To 1 Step -1
                    PrevChar = Mid(AllText, i, 1)

                    If InStr(Punctuations, PrevChar) > 0 Then

                        MarkPos = i
                        If CaretPos - MarkPos <= 1 Then Exit Sub
                        Word = Mid(AllText, MarkPos + 1, CaretPos - MarkPos - 1)
                        ' After lowercasing, only lowercase dictionary entries can match.
                        Word = Word.ToLower

                        For Digit = 0 To 9
                            If InStr(Word, Digit) > 0 Then
                                Exit Sub
                            End If
                        Next

                        FindEntry = vbLf & Word & vbTab
                        DictionaryEntry = vbLf & Word & vbCr

                        If IsNumeric(Word) Then
                        ElseIf InStr(RequiredSpellFiles.Lang1FindString, FindEntry) > 0 Then
                        ElseIf InStr(RequiredSpellFiles.strLang1Dictionaries, DictionaryEntry) > 0 Then

                        Else
                            Try
                                LastMistake = Word
                                BackgroundWorker2.RunWorkerAsync()
                            Catch ex As Exception

                            End Try
                        End If

                        Exit Sub
                    End If

                Next i

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Colours the button orange when T is True and lime otherwise.
    ''' </summary>
    Sub OrangeButton(B As Button, T As Boolean)
        If T Then
            B.BackColor = Color.Orange
        Else
            B.BackColor = Color.Lime
        End If
    End Sub

    ''' <summary>
    ''' Offset added to the digit of Ctrl+digit when choosing a speaker label in
    ''' HandleInsertFunctions.
    ''' </summary>
    Public VoiceNumberShift As Long
End Class
