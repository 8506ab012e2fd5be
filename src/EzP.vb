' EzP wraps one embedded player, Wmp1, passes its properties and events through to its own users,
' and adds a seek bar (UserControl11) between an elapsed-time label and a total-time label.
' Setting Source works out the file's media kind from its extension, loads the file into Wmp1 and
' raises SourceChanged. When Wmp1 reports Playing, the total time and the bar's maximum are set
' and Timer1 starts polling CurPos to move the bar and the elapsed label. Paused or Stopped halts
' the timer. UpdatingSeekBar is shared by the tick, the play-state handler and ValChanged so that
' moves made by the code do not seek the player.
Imports EZTranscribe.WMP
Imports System.Windows.Forms

Public Class EzP

    Enum Player
        WMP
    End Enum


    Enum ExtType
        None
        wmpAudio
        wmpVideo
    End Enum

    Enum PlyState
        Playing
        Paused
        Stopped
    End Enum


    Function Extension(ByVal FileName As String) As String

        Dim ExtLength As Integer
        ' InStrRev gives the 1-based position of the last dot. For "clip.mp3" (length 8, dot at 5)
        ' ExtLength is 3 and Right returns "mp3". A name with no dot gives 0, so the whole name
        ' comes back.
        ExtLength = FileName.Length - InStrRev(FileName, ".")

        Extension = Microsoft.VisualBasic.Right(FileName, ExtLength)

    End Function

    ''' <summary>
    ''' Wmp1 is asked twice. Any extension it does not classify as Audio or Video falls through to
    ''' wmpAudio, so this function never returns None.
    ''' </summary>
    Function TypeOfExt(ByVal Ext As String) As ExtType

        If Wmp1.TypeOfExt(Ext) = WMP.ExtType.Audio Then
            TypeOfExt = ExtType.wmpAudio
        ElseIf Wmp1.TypeOfExt(Ext) = WMP.ExtType.Video Then
            TypeOfExt = ExtType.wmpVideo
        Else
            TypeOfExt = ExtType.wmpAudio
        End If

    End Function

    ''' <summary>
    ''' The getter always reports WMP. The setter ignores Value and only shows Wmp1.
    ''' </summary>
    Property ActivePlayer() As Player

        Get
            ActivePlayer = Player.WMP
        End Get
        Set(ByVal Value As Player)
            Wmp1.Show()
        End Set
    End Property

    Property Volume() As Integer

        Get
            Volume = Wmp1.Volume
        End Get
        Set(ByVal Value As Integer)
            ' avoid recursive call

            If Wmp1.Volume <> Value Then
                Wmp1.Volume = Value
                RaiseEvent VolumeChanged(Value)
            End If
        End Set

    End Property

    Property AutoStart() As Boolean
        Get
            AutoStart = Wmp1.AutoStart
        End Get
        Set(ByVal Value As Boolean)
            If ActivePlayer = Player.WMP Then
                Wmp1.AutoStart = Value
            End If
        End Set
    End Property


    Property Source() As String
        Get
            Source = Wmp1.Source
        End Get
        Set(ByVal Value As String)

            Dim Ext As String
            Dim MediaType As ExtType

            Ext = Extension(Value)
            MediaType = TypeOfExt(Ext)
            Dim Ex As Exception

            ' The first attempt loads Value directly. On any exception the message is shown and
            ' control jumps to Normal, which retries the same load only for audio or video kinds.
            ' On success, GoTo 10 skips the retry.
            Try
                ActivePlayer = Player.WMP
                ' SourceChanged fires only when the path actually differs from what Wmp1 already
                ' holds.
                If Wmp1.Source <> Value Then
                    Wmp1.Source = Value
                    RaiseEvent SourceChanged(Value)
                End If
            Catch Ex
                MsgBox(Ex.Message)
                GoTo Normal
            End Try

            GoTo 10

Normal:     If MediaType = ExtType.wmpAudio Or MediaType = ExtType.wmpVideo Then
                ActivePlayer = Player.WMP
                If Wmp1.Source <> Value Then
                    Wmp1.Source = Value
                    RaiseEvent SourceChanged(Value)
                End If
            Else
                MsgBox("EZ Player cannot play this file!")
            End If
10:
        End Set
    End Property

    Property CurPos() As Long
        Get
            CurPos = Wmp1.CurPos
        End Get
        Set(ByVal Value As Long)
            ' A seek happens only while Wmp1's current position is not negative. Label1 is updated
            ' at once, which also triggers showSubtitle through TextChanged.
            If Wmp1.CurPos > -1 Then
                Wmp1.CurPos = Value
                Label1.Text = SecToMS(Value)
            End If
        End Set
    End Property

    Sub showSubtitle()

    End Sub

    ReadOnly Property IsDurationValid() As Boolean
        Get
            IsDurationValid = Wmp1.IsDurationValid
        End Get
    End Property

    ReadOnly Property Duration() As Long
        Get
            ' When the check fails, the property returns the Long default, 0.
            If ActivePlayer = Player.WMP Then
                Duration = Wmp1.Duration
            End If
        End Get
    End Property


    Sub Play()
        Wmp1.Play()
    End Sub

    Sub Pause()
        Wmp1.Pause()
    End Sub

    ''' <summary>
    ''' Lays out a strip along the bottom edge: Label1 at the left, Label2 at the right, and the bar
    ''' filling the gap at Label1's height. With Width 400 and both labels 40 wide, the bar's Left
    ''' is 40 and its Width is 320.
    ''' </summary>
    Sub PlaceAll()

        Label1.Left = 0
        Label2.Left = Me.Width - Label2.Width
        UserControl11.Left = Label1.Left + Label1.Width
        UserControl11.Width = Me.Width - Label2.Width - UserControl11.Left
        UserControl11.Height = Label1.Height
        UserControl11.Top = Me.Height - UserControl11.Height
        Label1.Top = UserControl11.Top


        ' The bar's height equals Label1's, so this gives the same Top as the assignment above.
        Label1.Top = Me.Height - Label1.Height
        Label2.Top = Label1.Top

    End Sub

    Public Event MouseMve()
    Public Event ESPressed()
    Public Event Clck()
    Public Event DblClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event GotFocs(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event VolumeChanged(ByVal newVolume As Short)
    Public Event PosChanged(ByVal NewPos As Integer)
    Public Event SourceChanged(ByVal NewSource As String)
    Public Event EndOfStream()
    Public Event PlayStateChanged(ByVal NewState As PlyState)
    ReadOnly Property PlayState() As PlyState
        Get
            PlayState = Wmp1.PlayState
        End Get
    End Property

    Private Sub EzP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent Clck()
    End Sub

    Private Sub EzP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlaceAll()
    End Sub

    Private Sub EzP_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        PlaceAll()
    End Sub

    Dim UpdatingSeekBar As Boolean
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim Pos As Long
        ' UpdatingSeekBar stays True while the tick moves the seek bar, so ValChanged does not seek the player
        ' back to the position just read.
        UpdatingSeekBar = True
        Pos = CurPos

        UserControl11.CurrentValue = Pos

        Dim Sec As String

        ' A position of 75 becomes "01:15".
        Sec = SecToMS(Pos)


        Label1.Text = Sec

        UpdatingSeekBar = False

        ' Only positions past 10 seconds are recorded in LastPosition. Earlier positions leave the last
        ' recorded value in place.
        If Pos > 10 Then
            ' The value is stored on Form1's EzPl1, not on this control.
            Form1.EzPl1.LastPosition = Pos

        End If

    End Sub

    ''' <summary>
    ''' Splits whole seconds into zero-padded minutes and seconds: 605 gives Min 10 and Sec 5, so
    ''' "10:05". Minutes are not capped, so 6000 gives "100:00". Long callers are narrowed to
    ''' Integer here.
    ''' </summary>
    Function SecToMS(ByVal Sec As Integer) As String

        Dim Min As Integer
        Min = Sec \ 60
        Dim tmp1 As String

        tmp1 = IIf(Min < 10, "0" & Min, Min)
        Sec = Sec Mod 60
        Dim tmp2 As String

        tmp2 = IIf(Sec < 10, "0" & Sec, Sec)
        SecToMS = tmp1 & ":" & tmp2

    End Function

    ''' <summary>
    ''' The start and end buttons move the bar only once Wmp1 reports a valid duration.
    ''' </summary>
    Private Sub UserControl11_bofClicked(ByVal e As System.EventArgs) Handles UserControl11.bofClicked
        If IsDurationValid Then
            UserControl11.CurrentValue = 0
        End If
    End Sub

    Private Sub UserControl11_eofClicked(ByVal e As System.EventArgs) Handles UserControl11.eofClicked
        If IsDurationValid Then
            UserControl11.CurrentValue = UserControl11.MaxVal
        End If
    End Sub

    Private Sub UserControl11_ValChanged(ByVal Value As Integer) Handles UserControl11.ValChanged
        ' A seek reaches the player only when the bar changed while neither the tick nor the
        ' play-state handler was updating it.
        If UpdatingSeekBar = False Then
            CurPos = UserControl11.CurrentValue
        End If
    End Sub

    Private Sub Wmp1_PlayStateChanged(ByVal NewState As WMP.PlyState) Handles Wmp1.PlayStateChanged

        Select Case NewState
            Case WMP.PlyState.Stopped, WMP.PlyState.Paused
                ' Stopping the timer freezes the bar, the elapsed label and LastPosition until playback
                ' resumes.
                Timer1.Enabled = False
            Case WMP.PlyState.Playing
                Dim Dur As Integer
                ' Duration is read on each entry to Playing, so the total label and the bar
                ' maximum follow whichever source is loaded.
                Dur = Duration
                Label2.Text = SecToMS(Dur)
                ' The bar re-applies its value when the maximum changes; that is no user's seek.
                UpdatingSeekBar = True
                UserControl11.MaxVal = Dur
                UpdatingSeekBar = False

                Timer1.Enabled = True
        End Select

        RaiseEvent PlayStateChanged(NewState)
    End Sub

    Private Sub Wmp1_ESPressed() Handles Wmp1.ESPressed
        ' If the inner player is paused or stopped, it is resumed through its own controls.
        ' Otherwise Wmp1.Play is called only when the duration is valid. ESPressed is forwarded in
        ' both cases.
        If Wmp1.AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Or Wmp1.AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsStopped Then
            Wmp1.AxWindowsMediaPlayer1.Ctlcontrols.play()
        Else
            If Wmp1.IsDurationValid Then
                Wmp1.Play()

            End If
        End If
        RaiseEvent ESPressed()
    End Sub

    ''' <summary>
    ''' These handlers pass Wmp1's events on to EzP's users with the same arguments.
    ''' </summary>
    Private Sub Wmp1_EndOfStream() Handles Wmp1.EndOfStream
        RaiseEvent EndOfStream()
    End Sub

    Private Sub Wmp1_Clck() Handles Wmp1.Clck
        RaiseEvent Clck()
    End Sub

    Private Sub Wmp1_MouseMve() Handles Wmp1.MouseMve
        RaiseEvent MouseMve()
    End Sub

    Private Sub Wmp1_GotFocs(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wmp1.GotFocs
        RaiseEvent GotFocs(sender, e)
    End Sub

    ''' <summary>
    ''' Every change to the elapsed label, whether from the timer tick or a seek, leads to
    ''' showSubtitle.
    ''' </summary>
    Private Sub Label1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.TextChanged
        showSubtitle()
    End Sub
End Class
