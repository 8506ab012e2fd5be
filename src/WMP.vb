' Wraps a Windows Media Player ActiveX control, AxWindowsMediaPlayer1, in a user control with a
' smaller playback surface: a three-value play state, volume, auto-start, source path, position
' and duration, plus Play and Pause. Setting Source loads a file only if it exists, keeps the path
' in Label1 and hands it to the player as its URL. Player callbacks are turned into this control's
' own events. PlayStateChange is the main path: it maps player states to PlyState and pairs a
' media-ended state with the stop that follows it to raise EndOfStream once. The Load and Resize
' handlers keep the player filling the control.
Imports WMPLib
Imports AxWMPLib

Public Class WMP

    'Properties
    Public Enum PlyState
        Playing
        Paused
        Stopped
    End Enum
    Public ReadOnly Property PlayState() As PlyState
        Get
            ' Only Paused and Playing map directly; every other player state, such as buffering,
            ' transitioning or media ended, reads as Stopped.
            Select Case AxWindowsMediaPlayer1.playState
                Case WMPLib.WMPPlayState.wmppsPaused
                    Return PlyState.Paused
                Case WMPLib.WMPPlayState.wmppsPlaying
                    Return PlyState.Playing
                Case Else
                    Return PlyState.Stopped
            End Select
        End Get
    End Property

    Public Enum ExtType
        None
        Audio
        Video
    End Enum
    Private AudioExtensions As String = "asf,wma,wm,asx,wax,wvx,wpl,wmx,dvr-ms,wmd,mp2,mp3,mpa,mpe,mpv2,m3u,mid,midi,rmi,au,snd,wav,cda,ivf,wmz,wms,"
    Private VideoExtensions As String = "wmv,mpg,mpeg,avi,m1v,mov,dat,"
    Public Function TypeOfExt(ByVal Ext As String) As ExtType
        ' The trailing comma makes the search match a whole list entry, so "MP3" becomes "mp3,",
        ' which is found in the audio list and returns Audio. An extension passed with its dot,
        ' such as ".mp3", is not in either list and yields None.
        Dim SearchString As String = Ext & ","
        ' Audio is tested first, so an extension present in both lists would count as Audio.
        If InStr(AudioExtensions, SearchString.ToLower) > 0 Then
            Return ExtType.Audio
        ElseIf InStr(VideoExtensions, SearchString.ToLower) > 0 Then
            Return ExtType.Video
        Else
            Return ExtType.None
        End If
    End Function

    Public Property Volume() As Integer
        Get
            Return AxWindowsMediaPlayer1.settings.volume
        End Get
        Set(ByVal Value As Integer)
            ' VolumeChanged fires only on a real change, so setting the current volume again
            ' raises nothing.
            If Not AxWindowsMediaPlayer1.settings.volume = Value Then
                AxWindowsMediaPlayer1.settings.volume = Value
                RaiseEvent VolumeChanged(Value)
            End If
        End Set
    End Property
    Public Property AutoStart() As Boolean
        Get
            Return AxWindowsMediaPlayer1.settings.autoStart
        End Get
        Set(ByVal Value As Boolean)
            AxWindowsMediaPlayer1.settings.autoStart = Value
        End Set
    End Property
    Public Property Source() As String
        Get
            Return Label1.Text
        End Get
        Set(ByVal Value As String)
            ' A path that does not exist is ignored without error, and Source, the URL and Label1
            ' keep their old values.
            Dim Exists As Boolean = System.IO.File.Exists(Value)
            If Exists Then
                Dim OldSource As String = Label1.Text
                ' Label1 is the only store of the current source, so the getter returns whatever
                ' the label shows.
                Label1.Text = Value
                ' The URL is reassigned even when the path is unchanged, but SourceChanged is
                ' raised only for a different path.
                AxWindowsMediaPlayer1.URL = Value
                If Not Value = OldSource Then
                    RaiseEvent SourceChanged(Value)
                End If
            End If
        End Set
    End Property

    Public Property CurPos() As Long
        Get
            ' The position is in seconds as a Double, and CLng rounds it, so 12.7 becomes 13.
            Return CLng(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition)
        End Get
        Set(ByVal Value As Long)
            If (AxWindowsMediaPlayer1.Ctlcontrols.currentPosition > -1) Then AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = Value
        End Set
    End Property

    ''' <summary>
    ''' True only when the player's URL is the path of an existing file.
    ''' </summary>
    Public ReadOnly Property IsDurationValid() As Boolean
        Get
            Return System.IO.File.Exists(AxWindowsMediaPlayer1.URL)
        End Get
    End Property
    Public ReadOnly Property Duration() As Integer
        Get
            ' Reads the current media's duration in seconds and rounds it with CInt.
            Return CInt(AxWindowsMediaPlayer1.currentMedia.duration)

        End Get
    End Property
    Public Sub Play()
        If (AxWindowsMediaPlayer1.Ctlcontrols.currentPosition > -1) Then

            ' The state is sampled before and after play() so that a change can be detected here.
            ' On other systems the PlayStateChange handler is left to report it.
            Dim OldState As PlyState = PlayState
            AxWindowsMediaPlayer1.Ctlcontrols.play()
            Dim CurrentState As PlyState = PlayState
            If Win7() Then
                If Not OldState = CurrentState Then
                    RaiseEvent PlayStateChanged(CurrentState)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' True on Windows 7, where Play raises PlayStateChanged itself.
    ''' </summary>
    Private Function Win7() As Boolean
        Dim v As Version = Environment.OSVersion.Version
        Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso v.Major = 6 AndAlso v.Minor = 1
    End Function
    Public Sub Pause()
        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then AxWindowsMediaPlayer1.Ctlcontrols.pause()
        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsMediaEnded Then '1.41
        End If
    End Sub

    'EVENTS
    Public Event MouseMve()
    Public Event PlayStateChanged(ByVal NewState As PlyState)
    Public Event ESPressed()
    Public Event Clck()
    Public Event DblClick(ByVal sender As Object, ByVal e As MouseEventArgs)

    Public Event GotFocs(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event VolumeChanged(ByVal newVolume As Short)
    Public Event PosChanged(ByVal NewPos As Integer)

    Public Event SourceChanged(ByVal NewSource As String)

    Public Event EndOfStream()



    Private Sub WMP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        RaiseEvent Clck()
    End Sub
    ''' <summary>
    ''' Used as a fraction of the control height. At 0, a 200-pixel-high control gives the player
    ''' exactly 200 pixels.
    ''' </summary>
    Private BottomOffset As Long = 0
    Private Sub WMP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load and Resize apply the same layout, pinning the player to the top-left corner at the
        ' control's full width.
        AxWindowsMediaPlayer1.Height = CInt(Me.Height + BottomOffset * Me.Height)
        AxWindowsMediaPlayer1.Top = 0
        AxWindowsMediaPlayer1.Left = 0
        AxWindowsMediaPlayer1.Width = Me.Width
    End Sub

    Private Sub WMP_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        AxWindowsMediaPlayer1.Height = CInt(Me.Height + BottomOffset * Me.Height)
        AxWindowsMediaPlayer1.Top = 0
        AxWindowsMediaPlayer1.Left = 0
        AxWindowsMediaPlayer1.Width = Me.Width
    End Sub
#Region "the events"

    Private Sub AxWindowsMediaPlayer1_ClickEvent(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_ClickEvent) Handles AxWindowsMediaPlayer1.ClickEvent
        RaiseEvent Clck()
    End Sub

    Private Sub AxWindowsMediaPlayer1_DoubleClickEvent(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_DoubleClickEvent) Handles AxWindowsMediaPlayer1.DoubleClickEvent
        ' The player's double-click carries no button or delta, so the forwarded arguments always
        ' report the left button, two clicks and a delta of 0, with the player's coordinates.
        Dim d As MouseEventArgs = New MouseEventArgs(MouseButtons.Left, 2, e.fX, e.fY, 0)
        RaiseEvent DblClick(sender, d)
    End Sub

    Private Sub AxWindowsMediaPlayer1_EndOfStream(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_EndOfStreamEvent) Handles AxWindowsMediaPlayer1.EndOfStream

    End Sub

    Private Sub AxWindowsMediaPlayer1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxWindowsMediaPlayer1.GotFocus
        RaiseEvent GotFocs(sender, e)
    End Sub

    Private Sub AxWindowsMediaPlayer1_KeyDownEvent(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_KeyDownEvent) Handles AxWindowsMediaPlayer1.KeyDownEvent
        Select Case e.nKeyCode
            Case System.Windows.Forms.Keys.Escape
            Case System.Windows.Forms.Keys.Space
                ' Only acts when the reported position is above -1, the same check that Play and
                ' CurPos make.
                If (AxWindowsMediaPlayer1.Ctlcontrols.currentPosition > -1) Then
                    ' Space toggles between pause and play.
                    If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        AxWindowsMediaPlayer1.Ctlcontrols.pause()
                    Else
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                    End If
                End If
            Case System.Windows.Forms.Keys.Space, System.Windows.Forms.Keys.Enter
                RaiseEvent ESPressed()
            Case Else
        End Select
    End Sub

    Private Sub AxWindowsMediaPlayer1_KeyUpEvent(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_KeyUpEvent) Handles AxWindowsMediaPlayer1.KeyUpEvent
    End Sub

    Private Sub AxWindowsMediaPlayer1_MediaCollectionAttributeStringRemoved(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_MediaCollectionAttributeStringRemovedEvent) Handles AxWindowsMediaPlayer1.MediaCollectionAttributeStringRemoved
    End Sub

    Private Sub AxWindowsMediaPlayer1_MediaError(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_MediaErrorEvent) Handles AxWindowsMediaPlayer1.MediaError
    End Sub

    Private Sub AxWindowsMediaPlayer1_MouseMoveEvent(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_MouseMoveEvent) Handles AxWindowsMediaPlayer1.MouseMoveEvent
        RaiseEvent MouseMve()
    End Sub
    ''' <summary>
    ''' Set when the player reports media ended, and cleared when the following stop is seen, so
    ''' each end of media raises EndOfStream once.
    ''' </summary>
    Private Media_Ended As Boolean
    Private Sub AxWindowsMediaPlayer1_PlayStateChange(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles AxWindowsMediaPlayer1.PlayStateChange

        ' Tests the player's current state rather than e.newState, so the flag follows what the
        ' control reports at the moment the callback runs.
        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsMediaEnded Then
            Media_Ended = True
        End If

        ' A stop that arrives without a preceding media-ended state, for example one from a user
        ' stop, raises no EndOfStream.
        If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsStopped And Media_Ended Then
            Media_Ended = False
            RaiseEvent EndOfStream()
        End If

        ' Undefined and Stopped are reported as Stopped, but a stop is not when EndOfStream above
        ' has already started playing again. Any other new state raises no PlayStateChanged.
        Select Case e.newState
            Case WMPLib.WMPPlayState.wmppsUndefined
                RaiseEvent PlayStateChanged(PlyState.Stopped)
            Case WMPLib.WMPPlayState.wmppsStopped
                If AxWindowsMediaPlayer1.playState <> WMPLib.WMPPlayState.wmppsPlaying Then RaiseEvent PlayStateChanged(PlyState.Stopped)
            Case WMPLib.WMPPlayState.wmppsPlaying
                RaiseEvent PlayStateChanged(PlyState.Playing)
            Case WMPLib.WMPPlayState.wmppsPaused
                RaiseEvent PlayStateChanged(PlyState.Paused)
        End Select
    End Sub

    Private Sub AxWindowsMediaPlayer1_PositionChange(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_PositionChangeEvent) Handles AxWindowsMediaPlayer1.PositionChange
        ' The new position in seconds is rounded to a whole number before being forwarded.
        RaiseEvent PosChanged(CInt(e.newPosition))

    End Sub
#End Region

End Class
