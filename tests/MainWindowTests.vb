Imports System.Collections.ObjectModel
Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' The main window's jobs, through Form1 as the program starts it.
''' </summary>
Public Class MainWindowTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartRestoresTheLastFolderAndFile()
        ' App.Main records what the first start restored; the test settings are expected to name
        ' the media folder and b.wav, which is also loaded.
        UI.Run(Sub() App.Main())
        Assert.Equal(App.MediaDir, App.StartFolder)
        Assert.Equal("b.wav", App.StartFile)
        Assert.Equal(App.MediaDir & "\b.wav", App.StartSource)
    End Sub

    <Fact>
    Public Sub ClosingSavesTheSettings()
        UI.Run(Sub()
                   Dim f As Form1 = App.Main()
                   f.DirListBox1.Path = App.MediaDir
                   f.FileListBox1.SelectedIndex = f.FileListBox1.Items.IndexOf("a.wav")
                   f.OpenFile()
                   f.EzPl1.Panel1.pStep = 9
                   f.EzPl1.Rtb1.ZalsatraToolStripMenuItem.Checked = True
                   f.Close()
                   Assert.True(f.IsDisposed)
               End Sub)
        Dim Saved As String = File.ReadAllText(PropertiesFile)
        ' Closing must write step 9 and the checked Zalsatra item, stored under the key Baghdadi,
        ' to the properties file; the next start must read both back.
        Assert.Equal("9", GetProperty(Saved, "LastStep"))
        Assert.Equal("True", GetProperty(Saved, "Baghdadi"))
        UI.Run(Sub()
                   Dim f As Form1 = App.Main()
                   Assert.Equal(9.0!, f.EzPl1.Panel1.pStep)
                   Assert.True(f.EzPl1.Rtb1.ZalsatraToolStripMenuItem.Checked)
                   f.EzPl1.Rtb1.ZalsatraToolStripMenuItem.Checked = False
               End Sub)
        Assert.Empty(UI.Messages)
    End Sub

    <Fact>
    Public Sub SettingsWithoutStepFileIndexOrBaghdadiRestoreTheRestQuietly()
        UI.Run(Sub()
                   Dim f As Form1 = App.Main()
                   Dim Kept As String = Pstr
                   Dim Missing() As String = {"laststep:", "lastfileindex:", "baghdadi:"}
                   ' Lines starting with any of the three lowercase keys are dropped and a
                   ' beepwhencapslockison line is added; splitting and joining on CR LF keeps
                   ' every other line as it was.
                   Pstr = String.Join(vbCrLf, Kept.Split({vbCrLf}, StringSplitOptions.None).Where(Function(l) Not Missing.Any(Function(m) l.StartsWith(m)))) & vbCrLf & "beepwhencapslockison: True"
                   f.EzPl1.Panel1.pStep = 3
                   f.FileListBox1.SelectedIndex = 1
                   ' pStep and the file index were moved to 3 and 1 first, so 7 and 0 below show
                   ' what the restore sets when the keys are absent.
                   f.RestoreLastProperties(2)
                   ' Pstr is put back before any assert, so a failure does not leave the trimmed
                   ' settings for later tests.
                   Pstr = Kept
                   Assert.Empty(UI.Messages)
                   Assert.Equal(7.0!, f.EzPl1.Panel1.pStep)
                   Assert.Equal(0, f.FileListBox1.SelectedIndex)
                   Assert.True(f.EzPl1.Rtb1.BeepWhenCapslockIsOnToolStripMenuItem.Checked)
                   f.EzPl1.Rtb1.BeepWhenCapslockIsOnToolStripMenuItem.Checked = False
               End Sub)
    End Sub

    <Fact>
    Public Sub AutoSaveAndAdd1MinuteComeBackAsLeft()
        UI.Run(Sub()
                   Dim r As RTB = App.Main().EzPl1.Rtb1
                   ' Each is left by the user's click, from the other state.
                   r.AutoSaveevery5MinsToolStripMenuItem.Checked = True
                   r.AutoSaveevery5MinsToolStripMenuItem.PerformClick()
                   r.Add1MinuteToTinyFilesToolStripMenuItem.Checked = False
                   r.Add1MinuteToTinyFilesToolStripMenuItem.PerformClick()
                   ' Closing saves both states; the next start must show AutoSave off and
                   ' Add1Minute on.
                   App.Main().Close()
               End Sub)
        UI.Run(Sub()
                   Dim r As RTB = App.Main().EzPl1.Rtb1
                   Assert.False(r.AutoSaveevery5MinsToolStripMenuItem.Checked)
                   Assert.True(r.Add1MinuteToTinyFilesToolStripMenuItem.Checked)
                   r.Add1MinuteToTinyFilesToolStripMenuItem.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub WithFeedbackWithSoundTheListsAndThePanelKeysLeaveItRunning()
        UI.Run(Sub()
                   ' The click turns sound feedback on, and the close saves it under the key
                   ' Speech.
                   App.Main().EzPl1.Rtb1.FeedbackWithSoundToolStripMenuItem.PerformClick()
                   App.Main().Close()
               End Sub)
        ' The item stores its CheckState, which reads back as True.
        Assert.True(CBool2(GetProperty(File.ReadAllText(PropertiesFile), "Speech")))
        UI.Run(Sub()
                   Dim f As Form1 = App.Main()
                   Assert.True(f.EzPl1.Rtb1.FeedbackWithSoundToolStripMenuItem.Checked)
                   ' Each list gets the focus in turn, with 300 ms of pumping for what runs on the
                   ' focus change while feedback is on; nothing here is asserted, so the steps
                   ' pass if none of them throws.
                   For Each List As Control In {f.DriveListBox1, f.DirListBox1, f.FileListBox1}
                       List.Focus()
                       UI.Pump(300)
                   Next
                   UI.Key(f.EzPl1.Panel1, Keys.Up)
                   UI.Key(f.EzPl1.Panel1, Keys.Down)
                   UI.Pump(300)
                   ' The editor left visible by other tests brought back study mode.
                   UI.Key(f.EzPl1.Panel1, Keys.Escape)
                   f.EzPl1.Rtb1.FeedbackWithSoundToolStripMenuItem.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub EnterOnAFolderListsItsRecordings()
        Directory.CreateDirectory(Path.Combine(App.MediaDir, "sub"))
        App.WriteWav(Path.Combine(App.MediaDir, "sub", "c.wav"), 5)
        UI.Run(Sub()
                   Dim f As Form1 = App.Main()
                   f.DirListBox1.Path = App.MediaDir
                   ' Setting Path to the folder it already shows returns without rereading it, so
                   ' Refresh is what lists the "sub" folder made above.
                   f.DirListBox1.Refresh()
                   Assert.Contains("a.wav", f.FileListBox1.Items.Cast(Of String))
                   ' The file list is expected to hold a.wav and leave out notes.txt.
                   Assert.DoesNotContain("notes.txt", f.FileListBox1.Items.Cast(Of String))
                   f.DirListBox1.SelectedIndex = f.DirListBox1.Items.IndexOf("sub")
                   ' Enter on the selected folder opens it: the file list then holds c.wav alone,
                   ' and LastPath in Pstr names the subfolder.
                   UI.Key(f.DirListBox1, Keys.Enter)
                   Assert.Equal({"c.wav"}, f.FileListBox1.Items.Cast(Of String).ToArray())
                   Assert.Equal(Path.Combine(App.MediaDir, "sub"), GetProperty(Pstr, "LastPath"))
               End Sub)
    End Sub

    <Fact>
    Public Sub EnterOnAFilePlaysItAndAgainPausesIt()
        UI.Run(Sub()
                   Dim f As Form1 = App.Main()
                   f.DirListBox1.Path = App.MediaDir
                   f.FileListBox1.SelectedIndex = f.FileListBox1.Items.IndexOf("a.wav")
                   ' Enter on a file loads and plays it; the duration is the 60 s written for
                   ' a.wav, and a second Enter pauses.
                   UI.Key(f.FileListBox1, Keys.Enter)
                   Assert.Equal(App.MediaDir & "\a.wav", f.EzPl1.EzP1.Source)
                   Assert.Equal(EzP.PlyState.Playing, f.EzPl1.EzP1.PlayState)
                   Assert.Equal(60L, f.EzPl1.EzP1.Duration)
                   UI.Key(f.FileListBox1, Keys.Enter)
                   Assert.Equal(EzP.PlyState.Paused, f.EzPl1.EzP1.PlayState)
               End Sub)
    End Sub

    <Fact>
    Public Sub F2SplitsThePlayingFileAtThePosition()
        Dim Whole As String = Path.Combine(App.MediaDir, "split.wav")
        ' The 40-second file is 320,044 bytes: a 44-byte header and 8,000 bytes per second. Split
        ' at 10 s, a quarter of it, slice 1 must be 80,011 bytes (Length \ 4) and slice 2 the
        ' other 240,033; slice 2 is then selected and loaded.
        App.WriteWav(Whole, 40)
        UI.Run(Sub()
                   Dim f As Form1 = PlayerTests.Load("split.wav")
                   f.EzPl1.EzP1.CurPos = 10
                   UI.Key(f.EzPl1.Panel1, Keys.F2)
                   Assert.Equal("split-Slice2.wav", f.FileListBox1.FileName)
                   Assert.Equal(App.MediaDir & "\split-Slice2.wav", f.EzPl1.EzP1.Source)
               End Sub)
        Dim Length As Long = New FileInfo(Whole).Length
        Assert.Equal(Length \ 4, New FileInfo(Path.Combine(App.MediaDir, "split-Slice1.wav")).Length)
        Assert.Equal(Length - Length \ 4, New FileInfo(Path.Combine(App.MediaDir, "split-Slice2.wav")).Length)
    End Sub

    <Fact>
    Public Sub UpAndDownOnThePanelChangeTheSpeedByAStep()
        UI.Run(Sub()
                   Dim p As EzPl = PlayerTests.Load("a.wav").EzPl1
                   UI.Key(p.Panel1, Keys.Up)
                   ' Each Up or Down moves the rate by 0.051, compared to six decimals: 1.051,
                   ' 1.102, back to 1.0 after two Downs, then 0.949; the last Up returns it to 1.0
                   ' for later tests.
                   Assert.Equal(1.051, p.EzP1.Wmp1.AxWindowsMediaPlayer1.settings.rate, 6)
                   UI.Key(p.Panel1, Keys.Up)
                   Assert.Equal(1.102, p.EzP1.Wmp1.AxWindowsMediaPlayer1.settings.rate, 6)
                   UI.Key(p.Panel1, Keys.Down)
                   UI.Key(p.Panel1, Keys.Down)
                   Assert.Equal(1.0, p.EzP1.Wmp1.AxWindowsMediaPlayer1.settings.rate, 6)
                   UI.Key(p.Panel1, Keys.Down)
                   Assert.Equal(0.949, p.EzP1.Wmp1.AxWindowsMediaPlayer1.settings.rate, 6)
                   UI.Key(p.Panel1, Keys.Up)
               End Sub)
    End Sub

    <Fact>
    Public Sub StudyModeGivesThePlayerTheWholeWidth()
        UI.Run(Sub()
                   Dim f As Form1 = App.Main()
                   ' F6 on the file list enters study mode, where the player takes the form's
                   ' width; Escape on the panel leaves it, and the player then ends where the file
                   ' list begins.
                   UI.Key(f.FileListBox1, Keys.F6)
                   Assert.True(f.CurrentStudyMode)
                   Assert.Equal(f.Width, f.EzPl1.Width)
                   UI.Key(f.EzPl1.Panel1, Keys.Escape)
                   Assert.False(f.CurrentStudyMode)
                   Assert.Equal(f.FileListBox1.Left, f.EzPl1.Width)
               End Sub)
    End Sub

    <Fact>
    Public Sub AClickOnThePlayerEntersAndLeavesStudyMode()
        UI.Run(Sub()
                   Dim f As Form1 = App.Main()
                   Dim Player As Control = f.EzPl1.EzP1.Wmp1.AxWindowsMediaPlayer1
                   ' OnClick is protected, so it is called by reflection on the player control;
                   ' one click enters study mode and the next leaves it.
                   Dim Click As MethodInfo = GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
                   Click.Invoke(Player, {EventArgs.Empty})
                   Assert.True(f.CurrentStudyMode)
                   Click.Invoke(Player, {EventArgs.Empty})
                   Assert.False(f.CurrentStudyMode)
               End Sub)
    End Sub

    <Fact>
    Public Sub ASecondStartHandsItsFileToTheFirst()
        UI.Run(Sub()
                   Dim f As Form1 = PlayerTests.Load("a.wav")
                   ' The second start comes from another window, which has the focus.
                   Dim Other As New Form
                   ' Another form is shown and activated first, so the main window is not the
                   ' focused one when the second start arrives.
                   Other.Show()
                   Other.Activate()
                   UI.Pump(200)
                   Dim Application As Object = Global.EZTranscribe.My.MyProject.Application
                   Dim Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
                   ' The two protected handlers of WindowsFormsApplicationBase are called by
                   ' reflection: the main form is created, then the next start's arguments, b.wav
                   ' with BringToForeground True, are handed on.
                   GetType(WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", Flags).Invoke(Application, Nothing)
                   Dim Args As New StartupNextInstanceEventArgs(New ReadOnlyCollection(Of String)({App.MediaDir & "\b.wav"}), True)
                   GetType(WindowsFormsApplicationBase).GetMethod("OnStartupNextInstance", Flags).Invoke(Application, {Args})
                   ' The hand-over completes while events are pumped, so the test waits for b.wav
                   ' to become the source and closes the other form before asserting.
                   Dim HandedOn As Boolean = PumpUntil(Function() f.EzPl1.EzP1.Source = App.MediaDir & "\b.wav")
                   Other.Close()
                   Assert.True(HandedOn)
                   ' After the hand-over NewCmdLine is expected back at False, with b.wav selected
                   ' in the file list.
                   Assert.False(Global.EZTranscribe.My.MyProject.Application.NewCmdLine)
                   Assert.Equal("b.wav", f.FileListBox1.FileName)
               End Sub)
    End Sub
End Class
