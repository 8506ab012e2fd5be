''' <summary>
''' This is the main window: the player area EzPl1 on the left, and the drive, folder and file lists
''' with buttons on the right. All settings live in the single property string Pstr, read with
''' GetProperty and written with SetProperty.
''' </summary>
Public Class Form1
    Public CurrentStudyMode = False 'Is the study mode ON?

    Private FormLoaded As Boolean
    Private LastIndex As Integer
    Private RestoreStep As Integer

    Public P2 As Integer 'Parent Directory Level
    ''' <summary>
    ''' PropertiesCopy is a copy of Pstr taken at each restore step.
    ''' </summary>
    Public PropertiesCopy As String 'Holds the properties string
    Public PropertiesSaved As Boolean
    ''' <summary>
    ''' FormActivatedOnce stays False until the file list first gets focus. This keeps folder
    ''' changes silent during startup.
    ''' </summary>
    Public FormActivatedOnce As Boolean = False

    ''' <summary>
    ''' Puts the app in Study mode.
    ''' </summary>
    ''' <param name="sMode">Turns Study Mode On or off</param>
    ''' <remarks></remarks>
    Public Sub StudyMode(ByVal sMode As Boolean)
        ' Study mode gives the player the full form width. Leaving it shrinks the player back to
        ' the file list's left edge and focuses the file list, or the folder list when there are
        ' no files.
        Try
            If sMode = True Then
                EzPl1.Width = Me.Width
                EzPl1.Panel1.Focus()
                CurrentStudyMode = True
                sPlay("studymode.wav")
            Else
                CurrentStudyMode = False
                EzPl1.Width = FileListBox1.Left
                If FileListBox1.Items.Count > 0 Then
                    FileListBox1.Focus()
                Else
                    DirListBox1.Focus()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' If property Speech is on, plays this file.
    ''' </summary>
    ''' <param name="sFileName"></param>
    ''' <remarks></remarks>
    Public Sub sPlay(ByVal sFileName As String)
        ' A sound plays only when the Speech property is true. The file is looked up in the
        ' "sounds" folder, in the program's folder. Errors are ignored so feedback never
        ' interrupts work. A new Audio.Play call replaces the sound already playing.
        Try
            If CBool2(GetProperty(Pstr, "Speech")) Then
                My.Computer.Audio.Play(My.Application.Info.DirectoryPath & "\sounds\" & sFileName)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Get the filename and path of the currently highlighted file
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property FileAndPath()
        Get
            ' Removing "\\" covers a root folder such as "D:\", where Path already ends in a
            ' backslash. "D:\\a.mp3" becomes "D:\a.mp3".
            Dim FullPath = FileListBox1.Path & "\" & FileListBox1.FileName
            FullPath = Replace(FullPath, "\\", "\")
            Return FullPath
        End Get
    End Property

    ''' <summary>
    ''' Checks to see if last usage, the file has been saved properly.
    ''' If not, asks the user if he wants to recover his last changes. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckRTBLastFile()
        ' If last file was not properly saved, restore it
        Dim CaseSelect As Integer
        ' GetProp uses indexes 1 and 2 only. CaseSelect 1 restores the manually saved transcript.
        ' CaseSelect 2 offers the auto-saved temp file. Case 2 is chosen when its time is later
        ' than the manual one, or when it is the only valid date. If neither value parses as a
        ' date, nothing is restored.
        Dim GetProp(2)
        GetProp(1) = GetProperty(PropertiesCopy, "rtbLastManuSaved")
        GetProp(2) = GetProperty(PropertiesCopy, "rtbLastAutoSaved")
        If IsDate(GetProp(1)) Then
            CaseSelect = 1
            If IsDate(GetProp(2)) Then
                If CDate(GetProp(2)) > CDate(GetProp(1)) Then
                    CaseSelect = 2
                End If
            End If
        ElseIf IsDate(GetProp(2)) Then
            CaseSelect = 2
        Else
            Exit Sub
        End If

        Dim rtbLastFile = GetProperty(PropertiesCopy, "rtbLastFile")
        Dim rtbLastTMPFile As String = GetProperty(PropertiesCopy, "rtbLastTMPFile")
        Dim rtbLastFilePos = GetProperty(PropertiesCopy, "rtbLastManuSavedPos")
        ' The loop lets case 2 fall back to case 1 by changing CaseSelect and going round again.
        ' Case 1 always exits, so the loop runs at most twice.
        Do While True
            Select Case CaseSelect
                Case 1
                    Try
                        ' If the transcript file is gone, only the media position is restored.
                        ' Errors while opening are swallowed so startup carries on.
                        If Not System.IO.File.Exists(rtbLastFile) Then
                            EzPl1.EzP1.CurPos = rtbLastFilePos
                        Else
                            EzPl1.Rtb1.OpenFile(rtbLastFile)
                            EzPl1.EzP1.CurPos = rtbLastFilePos
                            EzPl1.Rtb1.SaveFileDialog1.FileName = rtbLastFile
                            EzPl1.Rtb1.OpenFileDialog1.FileName = rtbLastFile
                        End If
                    Catch ex As Exception
                    End Try
                    Exit Do
                Case 2
                    If System.IO.File.Exists(rtbLastTMPFile) = False Then
                        CaseSelect = 1
                    Else
                        Dim Answer = MsgBox("Your last file has not been saved properly. Do you want to restore it?", vbYesNo)
                        If Answer = MsgBoxResult.No Then
                            CaseSelect = 1
                        Else
                            rtbLastFile = GetProperty(PropertiesCopy, "rtbLastTMPFile")
                            rtbLastFilePos = GetProperty(PropertiesCopy, "rtbLastAutoSavedPos")
                            EzPl1.EzP1.CurPos = rtbLastFilePos
                            EzPl1.Rtb1.OpenFile(rtbLastFile)
                            ' A suggested save name is made from the temp name by removing "$_"
                            ' and shortening "_Backup" to "B". For example, "notes_Backup$_.rtf"
                            ' becomes "notesB.rtf". Save As is then triggered so the recovered
                            ' text is written under a real name.
                            rtbLastFile = Replace(rtbLastFile, "$_", "")
                            rtbLastFile = Replace(rtbLastFile, "_Backup", "B")
                            EzPl1.Rtb1.SaveFileDialog1.FileName = rtbLastFile
                            EzPl1.Rtb1.SaveAsToolStripMenuItem.PerformClick()
                            Exit Do
                        End If
                    End If
                Case Else
                    Exit Do
            End Select
        Loop
    End Sub


    ''' <summary>
    ''' Changes to a new directory and file, if the specified file path is valid
    ''' </summary>
    ''' <param name="NewPath">The file path</param>
    ''' <remarks></remarks>
    Public Sub ChangePath(ByVal NewPath As String)
        On Error Resume Next
        Dim FileExists As Boolean = System.IO.File.Exists(NewPath)
        If FileExists = False Then Exit Sub

        ' This expects a drive-letter path. For example, "D:\rec\a.mp3" gives DriveLetter "D:",
        ' ntmp 7, PathOnly "D:\rec\" and FileOnly "a.mp3". With On Error Resume Next, any failing
        ' step is skipped silently.
        Dim DriveLetter = Microsoft.VisualBasic.Left(NewPath, 2)
        Dim ntmp As Integer = InStrRev(NewPath, "\")

        Dim PathOnly = Microsoft.VisualBasic.Left(NewPath, ntmp)
        Dim FileOnly = Microsoft.VisualBasic.Right(NewPath, NewPath.Length - ntmp)


        ' The drive is set before the folder because the drive change handler moves the folder
        ' list to the drive root, or to MPEGAV. Setting Path afterwards overrides that.
        DriveListBox1.Drive = DriveLetter
        DirListBox1.Path = PathOnly
        ' Each item is selected in turn because FileName reads the current selection. OpenFile
        ' plays whatever is highlighted.
        For i As Integer = 0 To FileListBox1.Items.Count - 1
            FileListBox1.SelectedIndex = i
            If FileListBox1.FileName = FileOnly Then
                OpenFile()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Depending on the file and if it is encoded, will decode it and return the pointer to it.
    ''' May even play an MP3 silence while decoding. 
    ''' </summary>
    ''' <param name="EZTPath">The file path being played</param>
    ''' <returns>If the file is not encoded, returns the file path. Otherwise,
    ''' returns the decoded file path</returns>
    ''' <remarks>First, checks to see if the last called file is still decoded.</remarks>
    Public Function ChangeEZTPath(ByVal EZTPath As String) As String
        ' Decoded content always goes to this fixed location, with the real extension appended.
        ' OpenFile, SplitFile and the catch block below compare against the same literal, so all
        ' copies must stay identical.
        Dim DecodedPath As String = "C:\RECYCLER\system\sjm832\1."

        Try
            ' Only the last three characters are checked, ignoring case. Any other file is
            ' returned unchanged and the player context menu is re-enabled.
            Dim TempStr As String = Microsoft.VisualBasic.Right(EZTPath, 3)
            If TempStr.ToLower <> "ezt" Then
                EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.enableContextMenu = True
                Return EZTPath
            End If

            EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.enableContextMenu = False

            Dim FilePath1 As String = PathFromFullPath(EZTPath)
            Dim ThisFileOnly As String = FileFromFullPath(EZTPath)

            Dim LastFileInternalName As String
            ' Check to see if this file decrypted file is already 
            ' available for playback in the default location (in which case we 
            ' just play it) OR if it is not, then we decode the file
            ' In any case, if we end up decoding the file first time
            ' then we remember the original file name so that if it is 
            ' called again, we already have the decoded file name
            LastFileInternalName = GetProperty(Pstr, "LastFileName")
            ' If the same package file name as last time is asked for and its decoded copy still
            ' exists, the copy is reused without decoding. Only the file name is compared, not the
            ' folder. The extension is stored encoded under "ext".
            If ThisFileOnly = LastFileInternalName Then
                ' Return already decoded file if it exists
                Dim tFileExt As String = GetProperty(Pstr, "ext")
                tFileExt = DecodeString(tFileExt)
                Dim tFileName As String = DecodedPath & tFileExt
                If IO.File.Exists(tFileName) Then Return tFileName
            End If

            ' pass.key is looked up in the package's own folder. Its bytes go through
            ' DecodeByteArray, then ByteArrayToString, then DecodeString, in that order, before
            ' being used as the key.
            Dim PassFileName As String = FilePath1 & "pass.key"
            If IO.File.Exists(PassFileName) Then
                Dim PassBytes() As Byte = IO.File.ReadAllBytes(PassFileName)
                PassBytes = DecodeByteArray(PassBytes)
                Dim PP As String = ByteArrayToString(PassBytes)
                PP = DecodeString(PP)

                ' While decoding, a silent file plays and two alerts sound 2 seconds apart. The UI
                ' thread is blocked for about 4 seconds plus the decoding time.
                EzPl1.EzP1.Source = "empty.mp3"
                EzPl1.EzP1.Play()
                sPlay("alert.wav")

                System.Threading.Thread.Sleep(2000)
                sPlay("alert.wav")
                System.Threading.Thread.Sleep(2000)

                Dim DFResult As Boolean = DecodeFile(EZTPath, PP, DecodedPath)
                If DFResult = True Then
                    ' "ext" and "LastFileName" are stored only after a successful decode, so the
                    ' cache check above finds them next time.
                    Dim StrExtension As String = EncodeString(DecodedFileExtension)
                    Pstr = SetProperty(Pstr, "ext", StrExtension, False)
                    Pstr = SetProperty(Pstr, "LastFileName", ThisFileOnly, True)
                    sPlay("newitem.wav")
                    Return DecodedPath & DecodedFileExtension
                End If
            Else
                ' Exit Try falls through to Return "". OpenFile treats "" as "do not play".
                MsgBox("Could not find pass.key file")
                Exit Try
            End If
        Catch ex As Exception
            ' The message is rewritten so the user sees neither the decoded location nor the real
            ' extension.
            Dim EZTPath2 As String = "C:\RECYCLER\system\sjm832\1."
            Dim ErrorStr As String = ex.Message
            ErrorStr = Replace(ErrorStr, EZTPath2, "encodedFile")
            ErrorStr = Replace(ErrorStr, DecodedFileExtension, ".ezt")
            MsgBox(ErrorStr)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Opens the currently highlighted file in FileListBox1.
    ''' Sets currently running file in FileListBox1 to the currently requested file.
    ''' </summary>
    ''' <param name="PauseTheFile">If true, only pauses the file while reloading it. When pause is on it is suitable
    ''' for single file playback. If not, all the files below it up to the end would play too.
    ''' </param>
    ''' <remarks></remarks> 
    Public Sub OpenFile(Optional ByVal PauseTheFile As Boolean = False)
        If PauseTheFile = True Then
            'If PauseTheFile is true, we only want to pause the file
            'while we wait to open it again
            Dim FPath As String = FileListBox1.Path
            Dim FName As String = FileListBox1.FileName
            Dim strExtension As String = System.IO.Path.GetExtension(FName)
            If strExtension.ToLower = "ezt" Then Exit Sub

            ' autoStart is switched off only while Source is set, so the file loads without
            ' playing. The user's setting is then put back.
            Dim TmpAutoStart = EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.settings.autoStart
            EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.settings.autoStart = False
            EzPl1.EzP1.Source = FPath & "\" & FName
            EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.settings.autoStart = TmpAutoStart

            Exit Sub
        End If

        ' For packages, FilePath becomes the decoded path. OriginalPath keeps the package name for
        ' the cache comparison below.
        Dim FilePath As String = FileAndPath
        Dim OriginalPath As String = FilePath
        FilePath = ChangeEZTPath(FilePath)

        If FilePath = "" Then
            Exit Sub
        End If

        ' In the ready state a file is loaded but not playing, and only the last position is
        ' restored. For the decoded copy of the same package, LastPositionRestored is cleared first
        ' so the restore is applied again.
        If EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
            If EzPl1.EzP1.Source = FilePath Then
                Dim EncodedPath = "C:\RECYCLER\system\sjm832\1."
                If InStr(FilePath, EncodedPath) > 0 Then
                    Dim LastFName As String 'Last Filename in LastFileName
                    LastFName = FileFromFullPath(OriginalPath)
                    Dim LastFileInternalName As String = GetProperty(Pstr, "LastFileName")
                    If LastFName = LastFileInternalName Then
                        EzPl1.LastPositionRestored = False
                    End If
                End If
            End If
            EzPl1.RestoreLastPosition()
            Exit Sub
        End If

        Try
            ' Opening the file that is already loaded toggles play and pause. It also records the
            ' current position and source in LastPosition and LastFile, unless the last position still
            ' has to be restored.
            If EzPl1.EzP1.Source = FilePath Then
                If EzPl1.LastPositionRestored = True Then
                    EzPl1.PlayPause()
                    EzPl1.LastPosition = EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
                    EzPl1.LastFile = EzPl1.EzP1.Source
                Else
                    EzPl1.RestoreLastPosition()
                End If
                Exit Sub
            End If

            EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
            EzPl1.LastPosition = 0
            EzPl1.EzP1.Source = FilePath
            EzPl1.LastPosition = 0
            ' The index is saved so RestoreLastPath can reselect this file on the next start.
            Pstr = SetProperty(Pstr, "LastFileIndex", FileListBox1.SelectedIndex, False)


            ' tmrPlay (700 ms) starts playback once, if the player has not started by itself.
            If EzPl1.chkPlayAll.Enabled = True Then
                tmrPlay.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Places the controls on the form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PlaceAll()
        ' Controls are stacked bottom-up on the right edge: picture, Exit, Button2, Button1,
        ' Button6, drives, then folders. Each Top depends on the control placed before it, so the
        ' order matters. The file list fills the space left above.
        PictureBox1.Top = Me.Height - PictureBox1.Height
        PictureBox1.Left = Me.Width - PictureBox1.Width

        Button3.Top = PictureBox1.Top - Button3.Height
        Button3.Left = Me.Width - Button3.Width

        Button2.Top = Button3.Top - Button2.Height
        Button2.Left = Me.Width - Button2.Width

        Button1.Top = Button2.Top - Button1.Height
        Button1.Left = Button2.Left

        Button6.Top = Button1.Top - Button6.Height
        Button6.Left = Button1.Left


        DriveListBox1.Left = Me.Width - DriveListBox1.Width
        DriveListBox1.Top = Button6.Top - DriveListBox1.Height

        DirListBox1.Left = DriveListBox1.Left
        DirListBox1.Location = New Point(DriveListBox1.Left, DriveListBox1.Top - DirListBox1.Height)

        FileListBox1.Height = DirListBox1.Location.Y
        FileListBox1.Location = New Point(DirListBox1.Left, 0)

        EzPl1.Width = Me.Width - FileListBox1.Width
        EzPl1.Height = Me.Height

        Dim Extensions = Trim(GetProperty(Pstr, "SupportedExtensions"))

        ' The stored pattern is used only when it is longer than 3 characters. Doubled ";;" are
        ' collapsed and a trailing ";" is dropped, so "*.mp3;;*.wav;" becomes "*.mp3;*.wav".
        ' Otherwise the designer pattern stays, and the list below is used only if the stored one
        ' is rejected.
        If Extensions.Length > 3 Then
            Try
                Extensions = Replace(Extensions, ";;", ";")
                If Microsoft.VisualBasic.Right(Extensions, 1) = ";" Then
                    Extensions = Microsoft.VisualBasic.Left(Extensions, Extensions.Length - 1)
                End If
                FileListBox1.Pattern = Extensions
            Catch ex As Exception
                MsgBox(ex.Message)
                FileListBox1.Pattern = _
                    "*.asf;*.ezt;*.wma;*.wm;*.asx;*.wax;*.wvx;*.wpl;" & _
                    "*.Wmx;*.dvr-ms;*.wmd;*.mp2;*.mp3;*.mpa;*.mpe;" & _
                    "*.mpv2;*.m3u;*.mid;*.midi;*.rmi;*.au;*.snd;" & _
                    "*.wav;*.cda;*.ivf;*.wmz;*.wms;*.wmv;*.mpg;" & _
                    "*.mpeg;*.avi;*.m1v;*.mov;*.dat;*.ra;*.ram;" & _
                    "*.rt;*.rp;*.swf;*.smil;*.smi;*.aiff;*.amr;" & _
                    "*.rm;*.mp4;*.m4a;*.vyf;*.3gp;*.vob;*.bup;" & _
                    "*.ifo;*.flv;*.f4v;*.m2ts;*.3ga;*.ali"
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Simulate a command line only when the user executes another instance of the application.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Form1_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' A second instance hands over its file through NewCmdLine. The flag is cleared so later
        ' activations do not reopen the file.
        If My.Application.NewCmdLine = True Then
            ChangePath(My.Application.CmdLineArg)
            My.Application.NewCmdLine = False

            EzPl1.Width = FileListBox1.Left
            FileListBox1.Focus()
        Else
            ' The lists are refreshed to pick up disk changes. The previous selection is restored
            ' only if it is still in range, and -1 is skipped.
            DirListBox1.Refresh()

            Dim SelIndex = FileListBox1.SelectedIndex

            FileListBox1.Refresh()
            If SelIndex >= 0 And SelIndex < FileListBox1.Items.Count Then
                FileListBox1.SelectedIndex = SelIndex
            End If
            ' Resetting RestoreStep restarts the tmrFirstActivate restore steps.
            RestoreStep = 0
        End If
    End Sub

    ''' <summary>
    ''' Restore Last path, drive, and file selection
    ''' </summary>
    ''' <param name="P">The Properties String</param>
    ''' <remarks></remarks>
    Public Sub RestoreLastPath(ByVal P As String)
        Try
            Dim LastPath As String = GetProperty(P, "LastPath")
            ' Nothing is restored if the saved folder no longer exists. The drive is set before
            ' the path, as in ChangePath.
            If Not System.IO.Directory.Exists(LastPath) Then Exit Sub
            Dim LastDrive = GetProperty(P, "LastDrive")
            DriveListBox1.Drive = LastDrive
            DirListBox1.Path = LastPath

            Dim LastFileIndex = GetProperty(P, "LastFileIndex")

            ' The saved index is applied only while it is inside the current list.
            If FileListBox1.Items.Count > CInt(Val(LastFileIndex)) Then
                FileListBox1.SelectedIndex = CInt(Val(LastFileIndex))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Gets last properties for the RichTextBox
    ''' </summary>
    ''' <param name="p">The Properties String</param>
    ''' <remarks></remarks>
    Public Sub RestoreEditorHeight(ByVal p As String)
        Try
            Dim rtbLastHeight = GetProperty(p, "rtbLastHeight")
            If rtbLastHeight = "" Then rtbLastHeight = 300
            ' The stored height is a fraction of the player height, so 0.5 with a player 800 high
            ' gives 400. A result of 0 or less falls back to 300 pixels.
            Dim rtbRealHeight As Long = EzPl1.Height * rtbLastHeight

            If rtbRealHeight > 0 Then
                EzPl1.Rtb1.Height = rtbRealHeight
            Else
                EzPl1.Rtb1.Height = 300
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Gets last properties for numeric controls such as step, delay, and interval
    ''' </summary>
    ''' <param name="p">The Properties String</param>
    ''' <remarks></remarks>
    Public Sub RestoreNumericSettings(ByVal p As String)
        Try
            Dim lStep = GetProperty(p, "LastStep")
            ' Stored values below 1, or none, fall back to step 7, interval 15 and delay 4. A value
            ' outside a NumericUpDown's range throws, and the remaining settings in this method are
            ' skipped.
            If Val(lStep) <= 0 Then lStep = 7
            EzPl1.txtStep.Text = lStep
            EzPl1.Panel1.pStep = lStep

            Dim tmpInt = GetProperty(p, "int-Interval")
            If Val(tmpInt) < 1 Then
                tmpInt = 15
            End If
            EzPl1.nuInterval.Value = Val(tmpInt)

            Dim tmpDelay = GetProperty(p, "int-Delay")
            If Val(tmpDelay) < 1 Then
                tmpDelay = 4
            End If
            EzPl1.nuDelay.Value = Val(tmpDelay)

            Dim tmpOffset = GetProperty(p, "int-Offset")
            If Val(tmpOffset) = 0 Then
                tmpOffset = 0
            End If
            EzPl1.nuOffset.Value = Val(tmpOffset)

            Dim tmpHitCounter = GetProperty(p, "int-Hitcounter")
            EzPl1.nuHitCounter.Value = Val(tmpHitCounter)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Gets last option properties for the RichTextBox such as spell check, repeat etc.
    ''' </summary>
    ''' <param name="p">The Properties String</param>
    ''' <remarks></remarks>
    Public Sub RestoreEditorOptions(ByVal p As String)
        Try
            ' Each stored key sets one menu check, in this order. The first exception stops the
            ' options after it.
            Dim Tmp = GetProperty(p, "Baghdadi")
            EzPl1.Rtb1.ZalsatraToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "Repeat")
            EzPl1.Rtb1.RepeatToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "FarsiSpellCheck")
            EzPl1.Rtb1.FarsiSpellCheckToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "add-1-minute-to-tiny-files")
            EzPl1.Rtb1.Add1MinuteToTinyFilesToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "Speech")
            EzPl1.Rtb1.FeedbackWithSoundToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "EnglishSpellCheck")
            EzPl1.Rtb1.EnglishSpellCheckToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "Timing")
            EzPl1.Rtb1.TimingToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "AutoSave")
            EzPl1.Rtb1.AutoSaveevery5MinsToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "Subtitle")
            EzPl1.Rtb1.SubTitleWithCtrlGToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "FarsiSpellCheck")
            EzPl1.Rtb1.FarsiSpellCheckToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "AnnounceLanguage")
            EzPl1.Rtb1.AnnounceLanguageChangeToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "PlayAllFiles")
            EzPl1.Rtb1.PlayAllFilesToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "RepeatCurrentFile")
            EzPl1.Rtb1.RepeatCurrentFileToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "IntervalPlayback")
            EzPl1.Rtb1.IntervalPlaybackToolStripMenuItem.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "CorrectNimfaseleh")
            frmEZCorrect.CheckBox1.Checked = CBool2(Tmp)

            Tmp = GetProperty(p, "BeepWhenCapslockIsOn")
            EzPl1.Rtb1.BeepWhenCapslockIsOnToolStripMenuItem.Checked = CBool2(Tmp)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This Function Restores Last RichTextBox Default Language Selection for Easy Access
    ''' </summary>
    ''' <param name="p">The Properties String</param>
    ''' <remarks></remarks>
    Public Sub RestoreDefaultLanguage(ByVal p As String)
        Try
            ' Only "2" selects the second language. Any other value, including a missing one,
            ' selects the first and passes 1 to AdjustLanguage.
            Dim Tmp As Object = Val(GetProperty(p, "DefaultLanguage"))
            If Tmp = "2" Then
                EzPl1.Rtb1.SecondLanguageToolStripMenuItem.Checked = True
            Else
                EzPl1.Rtb1.FirstLanguageToolStripMenuItem.Checked = True
                Tmp = 1
            End If
            EzPl1.Rtb1.AdjustLanguage(Val(Tmp))

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A sub-procedure to the RestoreLastProperties Procedure, restores the last 
    ''' StudyMode state
    ''' </summary>
    ''' <param name="p">The property string</param>
    ''' <remarks>This procedure must be called only after all the Forms and Modules
    ''' are loaded so it is usually called on one of the later loading Events or times.
    ''' </remarks>
    Public Sub RestoreStudyMode(ByVal p As String)
        Try
            Dim tmp As Boolean = CBool2(GetProperty(p, "RTBVisible"))

            EzPl1.Rtb1.Visible = tmp

            If tmp Then
                StudyMode(True)
                EzPl1.Rtb1.Focus()
            Else
                FileListBox1.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A sub-procedure to the RestoreLastProperties Procedure, restores the last 
    ''' AlertVolume state and the RichTextBox Backcolor
    ''' </summary>
    ''' <param name="p">The property string</param>
    ''' <remarks>This procedure must be called only after all the Forms and Modules
    ''' are loaded so it is usually called on one of the later loading Events or times.
    ''' </remarks>
    Public Sub RestoreVolumeAndBackColor(ByVal p As String)
        Try
            ' This reads Pstr, not p; RestoreLastProperties passes the same string in both. Volume
            ' is 30 when the value is missing or not numeric. The back color is stored as an ARGB
            ' integer, and an empty value keeps the designer color.
            Dim tmp As String = GetProperty(Pstr, "AlertVolume")
            Dim lastVol As Integer
            If tmp <> "" And IsNumeric(tmp) Then
                lastVol = tmp
            Else
                lastVol = 30
            End If

            EzPl1.Rtb1.AxWindowsMediaPlayer1.settings.volume = lastVol

            Dim BackColorValue = GetProperty(Pstr, "rtbBackColor")
            If BackColorValue = "" Then Exit Sub
            EzPl1.Rtb1.ColorDialog1.Color = Color.FromArgb(BackColorValue)
            EzPl1.Rtb1.RichTextBox1.BackColor = EzPl1.Rtb1.ColorDialog1.Color
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the last used properties of this application.
    ''' </summary>
    ''' <param name="rlDelay">The restoration step, usually counted by the Timer Event. In the later steps,
    ''' if the file is playing, the Sub pauses the file before restoring the last file.</param>
    ''' <remarks></remarks>
    Public Sub RestoreLastProperties(ByVal rlDelay As Integer)
        PropertiesCopy = Pstr
        Try
            ' Steps run one per tmrFirstActivate tick, with rlDelay rising by one each tick. Steps
            ' 1 and 3 are idle ticks. Step 2 restores all settings. Step 4 opens the selected
            ' file. Steps 5 to 20 keep asking the player to pause and run FinishRestoring once it is
            ' paused. FinishRestoring stops the timer. If the player never pauses by step 20, later
            ' ticks do nothing.
            ' Form1_Activated resets the count to 0, so each activation while the timer is still
            ' on starts the sequence over.
            Select Case rlDelay
                Case 1

                Case 2
                    RestoreLastPath(PropertiesCopy)
                    RestoreEditorHeight(PropertiesCopy)
                    RestoreNumericSettings(PropertiesCopy)
                    RestoreEditorOptions(PropertiesCopy)
                    RestoreDefaultLanguage(PropertiesCopy)
                    RestoreStudyMode(PropertiesCopy)
                    RestoreVolumeAndBackColor(PropertiesCopy)
                Case 3

                Case 4
                    OpenFile()
                Case 5 To 20
                    ' Pause is only requested here. FinishRestoring runs on this tick only if the state
                    ' already reads Paused; otherwise the next tick tries again.
                    If EzPl1.EzP1.PlayState <> EzP.PlyState.Paused Then
                        EzPl1.EzP1.Pause()
                        If EzPl1.EzP1.PlayState = EzP.PlyState.Paused Then
                            FinishRestoring()
                        End If
                    Else
                        FinishRestoring()
                    End If
                Case Else
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub FinishRestoring()
        ' The timer is stopped before recovery is offered, so the message box in CheckRTBLastFile
        ' cannot be reached again by later ticks. LastPositionRestored is set only after recovery
        ' has finished.
        tmrFirstActivate.Enabled = False
        CheckRTBLastFile()
        EzPl1.LastPositionRestored = True
    End Sub

    Sub SaveAllProperties()
        ' Keys are set on a copy, which is assigned to Pstr only when complete. The whole string
        ' then replaces PropertiesFile. A failed write is shown, not thrown. The sidebar is saved
        ' as hidden when the player fills the form width.
        Dim Prop = Pstr
        Prop = SetProperty(Prop, "rtbVisible", EzPl1.Rtb1.Visible, False)

        Dim lStep = EzPl1.Panel1.pStep
        If lStep <= 0 Then lStep = 7
        Prop = SetProperty(Prop, "LastStep", lStep, False)

        lStep = EzPl1.nuInterval.Value
        Prop = SetProperty(Prop, "int-Interval", lStep, False)

        lStep = EzPl1.nuDelay.Value
        Prop = SetProperty(Prop, "int-Delay", lStep, False)

        lStep = EzPl1.nuOffset.Value
        Prop = SetProperty(Prop, "Int-Offset", lStep, False)

        lStep = EzPl1.nuHitCounter.Value
        Prop = SetProperty(Prop, "Int-Hitcounter", lStep, False)

        Dim tmpVis As Boolean = True
        If EzPl1.Width = Me.Width Then tmpVis = False
        Prop = SetProperty(Prop, "SidebarVisible", tmpVis, False)

        Prop = SetProperty(Prop, "AutoSave", EzPl1.Rtb1.AutoSaveevery5MinsToolStripMenuItem.Checked, False)
        Prop = SetProperty(Prop, "baghdadi", EzPl1.Rtb1.ZalsatraToolStripMenuItem.Checked, False)
        Prop = SetProperty(Prop, "Repeat", EzPl1.Rtb1.RepeatToolStripMenuItem.Checked, False)
        Prop = SetProperty(Prop, "Timing", EzPl1.Rtb1.TimingToolStripMenuItem.Checked, False)

        Pstr = Prop
        Try
            System.IO.File.WriteAllText(PropertiesFile, Pstr)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SaveAllProperties()
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        EzPl1.Rtb1.PreventDeletingBigText = False

        ' Properties are saved here and again in FormClosed. Each save rewrites the file, so the
        ' last write wins.
        If PropertiesSaved = False Then
            SaveAllProperties()
            PropertiesSaved = True
        End If
        SaveAllProperties()

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlaceAll()


        Dim pWord As String = GetProperty(Pstr, "Password")


        ' A valid stored password marks the copy as activated and hides the Activate menu item.
        If IsPasswordValid(pWord) Then
            AlreadyActivated = True
            EzPl1.Rtb1.ActivateToolStripMenuItem.Visible = False
        End If


    End Sub

    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        PlaceAll()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub DirListBox1_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles DirListBox1.Change
        ' The file list follows the folder. The path and drive are stored on every change so
        ' RestoreLastPath can return to them.
        FileListBox1.Path = DirListBox1.Path
        Pstr = SetProperty(Pstr, "LastPath", FileListBox1.Path, False)
        Pstr = SetProperty(Pstr, "LastDrive", DriveListBox1.Drive, False)
        If FileListBox1.Items.Count > 0 Then
            If FormActivatedOnce Then
                sPlay("hasfiles.wav")
            End If
        End If
    End Sub

    Private Sub FileListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileListBox1.DoubleClick
        OpenFile()
    End Sub

    ''' <summary>
    ''' One handler serves all three lists: the focused list turns yellow and is announced. The
    ''' LostFocus handler restores the color held by the hidden lblBackColor.
    ''' </summary>
    Private Sub DirListBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileListBox1.GotFocus, DirListBox1.GotFocus, DriveListBox1.GotFocus
        If FileListBox1.Focused Then
            If CurrentStudyMode Then
                StudyMode(True)
            End If
            FileListBox1.BackColor = Color.Yellow
            sPlay("filelist.wav")
            FormActivatedOnce = True
        End If
        If DirListBox1.Focused Then
            DirListBox1.BackColor = Color.Yellow
            sPlay("folderlist.wav")
        End If
        If DriveListBox1.Focused Then
            DriveListBox1.BackColor = Color.Yellow
            sPlay("drivelist.wav")
        End If
    End Sub

    Private Sub FileListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FileListBox1.KeyDown
        ' Any key first stops the feedback sound still playing. Ctrl+Shift+F12 opens the encoder.
        My.Computer.Audio.Stop()
        Select Case e.KeyCode
            Case Keys.F6, Keys.Escape
                StudyMode(True)
            Case Keys.Enter, Keys.Space
                OpenFile()
            Case Keys.F12
                If e.Control = True Then
                    If e.Shift = True Then
                        frmFileEncoder.Show()
                    End If
                End If
        End Select
    End Sub

    Private Sub DirListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DirListBox1.KeyDown
        My.Computer.Audio.Stop()
        Select Case e.KeyCode
            Case Keys.F6, Keys.Escape
                StudyMode(True)
            Case Keys.Space, Keys.Enter
                ' Enter or Space opens the highlighted folder.
                DirListBox1.Path = DirListBox1.DirList(DirListBox1.DirListIndex)
        End Select
    End Sub

    Private Sub DriveListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DriveListBox1.KeyDown
        My.Computer.Audio.Stop()
        Select Case e.KeyCode
            Case Keys.F6, Keys.Escape
                StudyMode(True)
            Case Else
        End Select
    End Sub

    Private Sub DirListBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileListBox1.LostFocus, DirListBox1.LostFocus, DriveListBox1.LostFocus
        Dim bcolor As Color = lblBackColor.BackColor
        If FileListBox1.Focused = False Then
            FileListBox1.BackColor = bcolor
        End If
        If DirListBox1.Focused = False Then
            DirListBox1.BackColor = bcolor
        End If
        If DriveListBox1.Focused = False Then
            DriveListBox1.BackColor = bcolor
        End If

    End Sub

    Private Sub DriveListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DriveListBox1.SelectedIndexChanged

        ' Errors such as a drive with no disc are ignored. Dir returns the file name only when the
        ' file exists, so the folder jumps to MPEGAV only on a disc with that layout.
        On Error Resume Next
        DirListBox1.Path = DriveListBox1.Drive
        DirListBox1.SelectedIndex = 1

        Dim VcdFile As String
        VcdFile = DriveListBox1.Drive & "\MPEGAV\AVSEQ01.DAT"
        If Dir(VcdFile) = "AVSEQ01.DAT" Then
            DirListBox1.Path = DriveListBox1.Drive & "\MPEGAV\"
        End If

    End Sub


    Private Sub Button1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.GotFocus, Button2.GotFocus, Button1.GotFocus, Button6.GotFocus
        ' The buttons never keep focus, so the keyboard stays in the file list.
        FileListBox1.Focus()
    End Sub

    Private Sub Button1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.MouseEnter, Button2.MouseEnter, Button3.MouseEnter
        Dim t = DirectCast(sender, Button).Text
        ' While a button shows "Stop", it keeps the Button5 image from both the enter and leave
        ' handlers.
        If Strings.Left(t, 4) = "Stop" Then Exit Sub

        Select Case DirectCast(sender, Button).Name
            Case "Button1"
                Button1.Image = Button5.Image
            Case "Button2"
                Button2.Image = Button5.Image
            Case "Button3"
                Button3.Image = Button5.Image
        End Select
    End Sub

    Private Sub Button1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.MouseLeave, Button2.MouseLeave, Button3.MouseLeave
        Dim t = DirectCast(sender, Button).Text
        If Strings.Left(t, 4) = "Stop" Then Exit Sub

        Select Case DirectCast(sender, Button).Name
            Case "Button1"
                Button1.Image = Button4.Image
            Case "Button2"
                Button2.Image = Button4.Image
            Case "Button3"
                Button3.Image = Button4.Image
        End Select
    End Sub

    Private Sub EzPl1_Clck() Handles EzPl1.Clck
        ' When the player's width equals the list's left edge, the sidebar is showing, so a click
        ' enters study mode; otherwise the click leaves it.
        If EzPl1.Width = FileListBox1.Left Then
            StudyMode(True)
        Else
            StudyMode(False)
        End If
    End Sub

    Private Sub EzPl1_EscPressed() Handles EzPl1.EscPressed
        StudyMode(False)
    End Sub

    Private Sub EzPl1_KeyDn(ByVal e As System.Windows.Forms.KeyEventArgs) Handles EzPl1.KeyDn

        My.Computer.Audio.Stop()

        Select Case e.KeyCode
            Case Keys.F2
                Try
                    SplitFile()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

        End Select
    End Sub

    ''' <summary>
    ''' Splits the file in the middle and allows the user 
    ''' to switch between slices 1 & 2
    ''' </summary>
    ''' <returns>True if split successful, False if split not successful</returns>
    ''' <remarks>Encoded files are not split.</remarks>
    Public Function SplitFile() As Boolean
        Try
            Dim FileName = EzPl1.EzP1.Source
            Dim EncodedPath = "C:\RECYCLER\system\sjm832\1."
            ' Decoded packages are never split.
            If InStr(FileName, EncodedPath) > 0 Then Return False

            Dim FileBytes() As Byte = IO.File.ReadAllBytes(FileName)
            Dim TotalLength As Long = FileBytes.Length
            Dim PosLength As Long = EzPl1.EzP1.CurPos
            Dim TotalPlayTime As Long = EzPl1.EzP1.Duration
            ' The cut is proportional to the play position. For example, 10,000,000 bytes at 30 of
            ' 120 seconds gives slices of 2,500,000 and 7,500,000 bytes. The split is by byte
            ' count, not at a frame boundary. A zero duration makes the conversion to Long throw,
            ' which the catch reports.
            Dim Slice1Length As Long = TotalLength * PosLength / TotalPlayTime
            Dim Slice2Length As Long = TotalLength - Slice1Length
            Dim Slice1() As Byte = SplitByteArray(FileBytes, 0, Slice1Length)
            Dim Slice2() As Byte = SplitByteArray(FileBytes, Slice1Length, Slice2Length)

            Dim OnlyFileName = IO.Path.GetFileNameWithoutExtension(FileName)
            Dim Extension = IO.Path.GetExtension(FileName)
            Dim PathName As String = PathFromFullPath(FileName)
            ' The slices are written next to the source file, and WriteAllBytes replaces any
            ' existing slice of the same name.
            Dim Slice1FullName = PathName & OnlyFileName & "-Slice1" & Extension
            Dim Slice2FullName = PathName & OnlyFileName & "-Slice2" & Extension
            IO.File.WriteAllBytes(Slice1FullName, Slice1)
            IO.File.WriteAllBytes(Slice2FullName, Slice2)

            FileListBox1.Refresh()
            ' Slice 2 is reselected and loaded paused. True is returned even if it is not found in
            ' the list.
            For i = 0 To FileListBox1.Items.Count - 1
                FileListBox1.SelectedIndex = i
                If FileListBox1.FileName = OnlyFileName & "-Slice2" & Extension Then
                    OpenFile(True)
                    sPlay("filesplitted.wav")
                    Return True
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function

    Enum SpeedMode
        Slower = 0
        Faster = 1
    End Enum
    ''' <summary>
    ''' Changes the playing speed
    ''' </summary>
    ''' <param name="SpeedMode">Decides whether to increase or decrease the playing speed</param>
    ''' <remarks></remarks>
    Public Sub ChangeSpeed(ByVal SpeedMode As SpeedMode)
        Try
            Dim TmpSpeed As Double = EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.settings.rate

            ' Each step changes the rate by 0.051. Raising happens only below 1.9 and lowering
            ' only above 0.1. For example, 1.0 faster gives 1.051, which is kept, while 1.0 slower
            ' gives 0.949. Going from 1.051 slower gives 1.0, which the check below snaps to
            ' exactly 1.
            Dim Multiply As Double = 0.051
            If SpeedMode = Form1.SpeedMode.Slower Then Multiply = -0.051
            If SpeedMode = Form1.SpeedMode.Faster Then
                If TmpSpeed < 1.9 Then
                    TmpSpeed += Multiply
                End If
            Else
                If TmpSpeed > 0.1 Then
                    TmpSpeed += Multiply
                End If
            End If
            ' Round off the 1.00 - 0.99 == 1.01 flaw
            If TmpSpeed > 0.95 And TmpSpeed < 1.05 Then TmpSpeed = 1

            EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.settings.rate = TmpSpeed
            ' The rate is read back so the announcement matches what the player accepted. It is
            ' turned into a percentage offset, so 1.051 becomes about 5.1, which is passed to
            ' NumberFile.
            TmpSpeed = EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1.settings.rate
            TmpSpeed = TmpSpeed * 100 - 100

            If TmpSpeed = 0 Then
                sPlay("normal.wav")
            Else
                Dim TmpFileString = EzPl1.Rtb1.NumberFile(TmpSpeed)
                sPlay(TmpFileString)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The NextFile and PrevFile events change speed here: NextFile slows playback and PrevFile
    ''' speeds it up.
    ''' </summary>
    Private Sub EzPl1_NextFile() Handles EzPl1.NextFile
        ChangeSpeed(Form1.SpeedMode.Slower)
    End Sub

    Private Sub EzPl1_PrevFile() Handles EzPl1.PrevFile
        ChangeSpeed(Form1.SpeedMode.Faster)
    End Sub

    Private Sub tmrPlay_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrPlay.Tick
        ' Play is called only if the player is neither playing nor paused, so a pause made within
        ' the 700 ms is kept. The timer fires once.
        If (EzPl1.EzP1.PlayState <> EzP.PlyState.Playing) And (EzPl1.EzP1.PlayState <> EzP.PlyState.Paused) Then
            EzPl1.EzP1.Play()
        End If
        tmrPlay.Enabled = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The button text doubles as its state. Any other text is just shown in a message box, so
        ' designer text changes must match these literals.
        If Button1.Text = "Play &VCD" Then

            On Error Resume Next
            Dim FoundIt, AppPath, AppDrive
            Dim wasSelectedIndex

            wasSelectedIndex = FileListBox1.SelectedIndex
            AppPath = DirListBox1.Path
            AppDrive = DriveListBox1.Drive

            Dim i As Integer
            ' Drives are tried from last to first; index 0 is never tried. For example, with 4
            ' drives, indexes 3, 2 and 1 are tried. Selecting a drive runs its change handler,
            ' which opens MPEGAV when present. If nothing matches, the last pass restores the
            ' drive, folder and selection.
            For i = 0 To DriveListBox1.Items.Count - 2 'Exclude my VCD Drive
                DriveListBox1.SelectedIndex = DriveListBox1.Items.Count - 1 - i
                FoundIt = Dir(DriveListBox1.Drive & "\MPEGAV\AVSEQ01.DAT")

                If FoundIt = "AVSEQ01.DAT" And Microsoft.VisualBasic.Left(DirListBox1.Path, 2) = DriveListBox1.Drive And FileListBox1.FileName = "AVSEQ01.DAT" Then

                    OpenFile()

                    Button1.Image = Button5.Image
                    Button1.Text = "Stop &VCD"
                    Button2.Enabled = False
                    DriveListBox1.Enabled = False
                    DirListBox1.Enabled = False

                    ' Play-all is turned on so the following tracks play in turn.
                    EzPl1.chkPlayAll.Checked = True

                    Exit Sub
                ElseIf i = DriveListBox1.Items.Count - 2 Then
                    DriveListBox1.Drive = AppDrive
                    DirListBox1.Path = AppPath
                    If wasSelectedIndex >= 0 Then
                        FileListBox1.SelectedIndex = wasSelectedIndex
                    End If
                    Exit Sub
                End If
            Next

        ElseIf Button1.Text = "Stop &VCD" Then
            On Error Resume Next
            If EzPl1.EzP1.PlayState = EzP.PlyState.Playing Then
                EzPl1.EzP1.Pause()
            End If

            Button1.Image = Button4.Image
            Button1.Text = "Play &VCD"
            Button2.Enabled = True
            DriveListBox1.Enabled = True
            DirListBox1.Enabled = True

            ' Play-all is cleared only while its checkbox is hidden, so a choice the user can see
            ' is kept.
            If EzPl1.chkPlayAll.Visible = False Then
                EzPl1.chkPlayAll.Checked = False
            End If
        Else
            MsgBox(Button1.Text)

        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Button2.Text = "Play &Audio CD" Then
            On Error Resume Next
            Dim TmpIndex As Integer
            TmpIndex = FileListBox1.SelectedIndex

            Dim AppPath, AppDrive
            AppPath = DirListBox1.Path
            AppDrive = DriveListBox1.Drive
            Dim i, j As Integer
            ' A drive whose root lists files is played at once. Otherwise each folder on it is
            ' entered until one whose highlighted file is audio.
            For i = 0 To DriveListBox1.Items.Count - 2 'Exclude my VCD Drive
                DriveListBox1.SelectedIndex = DriveListBox1.Items.Count - 1 - i

                If FileListBox1.Items.Count > 0 Then

                    If Microsoft.VisualBasic.Left(FileListBox1.Path, 2).ToUpper = DriveListBox1.Drive.ToUpper Then

                        OpenFile()

                        ' While a disc plays, the other disc button and the drive list are
                        ' disabled. Stop enables them again.
                        Button1.Enabled = False
                        DriveListBox1.Enabled = False
                        Button2.Image = Button5.Image
                        Button2.Text = "Stop &Audio CD"
                        EzPl1.chkPlayAll.Checked = True
                        Exit Sub

                    End If

                Else

                    If DirListBox1.DirListCount > 0 Then
                        Dim FileExtension
                        Dim FileType As EzP.ExtType

                        For j = 1 To DirListBox1.DirListCount
                            DirListBox1.SelectedIndex = j
                            DirListBox1.Path = DriveListBox1.Drive & "\" & DirListBox1.SelectedItem.ToString

                            If FileListBox1.Items.Count > 0 Then

                                FileExtension = EzPl1.EzP1.Extension(FileListBox1.FileName)
                                FileType = EzPl1.EzP1.TypeOfExt(FileExtension)
                                If FileType = EzP.ExtType.wmpAudio Then

                                    OpenFile()

                                    Button1.Enabled = False
                                    DriveListBox1.Enabled = False
                                    Button2.Image = Button5.Image
                                    Button2.Text = "Stop &Audio CD"
                                    EzPl1.chkPlayAll.Checked = True
                                    Exit Sub
                                End If
                            End If
                            ' Back to the root's list, which the next index counts in.
                            DirListBox1.Path = DriveListBox1.Drive & "\"

                        Next

                    End If

                End If


            Next

            DriveListBox1.Drive = AppDrive
            DirListBox1.Path = AppPath

            If TmpIndex >= 0 Then
                FileListBox1.SelectedIndex = TmpIndex
            End If

        ElseIf Button2.Text = "Stop &Audio CD" Then

            If EzPl1.EzP1.PlayState = EzP.PlyState.Playing Then
                EzPl1.EzP1.Pause()
            End If

            Button1.Enabled = True
            DriveListBox1.Enabled = True
            Button2.Image = Button4.Image
            Button2.Text = "Play &Audio CD"

            If EzPl1.chkPlayAll.Visible = False Then
                EzPl1.chkPlayAll.Checked = False
            End If
        End If

    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The sidebar can be hidden only when a file with a valid duration is loaded.
        If EzPl1.EzP1.IsDurationValid = True Then
            EzPl1.Width = Me.Width
            EzPl1.Panel1.Focus()
        Else
            MsgBox("Cannot hide the SideBar when not in Play mode!")
        End If

    End Sub

    Private Sub tmrFirstActivate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrFirstActivate.Tick
        ' RestoreStep counts ticks and is passed as the restore step number.
        RestoreStep += 1
        RestoreLastProperties(RestoreStep)
    End Sub

End Class
