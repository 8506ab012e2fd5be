' Provides the editor control's periodic backup routine and the handlers behind its menu items.
' AutoSave copies the open document into up to three nested backup folders, using rolling counters
' and a name list kept in log.txt next to the executable, and prunes old copies. It also records
' the media player position in the shared settings string mdlProperties.Pstr. The timer, the
' visibility handler and the auto-save menu item decide when AutoSave runs. The other handlers
' open and save files, persist menu choices into Pstr, keep paired menu items consistent, and
' mirror playback options onto the player panel's checkboxes.
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic
Imports io = System.IO
Imports System.Text.RegularExpressions
Partial Public Class RTB
    Inherits UserControl

    ''' <summary>
    ''' Does nothing unless the auto-save menu item is checked and a document name is set. Any
    ''' exception, such as a missing log.txt, is caught and shown in a message box, and in that case
    ''' the timer is not switched off.
    ''' </summary>
    Public Sub AutoSave()
        Try


            If AutoSaveevery5MinsToolStripMenuItem.Checked = True Then
                If rtbFileName <> "" Then


                    ' This value is computed here but not read again in this method.
                    Dim ext As String = Strings.Right(rtbFileName, 4)
                    Dim LogPath = My.Application.Info.DirectoryPath + "\log.txt"
                    Dim PropertiesText As String = System.IO.File.ReadAllText(LogPath)

                    ' Trims the log once it exceeds 100000 characters by keeping its first 2000
                    ' characters and everything from position 50000 onward. For example, a
                    ' 120000-character log becomes 2000 + 2 (the line break) + 70001 = 72003
                    ' characters. This keeps the head of the log, where the counters may sit, and
                    ' drops a middle block.
                    Dim FirstSegment As String = Strings.Mid(PropertiesText, 1, 2000)
                    If PropertiesText.Length > 100000 Then
                        Dim SecondSegment As String = Strings.Mid(PropertiesText, 50000)
                        PropertiesText = FirstSegment + vbCrLf + SecondSegment
                    End If
                    ' Each counter is the stored value plus one, and Val turns a missing or
                    ' non-numeric entry into 0, so a fresh log starts every counter at 1. Past
                    ' 100000 a counter wraps, so 100001 becomes 1.
                    Dim AutoBackupNumber1 As Integer = Val(mdlProperties.GetProperty(PropertiesText, "AutoBackupNumber1")) + 1
                    Dim AutoBackupNumber2 As Integer = Val(mdlProperties.GetProperty(PropertiesText, "AutoBackupNumber2")) + 1
                    Dim AutoBackupNumber3 As Integer = Val(mdlProperties.GetProperty(PropertiesText, "AutoBackupNumber3")) + 1
                    If AutoBackupNumber1 > 100000 Then AutoBackupNumber1 -= 100000
                    If AutoBackupNumber2 > 100000 Then AutoBackupNumber2 -= 100000
                    If AutoBackupNumber3 > 100000 Then AutoBackupNumber3 -= 100000
                    Dim FileShortName As String = FileFromFullPath(rtbFileName)
                    Dim rtbFilePath As String = PathFromFullPath(rtbFileName)
                    ' The level-2 folder sits inside the level-1 folder and the level-3 folder
                    ' sits inside level 2. All three backup names carry the level-1 counter, not
                    ' their own level's counter.
                    Dim Level1Path As String = rtbFilePath + "\backup2min\"
                    Dim Level2Path As String = Level1Path + "\BKP20min\"
                    Dim Level3Path As String = Level2Path + "\BKP200min\"
                    Dim BKPFileName As String = Level2Path & "BKP" & AutoBackupNumber1 & "-" & FileShortName
                    Dim Level3FileName As String = Level3Path & "BKP" & AutoBackupNumber1 & "-" & FileShortName
                    If IO.Directory.Exists(Level1Path) = False Then IO.Directory.CreateDirectory(Level1Path)

                    ' tmpFile is a field rather than a local because it is also recorded in Pstr
                    ' as rtbLastTMPFile below.
                    tmpFile = Level1Path & "BKP" & AutoBackupNumber1 & "-" & FileShortName
                    SaveFile(tmpFile)
                    PropertiesText = mdlProperties.SetProperty(PropertiesText, "AutoBackupNumber1", AutoBackupNumber1, False)
                    ' Pruning walks downward from counter-20 to counter-40, deleting each recorded
                    ' backup and removing its "key:name" text from the log, and stops at the first
                    ' entry whose file is missing. With counter 50 it starts at 30; since the
                    ' previous call already removed 29, usually only one file goes per call, which
                    ' keeps about the 20 newest copies. The removal relies on entries appearing as
                    ' key, colon, path in the log text. Collapsing a doubled line break closes the
                    ' gap left behind.
                    For i = AutoBackupNumber1 - 20 To AutoBackupNumber1 - 40 Step -1
                        Dim name As String = mdlProperties.GetProperty(PropertiesText, "Level1AutoSave" + CStr(i))
                        If System.IO.File.Exists(name) = True Then
                            System.IO.File.Delete(name)
                            PropertiesText = Strings.Replace(PropertiesText, "Level1AutoSave" + CStr(i) + ":" + name, "")
                            PropertiesText = Strings.Replace(PropertiesText, vbCrLf + vbCrLf, vbCrLf)
                        Else
                            Exit For
                        End If

                    Next
                    PropertiesText = mdlProperties.SetProperty(PropertiesText, "Level1AutoSave" + CStr(AutoBackupNumber1), tmpFile, False)
                    ' Position is first stored as 0 so that, if reading the player position
                    ' throws, the settings still hold a usable value.
                    mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "rtbLastAutoSaved", Now, False)
                    mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "rtbLastAutoSavedPos", 0, False)
                    ' The player position is stepped back 10 seconds, clamped so it cannot go
                    ' below 0. For example, 125.4 becomes 115, while 7 stays 7.
                    Dim AutoSavedPos As Long = Form1.EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
                    If AutoSavedPos >= 10 Then AutoSavedPos -= 10


                    mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "rtbLastAutoSavedPos", AutoSavedPos, False)
                    mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "rtbLastTMPFile", tmpFile, False)
                    ' Level 2 runs when the level-1 counter ends in 1 (1, 11, 21, ...), so one
                    ' backup in ten is copied there. Level 3 likewise runs when the level-2
                    ' counter ends in 1. The level-2 and level-3 counters are written back only
                    ' inside these branches, so they advance only when their level actually saves.
                    If AutoBackupNumber1 Mod 10 = 1 Then

                        If IO.Directory.Exists(Level2Path) = False Then IO.Directory.CreateDirectory(Level2Path)
                        SaveFile(BKPFileName)
                        PropertiesText = mdlProperties.SetProperty(PropertiesText, "AutoBackupNumber2", AutoBackupNumber2, False)
                        For i = AutoBackupNumber2 - 20 To AutoBackupNumber2 - 40 Step -1
                            Dim name As String = mdlProperties.GetProperty(PropertiesText, "Level2AutoSave" + CStr(i))
                            If System.IO.File.Exists(name) = True Then
                                System.IO.File.Delete(name)
                                PropertiesText = Strings.Replace(PropertiesText, "Level2AutoSave" + CStr(i) + ":" + name, "")
                                PropertiesText = Strings.Replace(PropertiesText, vbCrLf + vbCrLf, vbCrLf)
                            Else
                                Exit For
                            End If

                        Next
                        PropertiesText = mdlProperties.SetProperty(PropertiesText, "Level2AutoSave" + CStr(AutoBackupNumber2), BKPFileName, False)
                        If AutoBackupNumber2 Mod 10 = 1 Then

                            If IO.Directory.Exists(Level3Path) = False Then IO.Directory.CreateDirectory(Level3Path)
                            SaveFile(Level3FileName)
                            PropertiesText = mdlProperties.SetProperty(PropertiesText, "AutoBackupNumber3", AutoBackupNumber3, False)
                            For i = AutoBackupNumber3 - 20 To AutoBackupNumber3 - 40 Step -1
                                Dim name As String = mdlProperties.GetProperty(PropertiesText, "Level3AutoSave" + CStr(i))
                                If System.IO.File.Exists(name) = True Then
                                    System.IO.File.Delete(name)
                                    PropertiesText = Strings.Replace(PropertiesText, "Level3AutoSave" + CStr(i) + ":" + name, "")
                                    PropertiesText = Strings.Replace(PropertiesText, vbCrLf + vbCrLf, vbCrLf)
                                Else
                                    Exit For
                                End If

                            Next
                            PropertiesText = mdlProperties.SetProperty(PropertiesText, "Level3AutoSave" + CStr(AutoBackupNumber3), Level3FileName, False)

                        End If
                    End If
                    ' The log is written back in full, including the trimming above, only after
                    ' all levels are done.
                    System.IO.File.WriteAllText(LogPath, PropertiesText)


                    Form1.SaveAllProperties()
                    ' The timer stays off after a save until the visibility handler or the
                    ' auto-save menu item enables it again.
                    tmrAutoSave.Enabled = False
                    ' The completion sound plays through this control's own player.
                    AxWindowsMediaPlayer1.URL = "complete.wav"

                End If 'file name is not zero
            End If 'Do autobackup
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Skips the backup when the latest changes were already saved or auto-saved, so an unchanged
    ''' document is not copied again.
    ''' </summary>
    Private Sub tmrAutoSave_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAutoSave.Tick
        If LastChangesSaved Or LastChangesAutoSaved Then Exit Sub 'نگهداری بکاپ های تنوع یافته

        AutoSave()

    End Sub

    Private Sub RTB_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        PlaceAll()
    End Sub

    Private Sub RTB_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        ' Hiding the control stops auto-saving. Showing it starts the timer even when auto-save is
        ' unchecked, but AutoSave then does nothing because it checks the menu item itself.
        tmrAutoSave.Enabled = Me.Visible
        Me.Enabled = Me.Visible
    End Sub

    Private Sub AutoSaveevery5MinsToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AutoSaveevery5MinsToolStripMenuItem.CheckStateChanged
        tmrAutoSave.Enabled = AutoSaveevery5MinsToolStripMenuItem.Checked

    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripMenuItem.Click
        ' With no name, or a name whose file no longer exists, the document is saved as alaki.doc
        ' in the application folder. The dialog's name is synced so a later Save As starts from
        ' that path.
        If rtbFileName = "" Or IO.File.Exists(rtbFileName) = False Then

            rtbFileName = My.Application.Info.DirectoryPath + "\alaki.doc"

            SaveFileDialog1.FileName = rtbFileName

        End If

        ' Passes an empty string, unlike AutoSave, which passes the backup path it wants written.
        SaveFile("")
        Form1.SaveAllProperties()

    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        ' Both branches show the dialog. When both the current file and the dialog's last name
        ' exist, the dialog is first pointed at the current file; otherwise it keeps whatever name
        ' it held. Cancelling leaves rtbFileName unchanged.
        Dim Test1 As Boolean = IO.File.Exists(rtbFileName)
        Dim Test2 As Boolean = IO.File.Exists(SaveFileDialog1.FileName)


        If Test1 = False Or Test2 = False Then
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                rtbFileName = SaveFileDialog1.FileName
                SaveFile("")
            End If
        Else
            SaveFileDialog1.FileName = rtbFileName
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                rtbFileName = SaveFileDialog1.FileName
                SaveFile("")
            End If

        End If

        Refresh2()
    End Sub


    Private Sub TextBoxHeightToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxHeightToolStripMenuItem.Click
        ' Val reads only a leading number, so cancelling or typing text gives 0 and nothing
        ' changes. The height is stored as a fraction of the player panel's height; for example,
        ' 300 in a 600-pixel panel stores 0.5.
        Dim a As Integer = Int(Val(InputBox("Enter Your Desired Height", "Height", Me.Height)))
        If a > 0 Then
            Me.Height = a
            mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "rtbLastHeight", Me.Height / Form1.EzPl1.Height, False)
        End If
        Refresh2()
    End Sub


    Private Sub OpenCtrlOToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenCtrlOToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The previous name is kept so a failed open does not leave the control pointing at a
            ' file it could not load.
            Dim Temp As String = rtbFileName
            rtbFileName = OpenFileDialog1.FileName
            Try
                OpenFile(rtbFileName)
            Catch ex As Exception
                rtbFileName = Temp
                MsgBox(ex.Message)
            End Try
        End If
        Refresh2()
    End Sub

    Private Sub TextBoxWidthToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxWidthToolStripMenuItem.Click
        ' Widths of 200 or less are ignored. The accepted width is stored relative to the player
        ' panel's width, in the same way as the height.
        Dim a As Integer = Int(Val(InputBox("Enter Your Desired Width", "Width", Me.Width)))
        If a > 200 Then
            Me.Width = a
            mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "rtbLastWidth", Me.Width / Form1.EzPl1.Width, False)
        End If
        Refresh2()
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Visible = False
    End Sub

    Private Sub BackgroundColorToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BackgroundColorToolStripMenuItem.Click
        ' With On Error Resume Next, an empty or non-numeric stored colour makes the CInt line
        ' fail and be skipped, so the dialog opens with its previous colour.
        On Error Resume Next
        Dim str As String = mdlProperties.GetProperty(mdlProperties.Pstr, "rtbBackColor")
        ColorDialog1.Color = Color.FromArgb(CInt(str))
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.BackColor = ColorDialog1.Color
            mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "rtbBackColor", ColorDialog1.Color.ToArgb, True)

        End If

    End Sub

    Private Sub BeepWhenCapslockIsOnToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BeepWhenCapslockIsOnToolStripMenuItem.Click
        mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "BeepWhenCapslockIsOn", BeepWhenCapslockIsOnToolStripMenuItem.Checked, True)
    End Sub

    Private Sub AboutEZTranscribeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutEZTranscribeToolStripMenuItem.Click
        MsgBox("EZ Transcribe 2017 Version 36" + vbCrLf + "Designed by: Sample Developer" + vbCrLf + "First Update: 2002" + vbCrLf + "36th Update: 2017" + vbCrLf + "Sample Software Group" + vbCrLf + "www.sample-software.example")
    End Sub

    Private Sub ActivateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ActivateToolStripMenuItem.Click
        Form3.ShowDialog()

    End Sub


    Private Sub FirstLanguageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FirstLanguageToolStripMenuItem.Click
        ' Acts only when the two language items end up with the same check state, then flips the
        ' other one so exactly one is checked. For example, if both end up checked, the second is
        ' cleared and language 1 is stored and applied; if both end up clear, the second is
        ' checked and language 2 is used.
        If FirstLanguageToolStripMenuItem.Checked = SecondLanguageToolStripMenuItem.Checked Then
            SecondLanguageToolStripMenuItem.Checked = Not FirstLanguageToolStripMenuItem.Checked
            If FirstLanguageToolStripMenuItem.Checked = True Then
                mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "DefaultLanguage", 1, True)
                AdjustLanguage(1)
            ElseIf SecondLanguageToolStripMenuItem.Checked = True Then
                mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "DefaultLanguage", 2, True)
                AdjustLanguage(2)
            End If

        End If
    End Sub

    Private Sub SecondLanguageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SecondLanguageToolStripMenuItem.Click
        ' Mirrors the first-language handler, so either item can be used to switch the language.
        If FirstLanguageToolStripMenuItem.Checked = SecondLanguageToolStripMenuItem.Checked Then
            FirstLanguageToolStripMenuItem.Checked = Not SecondLanguageToolStripMenuItem.Checked
            If FirstLanguageToolStripMenuItem.Checked = True Then
                mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "DefaultLanguage", 1, True)
                AdjustLanguage(1)
            ElseIf SecondLanguageToolStripMenuItem.Checked = True Then
                mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "DefaultLanguage", 2, True)
                AdjustLanguage(2)
            End If
        End If

    End Sub

    Private Sub TimingToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TimingToolStripMenuItem.CheckStateChanged
        ' Without activation the check is reverted at once, which raises this event again with
        ' Checked false, so the message appears only once.
        If TimingToolStripMenuItem.Checked = True And AlreadyActivated = False Then
            TimingToolStripMenuItem.Checked = False
            MsgBox("This feature is not free" + vbCrLf + "این امکان رایگان نیست. نسخه طلایی را فعال کنید")
        End If
    End Sub

    Private Sub RepeatToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RepeatToolStripMenuItem.CheckStateChanged
        If RepeatToolStripMenuItem.Checked = True AndAlso AlreadyActivated = False Then
            RepeatToolStripMenuItem.Checked = False
            MsgBox("This feature is not free" + vbCrLf + "این قابلیت رایگان نیست. نسخه طلایی را فعال کنید")
            Exit Sub
        End If


    End Sub

    Private Sub PlayAllFilesToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PlayAllFilesToolStripMenuItem.CheckStateChanged
        ' Playing all files and repeating the current file are kept mutually exclusive. The panel
        ' checkbox is written only when it differs from the menu item.
        If PlayAllFilesToolStripMenuItem.Checked = True Then RepeatCurrentFileToolStripMenuItem.Checked = False

        If Form1.EzPl1.chkPlayAll.Checked <> PlayAllFilesToolStripMenuItem.Checked Then Form1.EzPl1.chkPlayAll.Checked = PlayAllFilesToolStripMenuItem.Checked
    End Sub
    Private Sub RepeatCurrentFileToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RepeatCurrentFileToolStripMenuItem.CheckStateChanged
        ' Checking repeat clears play-all, whose own handler then updates the panel's play-all
        ' checkbox.
        If RepeatCurrentFileToolStripMenuItem.Checked = True Then PlayAllFilesToolStripMenuItem.Checked = False
        If Form1.EzPl1.chkRepeat.Checked <> RepeatCurrentFileToolStripMenuItem.Checked Then Form1.EzPl1.chkRepeat.Checked = RepeatCurrentFileToolStripMenuItem.Checked
    End Sub

    Private Sub RepeatCurrentFileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RepeatCurrentFileToolStripMenuItem.Click
        ' Saving happens on Click rather than CheckStateChanged, so it records user clicks and not
        ' state changes made in code.
        mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "RepeatCurrentFile", RepeatCurrentFileToolStripMenuItem.Checked, True)

    End Sub

    Private Sub IntervalPlaybackToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles IntervalPlaybackToolStripMenuItem.CheckStateChanged
        ' Only mirrors the state onto the panel; the Click handler below persists it.
        If Form1.EzPl1.chkInterval.Checked <> IntervalPlaybackToolStripMenuItem.Checked Then Form1.EzPl1.chkInterval.Checked = IntervalPlaybackToolStripMenuItem.Checked
    End Sub

    Private Sub IntervalPlaybackToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles IntervalPlaybackToolStripMenuItem.Click
        mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "IntervalPlayback", IntervalPlaybackToolStripMenuItem.Checked, True)
    End Sub

    Private Sub PlayAllFilesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PlayAllFilesToolStripMenuItem.Click
        mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "PlayAllFiles", PlayAllFilesToolStripMenuItem.Checked, True)
    End Sub

    Private Sub NewTextFileMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewTextFileMenu.Click
        ' The filter index is remembered so that cancelling restores both it and the file name,
        ' leaving the dialog as it was before.
        Dim FilterIndexTemp As Integer = SaveFileDialog1.FilterIndex
        Try
            SaveFileDialog1.FileName = "Document1.doc"
            SaveFileDialog1.FilterIndex = 1
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                rtbFileName = SaveFileDialog1.FileName
                ' The flag is lowered just while the text is cleared and raised again right after,
                ' so clearing a large document is allowed here.
                PreventDeletingBigText = False
                RichTextBox1.Text = ""
                PreventDeletingBigText = True
                ' The emptied document is written straight away, so the new file exists on disk.
                SaveFile("")
            Else
                SaveFileDialog1.FileName = rtbFileName
                SaveFileDialog1.FilterIndex = FilterIndexTemp
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Refresh2()

    End Sub

    Private Sub PastePlainTextToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PastePlainTextToolStripMenuItem.Click
        ' Clipboard text is inserted without formatting, replacing any selection.
        RichTextBox1.SelectedText = My.Computer.Clipboard.GetText()
    End Sub

    Private Sub AutoSaveevery5MinsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AutoSaveevery5MinsToolStripMenuItem.Click
        ' This toggle raises CheckStateChanged, which sets the timer; the setting is stored here.
        AutoSaveevery5MinsToolStripMenuItem.Checked = Not AutoSaveevery5MinsToolStripMenuItem.Checked
        ' The menu's checked state is stored under "AutoSave" after it has been toggled.
        mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "AutoSave", AutoSaveevery5MinsToolStripMenuItem.Checked, False)
    End Sub

    Private Sub SubTitleWithCtrlGToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SubTitleWithCtrlGToolStripMenuItem.Click

        ' In the free version only the message is shown and the check state is left unchanged.
        If AlreadyActivated = False Then
            MsgBox("This feature is not available in the free version." & vbCrLf & "این گزینه رایگان نیست. برای فعال شدن آن کلید طلایی را وارد کنید")
            Exit Sub
        Else
            SubTitleWithCtrlGToolStripMenuItem.Checked = Not SubTitleWithCtrlGToolStripMenuItem.Checked
            mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "Subtitle", SubTitleWithCtrlGToolStripMenuItem.Checked, False)
        End If

    End Sub


    Private Sub FindTool_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FindTool.Click
        ' The last search term is offered as the default. The term is stored in lower case, and an
        ' empty entry (including Cancel) leaves the stored term as it was.
        FindString = mdlProperties.GetProperty(mdlProperties.Pstr, "FindString")
        Dim Find As String = InputBox("Enter the string to find: ", "Find", FindString)
        Refresh2()
        If Find = "" Then Exit Sub
        Find = Find.ToLower
        FindString = Find
        mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "FindString", FindString, False)
        SearchString()
    End Sub


    Private Sub FindNextToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FindNextToolStripMenuItem.Click
        SearchString()
    End Sub

    Private Sub FindPreviousToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FindPreviousToolStripMenuItem.Click
        SearchStringRev()
    End Sub

    Private Sub GoToToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GoToToolStripMenuItem.Click
        Try
            ' Maps the caret's share of the text onto the media duration with integer division.
            ' For example, caret 250 in 1000 characters with a 600-second duration gives 150.
            ' Empty text divides by zero, which is caught and shown as a message.
            Dim SelStart As Long = RichTextBox1.SelectionStart
            Dim rtbLen As Long = RichTextBox1.Text.Length
            Dim curpos As Long

            curpos = Form1.EzPl1.EzP1.Duration * SelStart \ rtbLen
            Form1.EzPl1.EzP1.CurPos = curpos
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub AddToDictionaryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddToDictionaryToolStripMenuItem.Click
        ' Both dictionary items use the same routine, differing only in the Boolean flag.
        AddToDictionary(True)
    End Sub

    Private Sub QuickAddToFarsiDictionaryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QuickAddToFarsiDictionaryToolStripMenuItem.Click
        AddToDictionary(False)
    End Sub

    Private Sub WordAnalyzerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WordAnalyzerToolStripMenuItem.Click
        frmWordAnalyzer.Show()
    End Sub

    Private Sub FarsiSpellCheckToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FarsiSpellCheckToolStripMenuItem.Click
        ' These options store the CheckState value rather than the Boolean Checked.
        mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "FarsiSpellCheck", FarsiSpellCheckToolStripMenuItem.CheckState, True)
    End Sub

    Private Sub FeedbackWithSoundToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FeedbackWithSoundToolStripMenuItem.Click
        mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "Speech", FeedbackWithSoundToolStripMenuItem.CheckState, True)
    End Sub

    Private Sub NumberOfWordsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NumberOfWordsToolStripMenuItem.Click
        ' Inserts the count as text at the caret, replacing any selection.
        RichTextBox1.SelectedText = "Words: " & WordCount(RichTextBox1.Text)
    End Sub

    Private Sub Add1MinuteToTinyFilesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Add1MinuteToTinyFilesToolStripMenuItem.Click
        mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "add-1-minute-to-tiny-files", Add1MinuteToTinyFilesToolStripMenuItem.CheckState, True)
    End Sub

    Private Sub EnglishSpellCheckToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EnglishSpellCheckToolStripMenuItem.Click
        mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "EnglishSpellCheck", EnglishSpellCheckToolStripMenuItem.CheckState, True)

    End Sub

    Private Sub FeedbackSoundVolumeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FeedbackSoundVolumeToolStripMenuItem.Click
        Try
            Dim str As String = mdlProperties.GetProperty(mdlProperties.Pstr, "AlertVolume")
            Dim i As Integer
            ' A missing or non-numeric stored volume falls back to 30. Cancelling or typing
            ' non-numeric text exits without changing anything; a number is applied to the alert
            ' player and then stored.
            If Not str = "" And IsNumeric(str) Then
                i = CInt(str)
            Else
                i = 30
            End If
            Dim TmpStr As String = InputBox("Enter the desired volume, between 0 to 100", "Volume", i)
            Refresh2()
            If TmpStr = "" Then Exit Sub
            If Not IsNumeric(TmpStr) Then Exit Sub
            i = CInt(TmpStr)
            AxWindowsMediaPlayer1.settings.volume = i
            mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "AlertVolume", i, True)

        Catch ex As Exception
            MsgBox(ex.Message)
            Refresh2()
        End Try
    End Sub

    Private Sub AnnounceLanguageChangeToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AnnounceLanguageChangeToolStripMenuItem.CheckStateChanged
        ' Persisting here catches both user clicks and changes made in code.
        mdlProperties.Pstr = mdlProperties.SetProperty(mdlProperties.Pstr, "AnnounceLanguage", AnnounceLanguageChangeToolStripMenuItem.Checked, False)
    End Sub

    Private Sub AnnounceLanguageChangeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AnnounceLanguageChangeToolStripMenuItem.Click
        ' Click only flips the check; the state-change handler above stores it.
        AnnounceLanguageChangeToolStripMenuItem.Checked = Not AnnounceLanguageChangeToolStripMenuItem.Checked
    End Sub

    Private Sub FontToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FontToolStripMenuItem.Click
        ' The chosen font applies only to the current selection or insertion point.
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RichTextBox1.SelectionFont = FontDialog1.Font
        End If
        Refresh2()

    End Sub



End Class
