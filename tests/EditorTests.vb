''' <summary>
''' The editor RTB inside the main window: its file, backup, search, insert and spell-check jobs.
''' </summary>
Public Class EditorTests
    Inherits ProgramTest

    ''' <summary>
    ''' The file is written with CR LF, but the editor holds LF only; appending clears
    ''' LastChangesSaved, and the Save item sets it again and records the path as rtbLastFile.
    ''' </summary>
    <Fact>
    Public Sub OpenAndSaveATranscript()
        Dim FileName As String = App.MediaDir & "\open.txt"
        File.WriteAllText(FileName, "first line" & vbCrLf & "second line")
        UI.Run(Sub()
                   Dim r As RTB = App.Editor()
                   r.OpenFile(FileName)
                   Assert.Equal("first line" & vbLf & "second line", r.RichTextBox1.Text)
                   r.RichTextBox1.AppendText(vbLf & "third line")
                   Assert.False(r.LastChangesSaved)
                   r.SaveToolStripMenuItem.PerformClick()
                   Assert.True(r.LastChangesSaved)
                   Assert.Equal(FileName, GetProperty(Pstr, "rtbLastFile"))
                   ' Opened and saved again, the CR LF line ends stay as they are.
                   r.OpenFile(FileName)
                   r.SaveFile()
               End Sub)
        ' Every break, the appended LF included, is expected on disk as CR LF.
        Assert.Equal("first line" & vbCrLf & "second line" & vbCrLf & "third line", File.ReadAllText(FileName))
    End Sub

    ''' <summary>
    ''' The loop runs once with each separator; the option is checked only around AutoSave and
    ''' unchecked again, so it is not left on for later tests.
    ''' </summary>
    <Fact>
    Public Sub AutoSaveWritesABackupBesideTheTranscript()
        ' The program's own paths use "\", those of the file dialogs "/".
        For Each Separator As String In {"\", "/"}
            Dim FileName As String = App.MediaDir & Separator & "backed.txt"
            File.WriteAllText(FileName, "old")
            UI.Run(Sub()
                       Dim r As RTB = App.Editor()
                       r.OpenFile(FileName)
                       r.RichTextBox1.Text = "kept in a backup"
                       r.AutoSaveevery5MinsToolStripMenuItem.Checked = True
                       r.AutoSave()
                       r.AutoSaveevery5MinsToolStripMenuItem.Checked = False
                   End Sub)
            Dim Backup As String = GetProperty(Pstr, "rtbLastTMPFile")
            ' The expected prefix is the transcript's folder, the separator it was given with,
            ' then "\backup2min\BKP", so the backup sits beside the transcript under either
            ' separator; the backup path must also appear in log.txt, and the transcript must
            ' still read "old".
            Assert.StartsWith(App.MediaDir & Separator & "\backup2min\BKP", Backup)
            Assert.Equal("kept in a backup", File.ReadAllText(Backup))
            Assert.Contains(Backup, File.ReadAllText(Path.Combine(App.BinDir, "log.txt")))
            Assert.Equal("old", File.ReadAllText(FileName))
        Next
        Assert.Empty(UI.Messages)
    End Sub

    <Fact>
    Public Sub ADocKeepsItsLinesAndBoldWhenOpenedAgain()
        Dim FileName As String = App.MediaDir & "\rich.doc"
        UI.Run(Sub()
                   Dim r As RTB = App.Editor()
                   r.RichTextBox1.Text = "first line" & vbLf & "bold line"
                   ' "first line" fills indexes 0 to 9 and the LF is 10, so Select(11, 4) is
                   ' "bold"; Select(0, 4) below is "firs", which must stay regular.
                   r.RichTextBox1.Select(11, 4)
                   r.RichTextBox1.SelectionFont = New Font(r.RichTextBox1.Font, FontStyle.Bold)
                   r.SaveFile(FileName)
                   r.RichTextBox1.Text = ""
                   r.OpenFile(FileName)
                   ' Mono's rich text reader ends the text with one more line break.
                   Assert.Equal("first line" & vbLf & "bold line", r.RichTextBox1.Text.TrimEnd(ChrW(10)))
                   r.RichTextBox1.Select(11, 4)
                   Assert.True(r.RichTextBox1.SelectionFont.Bold)
                   r.RichTextBox1.Select(0, 4)
                   Assert.False(r.RichTextBox1.SelectionFont.Bold)
               End Sub)
    End Sub

    <Fact>
    Public Sub FindAndFindNextSelectEachMatch()
        UI.Run(Sub()
                   Dim r As RTB = App.Editor()
                   r.RichTextBox1.Text = "one Two three two"
                   r.RichTextBox1.SelectionStart = 0
                   ' The queued answer is the search text; "TWO" finds "Two" at 4, length 3, so
                   ' the search ignores case.
                   UI.InputAnswers.Enqueue("TWO")
                   r.FindTool.PerformClick()
                   Assert.Equal(4, r.RichTextBox1.SelectionStart)
                   Assert.Equal(3, r.RichTextBox1.SelectionLength)
                   r.FindNextToolStripMenuItem.PerformClick()
                   ' "one Two three " is 14 characters, so the next match, "two", starts at 14; a
                   ' third search finds none.
                   Assert.Equal(14, r.RichTextBox1.SelectionStart)
                   r.FindNextToolStripMenuItem.PerformClick()
                   ' Only the failed search may give a message.
                   Assert.Equal({"Not Found"}, UI.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub WordCountIsInsertedAtTheCaret()
        UI.Run(Sub()
                   Dim r As RTB = App.Editor()
                   r.RichTextBox1.Text = "one  two" & vbLf & "three "
                   r.RichTextBox1.SelectionStart = r.RichTextBox1.TextLength
                   r.NumberOfWordsToolStripMenuItem.PerformClick()
                   ' Double and trailing spaces add no words: "one", "two" and "three" give 3, and
                   ' "Words: 3" follows the caret without a space.
                   Assert.Equal("one  two" & vbLf & "three Words: 3", r.RichTextBox1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub WordAnalyzerReportsAsManyWordsAsItsDictionaryHolds()
        Dim Folder As String = Path.Combine(App.MediaDir, "words")
        Directory.CreateDirectory(Folder)
        File.WriteAllText(Path.Combine(Folder, "one.txt"), "the cat and the dog" & vbCrLf & "a cat")
        File.WriteAllText(Path.Combine(Folder, "two.txt"), "the bird, and the fish fish fish.")
        UI.Run(Sub()
                   ' InitialFolder points the analyzer at the two files; they hold 7 words each
                   ' ("the cat and the dog a cat", "the bird and the fish fish fish"), 14 in all.
                   Pstr = SetProperty(Pstr, "InitialFolder", Folder)
                   App.Editor().WordAnalyzerToolStripMenuItem.PerformClick()
                   Dim w As frmWordAnalyzer = Global.EZTranscribe.My.MyProject.Forms.frmWordAnalyzer
                   w.btnWordCount.PerformClick()
                   w.btnWordAnalyzer.PerformClick()
                   ' A second click while it runs changes nothing.
                   w.btnWordAnalyzer.PerformClick()
                   ' The analyzer finishes after the click returns, so events are pumped until its
                   ' two messages are in; the second is its report.
                   Assert.True(PumpUntil(Function() UI.Messages.Count = 2))
                   w.Close()
               End Sub)
        Dim Words As Integer = File.ReadAllLines(Path.Combine(Folder, "000-AllDictionaries.txt")).Count(Function(l) l <> "")
        ' Without duplicates the words are the, cat, and, dog, a, bird and fish: 7, one non-empty
        ' line each.
        Assert.Equal(7, Words)
        Assert.Equal("Words before Starting: 14" & vbCrLf & "Words after removing duplicates: " & Words, UI.Messages(1))
    End Sub

    <Fact>
    Public Sub TimeInsertsShowThePositionAndTheDuration()
        UI.Run(Sub()
                   Dim f As Form1 = PlayerTests.Load("a.wav")
                   Dim r As RTB = App.Editor()
                   f.EzPl1.EzP1.CurPos = 45
                   r.CurrentTimeToolStripMenuItem.PerformClick()
                   r.TotalSecondsToolStrip.PerformClick()
                   r.Add1MinuteToTinyFilesToolStripMenuItem.Checked = False
                   r.TotalMinutesToolStrip.PerformClick()
                   r.Add1MinuteToTinyFilesToolStripMenuItem.Checked = True
                   r.TotalMinutesToolStrip.PerformClick()
                   ' a.wav lasts 60 s: position 45 gives [00:00:45], the total seconds [00:01:00],
                   ' the minutes [00:01] with (1min), and with the add-a-minute item checked
                   ' (2min).
                   Assert.Equal("[00:00:45][00:01:00][00:01] (1min)[00:01] (2min)", r.RichTextBox1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SpellCheckFlagsAnUnknownWordOnly()
        UI.Run(Sub()
                   Dim r As RTB = App.Editor()
                   r.EnglishSpellCheckToolStripMenuItem.Checked = True
                   r.LastMistake = ""
                   ' For each text the box is emptied and a key sent, then the text is set with
                   ' the caret at its end and a space typed; LastMistake, emptied first, must end
                   ' as "wrold", the one unknown word.
                   For Each Typed As String In {"hello world ", "hello wrold "}
                       r.RichTextBox1.Text = ""
                       UI.Key(r.RichTextBox1, Keys.A)
                       r.RichTextBox1.Text = Typed
                       r.RichTextBox1.SelectionStart = Typed.Length
                       UI.Key(r.RichTextBox1, Keys.Space)
                   Next
                   r.EnglishSpellCheckToolStripMenuItem.Checked = False
                   Assert.Equal("wrold", r.LastMistake)
               End Sub)
    End Sub
End Class
