' Builds word lists from a folder of text files, keeping each word only the first time it appears.
' The word count button reads every file in FileListBox1, cleans it, and stores the texts and
' counts in WordsArray. The analyzer button must come after it, because the background worker
' reads WordsArray.FileString. DoWork runs RemoveDuplicates twice per file against a growing
' AllWords string and writes a numbered output file per file, plus one file with all words. Timer1
' reads FileIndex and WordsArray.NewWords to show progress, and RunWorkerCompleted stops it and
' reports the final count.
Imports Microsoft.VisualBasic.FileIO
Imports System.Management
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility.VB6

Public Class frmWordAnalyzer
    ' This form removes duplicate words.

#Region "Declarations"
    ''' <summary>
    ''' Arrays at the same index describe the same file, in FileListBox1 order. TotalWords is set by
    ''' the word count. NewWords is counted up by RemoveDuplicates during the analysis.
    ''' </summary>
    Structure FileWords
        Dim FilePathAndName() As String
        Dim FileString() As String
        Dim FileStringWithoutNF() As String
        Dim WordsNumber() As Long
        Dim TotalWords As Long
        Dim NewWords As Long
    End Structure
    ''' <summary>
    ''' Shared between the UI thread and the background worker: btnWordCount_Click fills it, DoWork
    ''' reads it and raises NewWords, and Timer1_Tick reads it for display.
    ''' </summary>
    Dim WordsArray As FileWords
    ''' <summary>
    ''' Output folder for the numbered word files and 000-AllDictionaries.txt, set on load from the
    ''' saved setting or by browsing.
    ''' </summary>
    Public FolderPath As String
    Public FileIndex As Integer
    Public FinalString As String
#End Region

#Region "Text Manipulation Functions"
    ''' <summary>
    ''' Returns the distinct words of TXT that are not in ReferenceTxt, each preceded by vbCrLf, in
    ''' first-seen order, and adds one to WordsArray.NewWords per word returned. Words are taken one
    ''' at a time off the front of strLine. Example: TXT "a b a c" with reference "b" gives vbCrLf +
    ''' "a" + vbCrLf + "c".
    ''' </summary>
    Function RemoveDuplicates(ByVal TXT As String, Optional ByVal ReferenceTxt As String = "") As String
        ' Remove duplicate words
        Dim NewTxt As String
        Dim i As Object
        Try
            If TXT = "" Then Return ""
            If TXT.Length < 1 Then Return ""

            Dim strLine As String = RemovePunctuations(TXT)
            If strLine.Length < 1 Then Return ""
            Dim strTemp As String
            Dim strWord As String
            Dim intFoundAt As Integer

            strTemp = RemovePunctuations(ReferenceTxt)
            ' Padding the reference with spaces lets the whole-word test match its first and last
            ' words too.
            strTemp = " " + strTemp + " "

            intFoundAt = 1
            ' Stops once a single character is left, which is the leading space that remains after
            ' the last word is cut off.
            While strLine.Length > 1
                strLine = Trim(strLine) + " "
                intFoundAt = InStr(strLine, " ")
                If intFoundAt < 1 Then
                    NewTxt += vbCrLf + strLine
                    Exit While
                End If

                ' The word is the text up to the first space, trimmed. The line is cut by the
                ' word's length, so it keeps its leading space, which the " word " matches below
                ' need.
                strWord = Microsoft.VisualBasic.Left(strLine, intFoundAt)
                strWord = Trim(strWord)
                strLine = Microsoft.VisualBasic.Mid(strLine, strWord.Length + 1)
                ' Spaces on both sides make this a whole-word test, so "ab" is not found inside
                ' "cab".
                If InStr(strTemp, " " + strWord + " ") = 0 Then
                    NewTxt += vbCrLf + strWord
                    WordsArray.NewWords += 1
                End If
                ' Removes the later copies of this word from the rest of the line, so each call
                ' lists a word at most once. Copies in a row share their spaces, and one pass
                ' takes only every other one, so it repeats.
                Do While InStr(strLine, " " + strWord + " ") > 0
                    strLine = Replace(strLine, " " + strWord + " ", " ")
                Loop
            End While

        Catch ex As Exception
            MsgBox("Remove Duplicates: Error Number: " & i & ex.Message)
        End Try
        Return NewTxt
    End Function

    ''' <summary>
    ''' Turns line breaks, tabs, each entry of RequiredSpellFiles.PunctuationsArray, the digits 0-9
    ''' and the Persian digits into spaces, then collapses runs of spaces. A single leading or
    ''' trailing space can remain. On error it shows a message and returns the text as changed so
    ''' far.
    ''' </summary>
    Function RemovePunctuations(ByVal TXT As String) As String
        Dim NewTxt As String = TXT
        Try
            NewTxt = Replace(NewTxt, vbLf, " ")
            NewTxt = Replace(NewTxt, vbCr, " ")
            NewTxt = Replace(NewTxt, vbTab, " ")

            For i = 0 To RequiredSpellFiles.PunctuationsArray.Length - 1
                NewTxt = Replace(NewTxt, Trim(RequiredSpellFiles.PunctuationsArray(i)), " ")
            Next
            ' Remove numbers
            For i = 0 To 9
                ' Replace turns the integer i into its digit string.
                NewTxt = Replace(NewTxt, i, " ")
            Next
            Dim P() As String = {"۰", "۱", "۲", "۳", "۴", "۵", "۶", "۷", "۸", "۹"}
            For i = 0 To 9
                NewTxt = Replace(NewTxt, P(i), " ")
            Next

            ' Remove extra spaces
            Do While InStr(NewTxt, "  ") > 0
                NewTxt = Replace(NewTxt, "  ", " ")
            Loop
        Catch ex As Exception
            MsgBox("Function Remove Punctuations: " + ex.Message)
        End Try
        Return NewTxt
    End Function

    ''' <summary>
    ''' Each Chr(157) becomes a space, so words joined by it split into separate words for the
    ''' second RemoveDuplicates pass in DoWork.
    ''' </summary>
    Function RemoveNF(ByVal TXT As String) As String
        ' This function removes all NF characters from text files.
        Dim NewTxt As String = Replace(TXT, Chr(157), " ")


        Return NewTxt
    End Function

    ''' <summary>
    ''' Merges doubled Chr(157) and removes the spaces next to it. Then it deletes Chr(157) after
    ''' any letter in H. The pair replace is a single pass, so a run of four becomes two. Spaces are
    ''' removed first, so a letter in H followed by a space and Chr(157) also loses the Chr(157).
    ''' </summary>
    Function CorrectRedundantNF(ByVal TXT As String) As String
        Dim newTxt As String = TXT

        newTxt = Replace(newTxt, Chr(157) + Chr(157), Chr(157))
        newTxt = Replace(newTxt, Chr(157) + " ", Chr(157))
        newTxt = Replace(newTxt, " " + Chr(157), Chr(157))

        ' Correct ezafeh errors
        Dim H() As String = {"ا", "د", "ذ", "ر", "ز", "ژ", "و"}
        Dim K As Object
        For K = 0 To H.Length - 1
            newTxt = Replace(newTxt, H(K) + Chr(157), H(K))
        Next
        Return newTxt
    End Function
#End Region

#Region "Form Buttons"
    ''' <summary>
    ''' The chosen folder goes to the list box, the text box and FolderPath. It is saved as
    ''' InitialFolder in Pstr, which frmWordAnalyzer_Load reads back.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim i As Integer
        Try
            If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                tbFolder.Text = FolderBrowserDialog1.SelectedPath
                FileListBox1.Path = FolderBrowserDialog1.SelectedPath
                FolderPath = FolderBrowserDialog1.SelectedPath
                ' Save this setting
                Pstr = SetProperty(Pstr, "InitialFolder", FileListBox1.Path, True)
                Dim FilesNumber As Integer = FileListBox1.Items.Count
                lblNumberOfFiles.Text = "Files: " & FilesNumber
            End If
        Catch ex As Exception
            MsgBox("Browse Folder: " & i & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The saved folder is restored only if it still exists. Otherwise the controls keep their
    ''' design-time values.
    ''' </summary>
    Private Sub frmWordAnalyzer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim InitialFolderPath As String
        Try
            InitialFolderPath = GetProperty(Pstr, "InitialFolder")
            If Directory.Exists(InitialFolderPath) Then
                FolderBrowserDialog1.SelectedPath = InitialFolderPath
                FileListBox1.Path = InitialFolderPath
                tbFolder.Text = InitialFolderPath
                FolderPath = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
            MsgBox("frmWordAnalyzer Load Event:" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Selects each list entry in turn to read its FileName, loads the file, cleans it and counts
    ''' its words with Form1.EzPl1.Rtb1.WordCount. The arrays are local and are assigned to
    ''' WordsArray only after every file has been read.
    ''' </summary>
    Private Sub btnWordCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWordCount.Click
        Dim i As Object
        Try
            Dim FilesNumber As Integer = FileListBox1.Items.Count
            If FilesNumber > 0 Then

                Dim FileStr(FilesNumber - 1) As String
                Dim FileStrNF(FilesNumber - 1) As String
                Dim WordsCount(FilesNumber - 1) As Long
                Dim FilePath(FilesNumber - 1) As String

                Dim TotalWords As Long
                For i = 0 To FilesNumber - 1
                    FileListBox1.SelectedIndex = i
                    ' Path
                    FilePath(i) = FileListBox1.Path + "\" + FileListBox1.FileName
                    ' String
                    FileStr(i) = System.IO.File.ReadAllText(FilePath(i))

                    ' NF spacing is fixed on the raw text, before punctuation is turned into
                    ' spaces.
                    FileStr(i) = CorrectRedundantNF(FileStr(i))
                    FileStr(i) = RemovePunctuations(FileStr(i))
                    ' Create the String without the NF characters
                    FileStrNF(i) = RemoveNF(FileStr(i))
                    ' Word Count
                    WordsCount(i) = Form1.EzPl1.Rtb1.WordCount(FileStr(i))
                    TotalWords += WordsCount(i)

                    ' The bar and sound update every fifth file. Example: file index 10 of 40
                    ' shows 25%.
                    If (i Mod 5 = 0) Then
                        AxWindowsMediaPlayer1.URL = "group.wav"
                        ProgressBar1.Value = (i / FilesNumber) * 100
                    End If

                Next
                WordsArray.FileString = FileStr
                WordsArray.FileStringWithoutNF = FileStrNF
                WordsArray.WordsNumber = WordsCount
                WordsArray.TotalWords = TotalWords
                WordsArray.FilePathAndName = FilePath
                AxWindowsMediaPlayer1.URL = "\sounds\complete.wav"
                MsgBox("Total Words" & TotalWords)
                lblWords.Text = "Words: " & TotalWords

            End If
        Catch ex As Exception
            MsgBox("Word Count: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The worker reads the WordsArray that btnWordCount_Click filled. Timer1 shows progress while
    ''' it runs, and RunWorkerCompleted turns the timer off.
    ''' </summary>
    Private Sub btnWordAnalyzerr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWordAnalyzer.Click
        Dim FilesNumber As Integer = FileListBox1.Items.Count
        ' A click while the analysis runs does nothing.
        If BackgroundWorker1.IsBusy Then Exit Sub
        If FilesNumber > 0 Then
            Timer1.Enabled = True
            BackgroundWorker1.RunWorkerAsync()
        Else
            MsgBox("The file list is empty")
        End If
    End Sub

#End Region

#Region "Other declarations or events"
    Private Sub FileListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FileListBox1.KeyDown
        If e.KeyCode = Keys.F1 Then
            MsgBox(FileListBox1.Path)
        ElseIf e.KeyCode = Keys.F2 Then
            ' load the file
            Try
                Dim strFilePath As String = FileListBox1.Path + "\" + FileListBox1.FileName
                Dim strFileText As String = System.IO.File.ReadAllText(strFilePath)
                MsgBox(strFileText.Length)
                RichTextBox1.Text = strFileText
            Catch ex As Exception
                MsgBox("Load File: " + ex.Message)
            End Try

        End If
    End Sub

#End Region

#Region "Background Worker"
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim R1, R2 As String
        Dim AllWords As String
        Try
            WordsArray.NewWords = 0
            ' FileIndex is a form field so Timer1_Tick can read which file is being processed.
            For FileIndex = 0 To WordsArray.FileString.Length - 1
                Dim i As Integer = FileIndex
                ' A file that reads as empty gets no output file. The next file's number still
                ' follows its list position.
                If WordsArray.FileString(i) <> "" Then
                    ' AllWords holds every word already written, so a word is listed only for the
                    ' first file that has it.
                    R1 = RemoveDuplicates(WordsArray.FileString(i), AllWords)
                    AllWords += R1
                    ' R1 is already in AllWords here, so R2 adds only the parts of NF-joined words
                    ' that were not seen as whole words.
                    R2 = RemoveDuplicates(WordsArray.FileStringWithoutNF(i), AllWords)
                    AllWords += R2

                    ' Change the format of i and then add to it the file name. The name will be stored in strFilePath1
                    Dim FileNumber As Integer = i + 1
                    Dim Prefix As String
                    If FileNumber < 10 Then
                        Prefix = "00" & FileNumber & "-"
                    ElseIf FileNumber < 100 Then
                        Prefix = "0" & FileNumber & "-"
                    Else
                        Prefix = FileNumber & "-"
                    End If
                    Dim ShortName As String
                    Dim strFilePath1 As String = WordsArray.FilePathAndName(i)
                    ShortName = FileFromFullPath(strFilePath1)
                    strFilePath1 = FolderPath + "\" + Prefix + ShortName

                    ' A file whose words were all seen before writes nothing.
                    If Not R1 = "" Or Not R2 = "" Then
                        File.WriteAllText(strFilePath1, R1 + R2)
                    End If
                End If
            Next
            ' A single pass. The result also goes to 000-AllDictionaries.txt and to FinalString
            ' for RunWorkerCompleted.
            AllWords = Replace(AllWords, vbCrLf + vbCrLf, vbCrLf)
            File.WriteAllText(FolderPath + "\000-AllDictionaries.txt", AllWords)
            FinalString = AllWords
        Catch ex As Exception
            MsgBox("Analyze Words:" + ex.Message)
            ' Handed on as the run's error, so no results are reported for it.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread while the worker changes FileIndex and NewWords. Any error is
    ''' swallowed, so a failed tick just skips one update.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim i, Percent As Integer
        Try
            lblWords.Text = WordsArray.NewWords & " words extracted from " & WordsArray.TotalWords
            i = FileIndex
            If i > 0 Then i -= 1
            ' FileIndex points at the file still in progress. Example: FileIndex = 5 of 20 files
            ' gives 4 / 20 * 100 = 20%.
            Percent = i / FileListBox1.Items.Count * 100
            lblProgress.Text = Percent & "%"
            ProgressBar1.Value = Percent
            tbProgress.Text = WordsArray.NewWords & " words extracted from " & WordsArray.TotalWords & " " & Percent & "%"
            tbProgress.SelectionStart = 0
            tbProgress.SelectionLength = tbProgress.Text.Length
            AxWindowsMediaPlayer1.URL = "group.wav"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The timer stops first, so no tick follows the run. On error the message was already shown in
    ''' DoWork. Otherwise the words in FinalString are counted with carriage returns removed, so
    ''' line feeds separate them.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Timer1.Enabled = False
        If e.Error IsNot Nothing Then Exit Sub
        AxWindowsMediaPlayer1.URL = "\sounds\complete.wav"
        Dim T As Integer = Form1.EzPl1.Rtb1.WordCount(Replace(FinalString, vbCr, ""))
        MsgBox("Words before Starting: " & WordsArray.TotalWords & vbCrLf & "Words after removing duplicates: " & T)

    End Sub

#End Region

End Class
