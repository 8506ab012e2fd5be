''' <summary>
''' The player panel EzPl: its play/pause and step control (Panel) and the player behind it.
''' </summary>
Public Class PlayerTests
    Inherits ProgramTest

    ''' <summary>
    ''' Loads a recording of the media folder paused, as the main window does for a single file.
    ''' </summary>
    Friend Shared Function Load(ByVal Name As String) As Form1
        ' Each call starts a fresh main window through App.Main.
        Dim f As Form1 = App.Main()
        f.DirListBox1.Path = App.MediaDir
        ' Refresh makes the list show the media folder's current files before the name is looked
        ' up.
        f.FileListBox1.Refresh()
        f.FileListBox1.SelectedIndex = f.FileListBox1.Items.IndexOf(Name)
        ' The True argument is what opens the file paused; tests that need sound call Play
        ' themselves.
        f.OpenFile(True)
        Return f
    End Function

    <Fact>
    Public Sub ArrowKeysOnThePanelStepThePlayerByTheStep()
        UI.Run(Sub()
                   Dim p As EzPl = Load("a.wav").EzPl1
                   ' With a step of 5 from 20, Left gives 15 and two Rights give 15 + 5 + 5 = 25.
                   p.Panel1.pStep = 5
                   p.EzP1.CurPos = 20
                   UI.Key(p.Panel1, Keys.Left)
                   Assert.Equal(15L, p.EzP1.CurPos)
                   UI.Key(p.Panel1, Keys.Right)
                   UI.Key(p.Panel1, Keys.Right)
                   Assert.Equal(25L, p.EzP1.CurPos)
                   ' The panel's own move steps from where the player is too.
                   p.mMoveTo(Keys.Left)
                   ' From 25, mMoveTo Left gives 20 and Right then gives 25 again.
                   Assert.Equal(20L, p.EzP1.CurPos)
                   p.mMoveTo(Keys.Right)
                   Assert.Equal(25L, p.EzP1.CurPos)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheFullWindowButtonReportsTheScreenMode()
        UI.Run(Sub()
                   Dim p As EzPl = Load("a.wav").EzPl1
                   Dim Modes As New List(Of EzPl.ScreenMode)
                   AddHandler p.ScreenModeChanged, Sub(m) Modes.Add(m)
                   ' Each click toggles the mode; the handler records both changes in order, so
                   ' the joined list reads FullWindow then Normal.
                   p.Button2.PerformClick()
                   p.Button2.PerformClick()
                   Assert.Equal("FullWindow Normal", String.Join(" ", Modes))
               End Sub)
    End Sub

    <Fact>
    Public Sub TheSeekBarShowsTheValueWithinItsRange()
        UI.Run(Sub()
                   Dim Bar As UserControl1 = Load("a.wav").EzPl1.EzP1.UserControl11
                   ' The fill can span from the end of the left picture to the start of the right
                   ' one.
                   Dim Track As Integer = Bar.PictureBox3.Left - Bar.PictureBox1.Width
                   ' The maximum is set first so that a minimum of 50 lies below it.
                   Bar.MaxVal = 100
                   Bar.MinVal = 50
                   Bar.CurrentValue = 100
                   Assert.Equal(Track, Bar.PictureBox2.Width)
                   Bar.CurrentValue = 75
                   ' With range 50 to 100, a value of 75 is (75 - 50) / (100 - 50), half the
                   ' track.
                   Assert.Equal(Track \ 2, Bar.PictureBox2.Width, 1)
                   ' A minimum set to the maximum stays one below it.
                   Bar.MinVal = 100
                   ' A minimum of 100 against a maximum of 100 is kept at 99.
                   Assert.Equal(99L, Bar.MinVal)
                   ' The minimum is lowered before the maximum drops to 60, so the new maximum
                   ' stays above it.
                   Bar.MinVal = 0
                   Bar.MaxVal = 60
               End Sub)
    End Sub

    <Fact>
    Public Sub ThePanelAndThePlayerKeepInStep()
        UI.Run(Sub()
                   Dim p As EzPl = Load("a.wav").EzPl1
                   ' Space on the panel toggles the player between playing and paused.
                   UI.Key(p.Panel1, Keys.Space)
                   Assert.Equal(EzP.PlyState.Playing, p.EzP1.PlayState)
                   UI.Key(p.Panel1, Keys.Space)
                   Assert.Equal(EzP.PlyState.Paused, p.EzP1.PlayState)
                   Assert.Equal(Panel.PPStatusType.Paused, p.Panel1.PPStatus)
                   ' Driving the player directly still updates the panel's status.
                   p.EzP1.Play()
                   Assert.Equal(Panel.PPStatusType.IsPlaying, p.Panel1.PPStatus)
                   p.EzP1.Pause()
               End Sub)
    End Sub

    <Fact>
    Public Sub ANewFileOfAnotherLengthStartsAtZero()
        UI.Run(Sub()
                   Dim f As Form1 = Load("a.wav")
                   f.EzPl1.EzP1.Play()
                   f.EzPl1.EzP1.CurPos = 15
                   ' Pumping lets playback run on from 15 before the next file is opened.
                   UI.Pump(700)
                   f.FileListBox1.SelectedIndex = f.FileListBox1.Items.IndexOf("b.wav")
                   UI.Key(f.FileListBox1, Keys.Enter)
                   Assert.Equal(EzP.PlyState.Playing, f.EzPl1.EzP1.PlayState)
                   ' A maximum of 30 shows b.wav's range was loaded, and a position under 2 shows
                   ' it restarted rather than keeping 15.
                   Assert.Equal(30L, f.EzPl1.EzP1.UserControl11.MaxVal)
                   Assert.True(f.EzPl1.EzP1.CurPos < 2)
                   f.EzPl1.EzP1.Pause()
               End Sub)
    End Sub

    <Fact>
    Public Sub AtTheEndOfAFilePlayAllMovesToTheNext()
        UI.Run(Sub()
                   Dim f As Form1 = Load("a.wav")
                   Dim States As New List(Of EzP.PlyState)
                   AddHandler f.EzPl1.EzP1.PlayStateChanged, Sub(s) States.Add(s)
                   ' Play-all makes the end of a file open the next one in the list.
                   f.EzPl1.chkPlayAll.Checked = True
                   f.EzPl1.EzP1.Play()
                   ' Jumping near the end lets the move happen within the pump's five seconds.
                   f.EzPl1.EzP1.CurPos = 59
                   Dim Moved As Boolean = PumpUntil(Function() f.EzPl1.EzP1.Source.EndsWith("\b.wav"), 5000)
                   ' Play-all is turned off once the move is seen, so b.wav's end is a plain stop.
                   f.EzPl1.chkPlayAll.Checked = False
                   Assert.True(Moved)
                   Assert.Equal("b.wav", f.FileListBox1.FileName)
                   Assert.True(PumpUntil(Function() f.EzPl1.EzP1.PlayState = EzP.PlyState.Playing, 3000))
                   ' No stop is reported after the next file's play.
                   Assert.Equal(EzP.PlyState.Playing, States.Last())
                   ' The last file's end is reported as a stop that stands.
                   f.EzPl1.EzP1.CurPos = 29
                   ' After Stopped arrives, 300 ms more pumping checks that no later state
                   ' replaces it.
                   Assert.True(PumpUntil(Function() States.Last() = EzP.PlyState.Stopped, 3000))
                   UI.Pump(300)
                   Assert.Equal(EzP.PlyState.Stopped, States.Last())
                   f.EzPl1.EzP1.Pause()
               End Sub)
    End Sub
End Class
