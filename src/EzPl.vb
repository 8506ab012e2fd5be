''' <summary>
''' Wraps a media player control (EzP1) and a control strip (PictureBox1 holding Panel1, the step
''' box and the option check boxes) into one control with stepped seeking, interval playback, repeat
''' or play-all at end of file, volume, and a full-window mode that hides the strip. Panel1 and the
''' player drive each other: PPStatusChanged starts or pauses the player, and PlayStateChanged sets
''' the panel status and icon. Each handler checks the other side's state first, so the pair does
''' not loop. Step box text is turned into seconds by TxtToSec and stored in Panel1.pStep, which the
''' back and forward buttons and mMoveTo use to seek. Interval playback alternates tmrInterval
''' (play) and tmrDelay (pause). Full-window and auto-hide state are kept as the text of two labels,
''' and tmrFullWindow with the mouse-move counter hides and shows the strip.
''' </summary>
Public Class EzPl
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Position read just before a key-driven seek in mMoveTo, used as the base for clamping.
    ''' </summary>
    Private PositionBeforeMove As Long
    ''' <summary>
    ''' Interval playback settings in whole seconds, copied from the numeric boxes and multiplied by
    ''' 1000 for the timer intervals.
    ''' </summary>
    Private intInterval As Integer
    ''' <summary>
    ''' Number of tmrFullWindow ticks since the strip was last brought back; the strip hides once it
    ''' passes 2.
    ''' </summary>
    Private IdleTicks As Integer
    ''' <summary>
    ''' Counts player mouse-move events so that only every 36th move brings the strip back.
    ''' </summary>
    Private MouseMoves As Integer
    Private intDelay As Integer
    Private intOffset As Integer
    Private MouseIsMoving As Boolean
    Private mpI As Boolean
    Private MouseIsDown As Boolean
    Private FormTwoActivated As Boolean
    Private t6Flasher As Boolean
    Private f2MediaEnded As Boolean
    Private f2PlayNextFile As Boolean
    Private m1FullScreen As Boolean
    Private TN As Single
    Private FormFocus As Single
    Private sStep As Single 'current step
    Private PrevMouseX
    Private PrevMouseY
    Private NewMouseX
    Private NewMouseY
    Private kdPrevTime As Date
    Private kdNewTime As Date
    Private t3Counter As Single 'timer counter
    Private trTime As Single
    Private trOverLap As Single
    Private trStartPos As Single
    Private trDelay As Single
    Private SFile As String 'file in player
    Private LFile As String 'listbox1 file
    Private cPrevFocus As String 'the last focused state
#Region "Events"
    '---------------------------------------------------------------------------------------------------------------------
    Public Event Clck()
    Public Event EscPressed()
    Public Enum ScreenMode
        Normal
        FullWindow
    End Enum
    ''' <summary>
    ''' Raised only by the AutoHidePanel setter, and only when the stored value actually changes.
    ''' </summary>
    Public Event ScreenModeChanged(ByVal NewMode As ScreenMode)
    Public Event KeyDn(ByVal e As KeyEventArgs)
    Public Event Back()
    Public Event Forward()
    Public Event NextFile()
    Public Event PrevFile()
#End Region

#Region "Properties"
    '---------------------------------------------------------------------------------------------------------------------
    ' Using the AutoHidePanel property, the panel will fade away on the next mouse move
    ' after a specified interval of inactivity controlled by tmrFullWindow.Interval (in miliseconds)
    ' (1300 by default). Setting the property with False will keep away all fade away.
    ' Setting the property with false, will make it cancel the fade aginst the mouse moves aginst the event tmrFullWindow_Tick,
    ' and make the next mouse move make the panel viseble with the event EzP1_MouseMve.
    Public Property FullWindow() As Boolean
        Get
            ' The state lives in the label's text ("True" or "False") and is converted to Boolean
            ' here, so the label must keep holding one of those two strings.
            Return lblFullScreen.Text
        End Get
        Set(ByVal value As Boolean)
            ' Full-window mode is refused while the player has no valid duration, so nothing is
            ' hidden before a file is loaded; leaving the mode is always allowed.
            If value Then
                If EzP1.IsDurationValid = False Then
                    Exit Property
                End If
            End If
            Dim i As Integer
            Dim NewStep As Integer

            ' With loops at 1, each loop below runs once and the height change happens in one
            ' step.
            Dim loops As Integer = 1

            If value Then 'Full size setting
                ' The guard stops a second True from growing the player again. Example: strip 60
                ' high and Label1 20 high make the player 80 taller, so it covers the strip.
                If lblFullScreen.Text = False Then
                    NewStep = PictureBox1.Height + EzP1.Label1.Height
                    For i = 1 To loops
                        EzP1.Height = EzP1.Height + (1 / loops) * NewStep
                    Next i

                    lblFullScreen.Text = True
                End If
            Else 'Normal Size Setting
                If lblFullScreen.Text Then
                    For i = 1 To loops
                        ' Shrinking back sets the height absolutely to the strip's top, rather
                        ' than subtracting, so repeated calls land on the same size.
                        EzP1.Height = PictureBox1.Top
                    Next i

                    lblFullScreen.Text = False
                End If
            End If
        End Set
    End Property
    Public Property AutoHidePanel() As Boolean
        Get
            Return lblAutoHide.Text
        End Get
        Set(ByVal value As Boolean)
            ' Like FullWindow, auto-hide cannot be switched on until the player reports a valid
            ' duration.
            If value Then
                If EzP1.IsDurationValid = False Then
                    Exit Property
                End If
            End If
            ' Comparing against the string form means ScreenModeChanged is raised only on a real
            ' change, not on every assignment.
            If Not lblAutoHide.Text = value.ToString Then
                lblAutoHide.Text = value
                RaiseEvent ScreenModeChanged(If(value, ScreenMode.FullWindow, ScreenMode.Normal))
            End If

            ' Turning auto-hide on starts the idle countdown in tmrFullWindow_Tick; turning it off
            ' leaves the timer to stop itself on its next tick.
            If value Then
                If tmrFullWindow.Enabled = False Then
                    tmrFullWindow.Enabled = True
                End If
            End If
        End Set
    End Property
#End Region

#Region "Normal Functions"
    '---------------------------------------------------------------------------------------------------------------------
    Public Sub mMoveTo(ByVal KeyCode As Single)
        ' Seeks by one step, clamped to the range 0 to Duration. Example: step 5 at position 3
        ' going left gives 0; with duration 100 at position 97 going right gives 100. Codes other
        ' than Left and Right are ignored.
        If EzP1.IsDurationValid Then
            Dim StepSize As Single
            StepSize = Panel1.pStep
            PositionBeforeMove = EzP1.CurPos

            Select Case KeyCode
                Case Keys.Left
                    If PositionBeforeMove <= StepSize Then
                        EzP1.CurPos = 0
                    Else
                        EzP1.CurPos = PositionBeforeMove - StepSize
                    End If
                Case Keys.Right
                    Dim TotLen As Integer
                    TotLen = EzP1.Duration
                    If StepSize >= TotLen - PositionBeforeMove Then
                        EzP1.CurPos = TotLen
                    Else
                        EzP1.CurPos = PositionBeforeMove + StepSize
                    End If
            End Select
        End If
    End Sub
    Public Sub PlaceAll()

        ' The player fills everything above the strip. The controls below are then chained from
        ' the strip's right edge leftwards, so each Left depends on the control placed just before
        ' it and the statement order must be kept.
        EzP1.Height = Me.Height - PictureBox1.Height

        'Positioning of txtStep, lblStep and Panel1
        lblStep.Top = (PictureBox1.Height - (lblStep.Height + txtStep.Height)) \ 2
        lblStep.Left = PictureBox1.Width - lblStep.Width

        txtStep.Left = lblStep.Left + (lblStep.Width - (txtStep.Width + UpDown1.Width)) / 2

        UpDown1.Left = txtStep.Left + txtStep.Width

        txtStep.Top = lblStep.Top + lblStep.Height
        UpDown1.Top = txtStep.Top

        Panel1.Top = 0
        ' Panel1 is made square, as wide as the strip is high.
        Panel1.Width = PictureBox1.Height 'The height is the same as the width
        Panel1.Left = lblStep.Left - Panel1.Width

        'Positioning of buttons and labels in X, Y axes
        Button1.Top = PictureBox1.Height - Button1.Height
        ' The hit counter sits directly above Button1, and both are right-aligned to Panel1's left
        ' edge.
        nuHitCounter.Top = Button1.Top - nuHitCounter.Height
        Button1.Left = Panel1.Left - Button1.Width
        nuHitCounter.Left = Panel1.Left - nuHitCounter.Width

        chkInterval.Left = Button1.Left - chkInterval.Width
        chkInterval.Top = PictureBox1.Height - chkInterval.Height
        chkInterval.Left = Button1.Left - chkInterval.Width

        ' The three numeric boxes run right to left: interval, then delay, then offset, all on one
        ' baseline with their labels above.
        nuInterval.Top = PictureBox1.Height - nuInterval.Height
        nuInterval.Left = chkInterval.Left - nuInterval.Width
        nuDelay.Top = nuInterval.Top
        nuDelay.Left = nuInterval.Left - nuDelay.Width
        nuOffset.Top = nuInterval.Top
        nuOffset.Left = nuDelay.Left - nuOffset.Width

        lblInterval.Left = nuInterval.Left
        lblDelay.Left = nuDelay.Left
        lblOffset.Left = nuOffset.Left

        Dim lblY As Integer
        lblY = nuOffset.Top - lblOffset.Height
        lblInterval.Top = lblY
        lblDelay.Top = lblY
        lblOffset.Top = lblY

        chkRepeat.Top = chkInterval.Top
        chkPlayAll.Top = chkInterval.Top

        ' Repeat and play-all come left of the numeric boxes, so their position depends on
        ' nuOffset having been placed already.
        chkRepeat.Left = nuOffset.Left - chkRepeat.Width
        chkPlayAll.Left = chkRepeat.Left - chkPlayAll.Width

        Rtb1.Left = 30
        Rtb1.Top = 0
        Rtb1.Width = Me.Width - 60

        ' The volume control is placed just right of the play-state icon, offset by the strip's
        ' top.
        UserControl11.Left = PictureBox4.Left + PictureBox4.Width
        UserControl11.Top = PictureBox4.Top + PictureBox1.Top

        Button2.Top = Me.Height - Button2.Height

    End Sub
#End Region

#Region "Form Control Events"
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        RaiseEvent Clck()
    End Sub
    Private Sub PictureBox1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Resize
        ' Keeps Panel1 spanning the full strip height whenever the strip is resized. PlaceAll also
        ' sets Panel1.Left when the whole control resizes.
        Panel1.Top = 0
        Panel1.Height = PictureBox1.Height

        Panel1.Left = PictureBox1.Width - Panel1.Width
        Button2.Top = Me.Height - Button2.Height
    End Sub
    Private Sub EzPl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Clicks anywhere on the control send focus to Panel1, whose key events carry the keyboard
        ' shortcuts.
        Panel1.Focus()
    End Sub
    Private Sub EzPl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlaceAll()
        ' If auto-hide was already on, for example set in the designer, the hide countdown starts
        ' as soon as the control loads.
        If AutoHidePanel Then
            tmrFullWindow.Enabled = True
        End If
        EzP1.Volume = 100
    End Sub
    Private Sub EzPl_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        PlaceAll()
    End Sub
#End Region

#Region "Player's Control Events"
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub EzP1_Clck() Handles EzP1.Clck
        ' Focus goes back to Panel1 before the click is passed on to the host.
        Panel1.Focus()
        RaiseEvent Clck()
    End Sub
    Private Sub EzP1_EndOfStream() Handles EzP1.EndOfStream
        ' Runs at the end of the stream. It rewinds, pauses, shows the paused icon and zeroes the
        ' time label, then replays or moves on. Repeat is checked first, and the two check boxes
        ' clear each other, so at most one branch runs.
        If EzP1.UserControl11.CurrentValue <> 0 Then EzP1.UserControl11.CurrentValue = 0

        If EzP1.CurPos <> 0 Then 'Rewinding stream
            EzP1.CurPos = 0
        End If

        If EzP1.PlayState = EzP.PlyState.Playing Then 'Change to paused state
            EzP1.Pause()
        End If

        If Panel1.PPStatus <> Panel.PPStatusType.Paused Then 'Change Panel1 state to paused
            Panel1.PPStatus = Panel.PPStatusType.Paused
        End If
        ' PictureBox3 holds the paused-state image and PictureBox2 the playing one; PictureBox4
        ' shows whichever applies.
        PictureBox4.Image = PictureBox3.Image
        EzP1.Label1.Text = "00:00"
        If chkRepeat.Checked Then 'Replay stream
            EzP1.Play()
        ElseIf chkPlayAll.Checked Then
            PlayNextFile()
        End If
    End Sub
    Public Sub PlayNextFile()
        ' Moves to the next entry in Form1's file list and opens it. On the last entry nothing
        ' happens, so play-all stops at the end of the list.
        If Form1.FileListBox1.Items.Count - 1 > Form1.FileListBox1.SelectedIndex Then
            Form1.FileListBox1.SelectedIndex = Form1.FileListBox1.SelectedIndex + 1
            Form1.OpenFile(False)
        End If
    End Sub
    Private Sub EzP1_GotFocs(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EzP1.GotFocus, EzP1.GotFocs
        ' Focus that lands on the player is passed on to Panel1, so shortcut keys keep reaching
        ' PanelKeyDown.
        Panel1.Focus()
    End Sub
    Private Sub EzP1_PlayStateChanged(ByVal NewState As EzP.PlyState) Handles EzP1.PlayStateChanged
        ' Any sound playing through My.Computer.Audio is stopped whenever the player changes
        ' state.
        My.Computer.Audio.Stop()
        ' The panel and the player are enabled only once a valid duration exists.
        If EzP1.IsDurationValid Then
            If Not Panel1.Enabled Then
                Panel1.Enabled = True
            End If
            If Not EzP1.Enabled Then
                EzP1.Enabled = True
            End If
        End If

        Select Case NewState
            Case EzP.PlyState.Paused, EzP.PlyState.Stopped
                ' In a single-line If, statements after the colon belong to Then, so the icon
                ' changes only when the panel status actually changes. Pausing or stopping also
                ' halts both interval timers, which ends any interval cycle.
                If Not Panel1.PPStatus = Panel.PPStatusType.Paused Then Panel1.PPStatus = Panel.PPStatusType.Paused : PictureBox4.Image = PictureBox3.Image
                tmrInterval.Enabled = False
                tmrDelay.Enabled = False
            Case EzP.PlyState.Playing
                If Not Panel1.PPStatus = Panel.PPStatusType.IsPlaying Then Panel1.PPStatus = Panel.PPStatusType.IsPlaying : PictureBox4.Image = PictureBox2.Image
                ' Playing restarts the interval timer only while interval playback is checked.
                If chkInterval.Checked Then tmrInterval.Enabled = True
        End Select
    End Sub
#End Region

#Region "Panel Events"
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub Panel1_AltEnterPressed() Handles Panel1.AltEnterPressed
        ' Alt+Enter acts as a click on the full-window toggle button.
        Button2.PerformClick()
    End Sub
    Private Sub Panel1_BButtonClicked() Handles Panel1.BButtonClicked
        ' Seeks back one step with no clamping here. In interval mode, if the delay pause is
        ' running, playback resumes at once and a fresh interval begins. Otherwise disabling and
        ' restarting tmrInterval resets its count, so the full interval runs from the new
        ' position.
        EzP1.CurPos = EzP1.CurPos - Panel1.pStep
        If Rtb1.IntervalPlaybackToolStripMenuItem.Checked Then
            If tmrDelay.Enabled Then
                PlayPause()
                tmrDelay.Enabled = False
                tmrInterval.Enabled = True
            Else
                tmrInterval.Enabled = False
                tmrInterval.Start()
            End If
        End If

        RaiseEvent Back()
    End Sub
    Public Sub EditMode()
        ' Shows and focuses the text editor only if it is hidden, so calling it again does not
        ' move the focus.
        If Not Rtb1.Visible Then
            Rtb1.Enabled = True
            Rtb1.Visible = True
            Rtb1.RichTextBox1.Focus()
        End If
    End Sub
    Private Sub Panel1_EscPressed() Handles Panel1.EscPressed
        ' Escape always leaves both full-window and auto-hide, and resets the toggle button to its
        ' "&F" state before notifying the host.
        FullWindow = False
        AutoHidePanel = False
        Button2.Text = "&F"
        RaiseEvent EscPressed()
    End Sub
    Private Sub Panel1_FButtonClicked() Handles Panel1.FButtonClicked
        ' Mirror of the back button: seeks forward one step, with the same interval-timer
        ' handling.
        EzP1.CurPos = EzP1.CurPos + Panel1.pStep
        If Rtb1.IntervalPlaybackToolStripMenuItem.Checked Then
            If tmrDelay.Enabled Then
                PlayPause()
                tmrDelay.Enabled = False
                tmrInterval.Enabled = True
            Else
                tmrInterval.Enabled = False
                tmrInterval.Start()
            End If
        End If

        RaiseEvent Forward()
    End Sub
    Private Sub Panel1_NextButtonCliced() Handles Panel1.NextButtonClicked
        RaiseEvent NextFile()
    End Sub
    Private Sub Panel1_PanelKeyDown(ByVal e As KeyEventArgs) Handles Panel1.PanelKeyDown
        Select Case e.KeyCode
            Case Keys.Add
                ' Plus and minus on the keypad adjust the hit counter and make it visible.
                nuHitCounter.Value += 1
                nuHitCounter.Visible = True
            Case Keys.Subtract
                nuHitCounter.Value -= 1
                nuHitCounter.Visible = True
            Case Keys.NumPad0 To Keys.NumPad9
                ' The subtraction gives the digit. The caret is placed after the digit so typing
                ' continues.
                txtStep.Text = e.KeyCode - Keys.NumPad0
                txtStep.Focus()
                txtStep.Select(1, 0)

            Case Keys.D0 To Keys.D9
                txtStep.Text = e.KeyCode - Keys.D0
                txtStep.Focus()
                txtStep.Select(1, 0)

            Case Keys.Decimal
                ' A keypad decimal point starts a new entry as "0." with the caret after the dot.
                txtStep.Text = "0."
                txtStep.Focus()
                txtStep.Select(2, 0)

            Case Keys.Home
                If e.Control Then
                    ' Ctrl+Home goes to the start. Ctrl+End goes to 30 seconds before the end, and
                    ' only for files longer than 30 seconds.
                    EzP1.CurPos = 0
                End If

            Case Keys.End
                If e.Control Then
                    Dim t As Long
                    t = EzP1.Duration
                    If t > 30 Then
                        EzP1.CurPos = t - 30
                    End If
                End If

            Case Keys.F6
                EditMode()

        End Select
        ' The key is always passed on to the host after any local handling.
        RaiseEvent KeyDn(e)
    End Sub
    Private Sub Panel1_PanelKeyUp(ByVal e As KeyEventArgs) Handles Panel1.PanelKeyUp
    End Sub
    Private Sub Panel1_PPStatusChanged(ByVal NewStatus As Panel.PPStatusType) Handles Panel1.PPStatusChanged
        Select Case NewStatus
            Case Panel.PPStatusType.Paused
                ' Both checks stop the panel and PlayStateChanged from calling each other
                ' endlessly. Each acts only when the other side is not already in the matching
                ' state.
                If Not EzP1.PlayState = EzP.PlyState.Paused And Not EzP1.PlayState = EzP.PlyState.Stopped Then
                    EzP1.Pause()
                    PictureBox4.Image = PictureBox3.Image
                End If
            Case Panel.PPStatusType.IsPlaying
                If EzP1.PlayState <> EzP.PlyState.Playing Then
                    EzP1.Play()
                    PictureBox4.Image = PictureBox2.Image
                End If
        End Select
    End Sub
#End Region

#Region "Step Text Box Events"
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub txtStep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStep.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                Dim UpSec As Integer
                ' Up and Down change the step by one second after parsing. For example "1.30"
                ' parses to 90, so Up shows "91" and sets the step to 91. SuppressKeyPress keeps
                ' the arrow from also moving the caret.
                UpSec = TxtToSec(txtStep.Text)
                txtStep.Text = UpSec + 1
                txtStep.Select(txtStep.Text.Length, 0)
                Panel1.pStep = UpSec + 1
                e.SuppressKeyPress = True
            Case Keys.Down
                Dim DownSec As Integer
                DownSec = TxtToSec(txtStep.Text)
                txtStep.Text = DownSec - 1
                txtStep.Select(txtStep.Text.Length, 0)
                Panel1.pStep = DownSec - 1
                e.SuppressKeyPress = True
            Case Keys.Enter
                Dim EnterSec As Integer
                EnterSec = TxtToSec(txtStep.Text)
                ' Ctrl+Enter seeks to the typed time instead of setting the step. In both cases
                ' the box is rewritten with the current step in plain seconds.
                If e.Control Then
                    EzP1.CurPos = EnterSec
                Else
                    Panel1.pStep = EnterSec
                End If
                txtStep.Text = Panel1.pStep
                e.SuppressKeyPress = True
        End Select
    End Sub
    Private Sub txtStep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStep.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter hands focus back to Panel1 on key-up, which also fires LostFocus and commits
            ' the step.
            Panel1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Dots separate hours, minutes and seconds: "90" gives 90, "1.30" gives 60+30=90, and "1.2.3"
    ''' gives 3600+120+3=3723. Val reads each part's leading number, so empty or non-numeric parts
    ''' count as 0 and "" gives 0. An exception shows its message and returns 0.
    ''' </summary>
    Public Function TxtToSec(ByVal Txt As String) As Integer
        Dim Sec As Integer
        Try
            Dim Parts() As String
            Dim T As String = Txt
            If Strings.Right(T, 1) = "." Then
                T &= "0"
            End If
            If Strings.Left(T, 1) = "." Then
                T = "0" & T
            End If
            Parts = Split(Txt, ".")
            Select Case Parts.Length
                Case 1
                    Sec = Val(Parts(0))
                Case 2
                    Sec = Val(Parts(0)) * 60 + Val(Parts(1))
                Case 3
                    Sec = Val(Parts(0)) * 3600 + Val(Parts(1)) * 60 + Val(Parts(2))
                Case Else
                    Sec = 7
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return Sec
    End Function
    Public Sub ProcessTxtStep()
        Dim StepText As String = txtStep.Text
        Dim StepSec As Integer = TxtToSec(StepText)
        ' Normalises the box to plain seconds, so "2.15" becomes "135", and stores that as the
        ' panel's step.
        txtStep.Text = StepSec
        Panel1.pStep = StepSec
        lblStep.Text = "Step: " & EzP1.SecToMS(StepSec)
    End Sub
    Private Sub txtStep_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStep.LostFocus
        ProcessTxtStep()
    End Sub
    Private Sub txtStep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStep.TextChanged
        ' While typing, only the label preview is updated; the step itself is stored on lost focus
        ' or Enter.
        Dim StepSec As Integer = TxtToSec(txtStep.Text)
        lblStep.Text = "Step: " & EzP1.SecToMS(StepSec)
    End Sub
#End Region

#Region "CheckBox Events"
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub chkInterval_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInterval.CheckStateChanged
        ' The check box and the editor's menu item mirror each other. The inequality test stops
        ' each change handler from re-triggering the other.
        If Rtb1.IntervalPlaybackToolStripMenuItem.Checked <> chkInterval.Checked Then
            Rtb1.IntervalPlaybackToolStripMenuItem.Checked = chkInterval.Checked
        End If
        If chkInterval.Checked Then
            nuDelay.Visible = True
            nuInterval.Visible = True
            nuOffset.Visible = True
            intInterval = nuInterval.Value
            intDelay = nuDelay.Value
            intOffset = nuOffset.Value
            nuInterval.Focus()
            ' Values are in seconds, and the timers take milliseconds.
            tmrInterval.Interval = intInterval * 1000
            tmrDelay.Interval = intDelay * 1000
        Else
            nuDelay.Visible = False
            nuInterval.Visible = False
            nuOffset.Visible = False
        End If
    End Sub
    Private Sub chkPlayAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlayAll.CheckedChanged
        If chkPlayAll.Checked Then
            ' Repeat and play-all exclude each other; checking one clears the other.
            chkRepeat.Checked = False
        End If
        If chkPlayAll.Checked <> Rtb1.PlayAllFilesToolStripMenuItem.Checked Then
            Rtb1.PlayAllFilesToolStripMenuItem.Checked = chkPlayAll.Checked
        End If
    End Sub
    Private Sub chkRepeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepeat.CheckedChanged
        If chkRepeat.Checked Then
            chkPlayAll.Checked = False
        End If
        If chkRepeat.Checked <> Rtb1.RepeatCurrentFileToolStripMenuItem.Checked Then
            Rtb1.RepeatCurrentFileToolStripMenuItem.Checked = chkRepeat.Checked
        End If
    End Sub

#End Region

#Region "Numeric Up Down Events"
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub nuDelay_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nuDelay.GotFocus
        ' Selecting the digits on focus lets a new value be typed over the old one.
        nuDelay.Select(0, nuDelay.Value.ToString().Length)
    End Sub
    Private Sub nuDelay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nuDelay.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                Panel1.Focus()
        End Select
    End Sub
#End Region

#Region "Button Events"
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        With Button1
            ' The button text doubles as the state: "<<" reveals the option controls and ">>"
            ' hides them. Any other text does nothing.
            If .Text = "<<" Then
                chkRepeat.Visible = True
                chkPlayAll.Visible = True
                chkInterval.Visible = True
                lblInterval.Visible = True
                lblDelay.Visible = True
                lblOffset.Visible = True
                .Text = ">>"
            ElseIf .Text = ">>" Then
                chkRepeat.Visible = False
                chkPlayAll.Visible = False
                chkInterval.Visible = False
                lblInterval.Visible = False
                lblDelay.Visible = False
                lblOffset.Visible = False
                .Text = "<<"
            End If
        End With
    End Sub

#End Region

#Region "Numeric Up Down Events"
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub nuInterval_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nuInterval.GotFocus
        nuInterval.Select(0, nuInterval.Value.ToString().Length)
    End Sub
    Private Sub nuOffset_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nuOffset.GotFocus
        nuOffset.Select(0, nuOffset.Value.ToString().Length)
    End Sub
    Private Sub nuInterval_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nuInterval.KeyDown, nuDelay.KeyDown, nuOffset.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                Panel1.Focus()
        End Select
    End Sub
    Private Sub nuInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nuInterval.ValueChanged
        intInterval = nuInterval.Value
        ' Changes apply to the running timer at once, so the next tick uses the new length.
        tmrInterval.Interval = intInterval * 1000
    End Sub
    Private Sub nuDelay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nuDelay.ValueChanged
        intDelay = nuDelay.Value
        tmrDelay.Interval = intDelay * 1000
    End Sub
    Private Sub nuOffset_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nuOffset.ValueChanged
        intOffset = nuOffset.Value
    End Sub
#End Region

#Region "Timer Events"
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub tmrInterval_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrInterval.Tick
        ' Ends the play phase of an interval cycle. The delay timer is enabled after Pause, so it
        ' is on once any state-change handling has run.
        EzP1.Pause()
        tmrInterval.Enabled = False
        tmrDelay.Enabled = True
    End Sub
    Private Sub tmrDelay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDelay.Tick
        ' Jumps back by the offset before resuming. Example: interval 5, delay 2, offset 1 plays 5
        ' s, pauses 2 s, steps back 1 s and plays again.
        If intOffset > 0 Then
            EzP1.CurPos = EzP1.CurPos - intOffset
        End If
        EzP1.Play()
        tmrInterval.Enabled = True
        tmrDelay.Enabled = False
    End Sub
#End Region
    Private Sub Panel1_PrevButtonClicked() Handles Panel1.PrevButtonClicked
        RaiseEvent PrevFile()
    End Sub
    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        ' Clicking the play-state icon opens the editor's About item.
        Rtb1.AboutEZTranscribeToolStripMenuItem.PerformClick()
    End Sub
    ''' <summary>
    ''' Restore target in seconds. While 0, RestoreLastPosition fills it from the saved properties;
    ''' after a restore it holds the position that was reached.
    ''' </summary>
    Public LastPosition As Long
    Public LastFile As String
    Public LastPositionRestored As Boolean
    Public Sub RestoreLastPosition()
        ' With no source loaded, the file selected in Form1's list is loaded first.
        If EzP1.Source = "" Then
            LastFile = Form1.FileListBox1.FileName
            EzP1.Source = LastFile
        End If
        EzP1.Play()
        If LastPosition = 0 Then
            Dim PrevM, PrevA
            PrevM = Val(GetProperty(Pstr, "rtbLastManuSavedPos"))
            PrevA = Val(GetProperty(Pstr, "rtbLastAutoSavedPos"))
            ' The later of the manually and the automatically saved positions is used. LastPosition is
            ' read from the properties only while it is 0.
            LastPosition = Math.Max(PrevM, PrevA)
        End If
        ' Backs off 10 seconds so the resumed audio has some lead-in, e.g. 125 becomes 115.
        ' Positions of 10 or less are left as they are. BackOff keeps what was taken off.
        BackOff = 0
        If LastPosition > 10 Then
            LastPosition = LastPosition - 10
            BackOff = 10
        End If
        ' The seek itself is left to tmrRestorePos, which repeats it until the position holds.
        tmrRestorePos.Enabled = True
    End Sub
    ''' <summary>
    ''' Set by CtrlEnter so the restore tick keeps playing and adds BackOff back instead of pausing.
    ''' </summary>
    Public PlayTheFile As Boolean
    Private BackOff As Long
    Public Sub CtrlEnter(ByVal e As KeyEventArgs)
        ' Starts as restored, and is cleared below only in the ready state.
        LastPositionRestored = True

        ' In the ready state a file is loaded but has not started. Only then is the saved position
        ' restored; in every other state Ctrl+Enter acts as play/pause.
        If EzP1.Wmp1.AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
            LastPositionRestored = False
        End If
        If LastPositionRestored Then
            ' While a delay pause is running, Ctrl+Enter only cancels the delay timer, which
            ' leaves playback paused and ends the interval cycle.
            If tmrDelay.Enabled Then
                tmrDelay.Enabled = False
            Else
                PlayPause()
            End If
        Else
            PlayTheFile = True
            RestoreLastPosition()
        End If
        ' Any error from setting SuppressKeyPress is ignored.
        On Error Resume Next
        e.SuppressKeyPress = True
    End Sub
    Private Sub Rtb1_KyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Rtb1.KyDown
        ' Alt+Enter or Ctrl+Enter in the editor goes through the same play, pause or restore path.
        If e.Alt = True Or e.Control = True Then
            Select Case e.KeyCode
                Case Keys.Enter
                    CtrlEnter(e)
            End Select
        End If
    End Sub
    Private Sub EzP1_MouseMve() Handles EzP1.MouseMve
        MouseMoves += 1
        ' Only every 36th move counts, so small mouse jitter does not bring the strip back. When
        ' auto-hide is on, the strip is shown and the idle count restarts.
        If MouseMoves > 35 Then
            MouseMoves = 0
            If AutoHidePanel Then
                If FullWindow Then FullWindow = False
                If tmrFullWindow.Enabled = False Then tmrFullWindow.Enabled = True
                IdleTicks = 0
            End If
        End If
    End Sub
    Private Sub tmrFullWindow_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFullWindow.Tick
        ' The timer stops itself once the strip is hidden or auto-hide is off; a later mouse move
        ' starts it again.
        If FullWindow Or Not AutoHidePanel Then
            tmrFullWindow.Enabled = False
        Else
            IdleTicks += 1
            ' The strip hides on the third tick with no counted mouse movement.
            If IdleTicks > 2 Then
                FullWindow = True
            End If
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The "&F" and "&N" texts give the button an Alt+F or Alt+N mnemonic and also record which
        ' mode it toggles to next.
        If Button2.Text = "&F" Then
            If EzP1.IsDurationValid = False Then
                Exit Sub
            End If
            FullWindow = True
            AutoHidePanel = True
            Button2.Text = "&N"
        Else
            FullWindow = False
            AutoHidePanel = False
            Button2.Text = "&F"
        End If
    End Sub
    Private Sub Button2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.GotFocus
        ' Focus on the button is passed straight to Panel1 so key handling stays with the panel.
        Panel1.Focus()
    End Sub
    Private Sub nuHitCounter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nuHitCounter.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape hides the hit counter again; its value is kept.
                nuHitCounter.Visible = False
        End Select
    End Sub
    Private Sub UserControl11_bofClicked(ByVal e As System.EventArgs) Handles UserControl11.bofClicked
        UserControl11.CurrentValue = UserControl11.MinVal
    End Sub
    Private Sub UserControl11_eofClicked(ByVal e As System.EventArgs) Handles UserControl11.eofClicked
        UserControl11.CurrentValue = UserControl11.MaxVal
    End Sub
    Private Sub UserControl11_ValChanged(ByVal Value As Integer) Handles UserControl11.ValChanged
        ' The volume control and the player update each other, and the equality checks stop the
        ' two change events from looping.
        If Not EzP1.Volume = Value Then
            EzP1.Volume = Value
        End If
    End Sub
    Private Sub EzP1_VolumeChanged(ByVal newVolume As Short) Handles EzP1.VolumeChanged
        If UserControl11.CurrentValue <> newVolume Then
            UserControl11.CurrentValue = newVolume
        End If
    End Sub
    Private Sub UpDown1_DownButtonClicked() Handles UpDown1.DownButtonClicked
        ' Changing the text fires TextChanged, which updates the step label; the step itself is
        ' stored when the box loses focus.
        txtStep.Text = Val(txtStep.Text) - 1
    End Sub
    Private Sub UpDown1_UpButtonClicked() Handles UpDown1.UpButtonClicked
        txtStep.Text = Val(txtStep.Text) + 1
    End Sub

#Region "Operations Functions and Events"
    Public Sub PlayPause()
        ' Any state other than Playing, including Stopped, leads to Play.
        Select Case EzP1.PlayState
            Case EzP.PlyState.Playing
                EzP1.Pause()
            Case Else
                EzP1.Play()
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Runs every 500 ms and seeks again until the player position reaches LastPosition, so a seek that
    ''' does not hold on the first tick is retried.
    ''' </summary>
    Private Sub tmrRestorePos_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRestorePos.Tick
        If EzP1.CurPos < LastPosition Then
            EzP1.CurPos = LastPosition
            ' The colon after Else keeps PlayTheFile = False inside the Else branch, so the flag
            ' is cleared only when playback continues. Without it, the restored file is paused at
            ' LastPosition. With it, the seconds taken off in RestoreLastPosition are added back and
            ' playback goes on. Example: saved 125, LastPosition 115, seek to 115, then to 125 while
            ' playing.
            If Not PlayTheFile Then EzP1.Pause() Else EzP1.CurPos += BackOff : PlayTheFile = False
        Else
            ' The seek has held once CurPos reaches LastPosition, so the timer stops. The current
            ' position and file are recorded so the next restore uses them instead of the saved
            ' properties.
            tmrRestorePos.Enabled = False
            LastPositionRestored = True
            LastPosition = EzP1.Wmp1.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition
            LastFile = EzP1.Source
        End If
    End Sub
End Class
