' Stand-in for the Windows Media Player ActiveX control (AxWMPLib.AxWindowsMediaPlayer, its
' _WMPOCXEvents_* event arguments and WMPLib.WMPPlayState), which is not to be had here. It plays
' nothing aloud, but keeps a player's state: play and pause change playState and raise
' PlayStateChange, the position moves on with time while playing at the rate set, the duration is
' read from a PCM .wav header, and at the end MediaEnded then Stopped are raised. Only the members
' that the program uses are here.
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.IO

Namespace WMPLib
    ''' <summary>
    ''' The real WMPPlayState has these values too, plus scan, buffering, waiting, transitioning and
    ''' reconnecting states that this stub never enters.
    ''' </summary>
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsMediaEnded = 8
        wmppsReady = 10
    End Enum
End Namespace

Namespace AxWMPLib
    ''' <summary>
    ''' The real click, key-up, mouse-move and media-error argument classes carry the event's
    ''' button, key, shift state, coordinates or media object; here they are empty.
    ''' </summary>
    Public Class _WMPOCXEvents_ClickEvent
    End Class
    Public Class _WMPOCXEvents_DoubleClickEvent
        Public fX, fY As Integer
        Public Sub New(ByVal x As Integer, ByVal y As Integer)
            fX = x : fY = y
        End Sub
    End Class
    Public Class _WMPOCXEvents_EndOfStreamEvent
    End Class
    Public Class _WMPOCXEvents_KeyDownEvent
        Public nKeyCode As Short
        Public Sub New(ByVal KeyCode As Short)
            nKeyCode = KeyCode
        End Sub
    End Class
    Public Class _WMPOCXEvents_KeyUpEvent
    End Class
    Public Class _WMPOCXEvents_MediaCollectionAttributeStringRemovedEvent
    End Class
    Public Class _WMPOCXEvents_MediaErrorEvent
    End Class
    Public Class _WMPOCXEvents_MouseMoveEvent
    End Class
    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer
        Public Sub New(ByVal State As Integer)
            newState = State
        End Sub
    End Class
    Public Class _WMPOCXEvents_PositionChangeEvent
        Public oldPosition, newPosition As Double
        Public Sub New(ByVal OldPos As Double, ByVal NewPos As Double)
            oldPosition = OldPos : newPosition = NewPos
        End Sub
    End Class

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Public Event ClickEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_ClickEvent)
        Public Event DoubleClickEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_DoubleClickEvent)
        Public Event EndOfStream(ByVal sender As Object, ByVal e As _WMPOCXEvents_EndOfStreamEvent)
        Public Event KeyDownEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_KeyDownEvent)
        Public Event KeyUpEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_KeyUpEvent)
        Public Event MediaCollectionAttributeStringRemoved(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaCollectionAttributeStringRemovedEvent)
        Public Event MediaError(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaErrorEvent)
        Public Event MouseMoveEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_MouseMoveEvent)
        Public Event PlayStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)
        Public Event PositionChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PositionChangeEvent)

        Public Property OcxState As AxHost.State
        ''' <summary>
        ''' This stub only stores the value and shows no menu, whereas the real control offers its
        ''' context menu on right-click while this is True.
        ''' </summary>
        Public Property enableContextMenu As Boolean = True
        Public ReadOnly settings As New PlayerSettings(Me)
        Public ReadOnly Ctlcontrols As New PlayerControls(Me)
        Public ReadOnly currentMedia As New PlayerMedia

        Private mURL As String = ""
        Private mState As WMPLib.WMPPlayState = WMPLib.WMPPlayState.wmppsUndefined
        ' The position is StartPos plus the time played since Clock was last restarted.
        Private StartPos As Double
        Private ReadOnly Clock As New Stopwatch
        Private WithEvents EndTimer As New Timer With {.Interval = 100}

        Public Sub New()
            BackColor = Drawing.Color.Black
        End Sub

        Public ReadOnly Property playState As WMPLib.WMPPlayState
            Get
                Return mState
            End Get
        End Property

        ''' <summary>
        ''' Loading stops what plays. A file that exists is loaded at 0 and leaves the player Ready, or Playing when
        ''' settings.autoStart is on. Any other URL leaves it Undefined.
        ''' </summary>
        Public Property URL As String
            Get
                Return mURL
            End Get
            Set(ByVal value As String)
                If mState = WMPLib.WMPPlayState.wmppsPlaying OrElse mState = WMPLib.WMPPlayState.wmppsPaused Then
                    SetState(WMPLib.WMPPlayState.wmppsStopped)
                End If
                mURL = value
                EndTimer.Enabled = False
                Clock.Reset()
                StartPos = 0
                If value = "" OrElse Not File.Exists(value) Then
                    currentMedia.duration = 0
                    SetState(WMPLib.WMPPlayState.wmppsUndefined)
                    Return
                End If
                currentMedia.duration = WavDuration(value)
                SetState(WMPLib.WMPPlayState.wmppsReady)
                If settings.autoStart Then Ctlcontrols.play()
            End Set
        End Property

        Friend Property Position As Double
            Get
                Dim p As Double = StartPos + Clock.Elapsed.TotalSeconds * settings.rate
                If currentMedia.duration > 0 AndAlso p > currentMedia.duration Then p = currentMedia.duration
                Return p
            End Get
            Set(ByVal value As Double)
                Dim OldPos As Double = Position
                StartPos = Math.Max(0, value)
                If Clock.IsRunning Then Clock.Restart() Else Clock.Reset()
                RaiseEvent PositionChange(Me, New _WMPOCXEvents_PositionChangeEvent(OldPos, StartPos))
            End Set
        End Property

        Friend Sub Play()
            If mState = WMPLib.WMPPlayState.wmppsUndefined OrElse mState = WMPLib.WMPPlayState.wmppsPlaying Then Return
            Clock.Restart()
            EndTimer.Enabled = True
            SetState(WMPLib.WMPPlayState.wmppsPlaying)
        End Sub

        Friend Sub Pause()
            If mState <> WMPLib.WMPPlayState.wmppsPlaying Then Return
            StartPos = Position
            Clock.Reset()
            EndTimer.Enabled = False
            SetState(WMPLib.WMPPlayState.wmppsPaused)
        End Sub

        ''' <summary>
        ''' Folds the time played so far into StartPos, so a new rate counts from here on.
        ''' </summary>
        Friend Sub Rebase()
            StartPos = Position
            If Clock.IsRunning Then Clock.Restart() Else Clock.Reset()
        End Sub

        Private Sub SetState(ByVal NewState As WMPLib.WMPPlayState)
            mState = NewState
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(NewState))
        End Sub

        Private Sub EndTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles EndTimer.Tick
            If currentMedia.duration <= 0 OrElse Position < currentMedia.duration Then Return
            EndTimer.Enabled = False
            Clock.Reset()
            StartPos = currentMedia.duration
            SetState(WMPLib.WMPPlayState.wmppsMediaEnded)
            StartPos = 0
            SetState(WMPLib.WMPPlayState.wmppsStopped)
        End Sub

        ''' <summary>
        ''' Seconds of sound in a PCM .wav: the data chunk's size over the fmt chunk's byte rate.
        ''' Any other file gives 0, an unknown duration.
        ''' </summary>
        Private Shared Function WavDuration(ByVal FileName As String) As Double
            Try
                Using r As New BinaryReader(File.OpenRead(FileName))
                    If New String(r.ReadChars(4)) <> "RIFF" Then Return 0
                    r.ReadInt32()
                    If New String(r.ReadChars(4)) <> "WAVE" Then Return 0
                    Dim ByteRate As Integer = 0
                    While r.BaseStream.Position + 8 <= r.BaseStream.Length
                        Dim Id As String = New String(r.ReadChars(4))
                        Dim Size As Integer = r.ReadInt32()
                        If Id = "data" Then
                            If ByteRate <= 0 Then Return 0
                            Return Size / ByteRate
                        End If
                        Dim ChunkEnd As Long = r.BaseStream.Position + Size + (Size And 1)
                        If Id = "fmt " Then
                            r.ReadBytes(8)
                            ByteRate = r.ReadInt32()
                        End If
                        r.BaseStream.Position = ChunkEnd
                    End While
                End Using
            Catch ex As IOException
            End Try
            Return 0
        End Function

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent ClickEvent(Me, New _WMPOCXEvents_ClickEvent)
        End Sub
        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            RaiseEvent DoubleClickEvent(Me, New _WMPOCXEvents_DoubleClickEvent(e.X, e.Y))
        End Sub
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            RaiseEvent KeyDownEvent(Me, New _WMPOCXEvents_KeyDownEvent(CShort(e.KeyCode)))
        End Sub
        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            RaiseEvent KeyUpEvent(Me, New _WMPOCXEvents_KeyUpEvent)
        End Sub
        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            RaiseEvent MouseMoveEvent(Me, New _WMPOCXEvents_MouseMoveEvent)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Class PlayerSettings
            Private ReadOnly Player As AxWindowsMediaPlayer
            Private mRate As Double = 1
            Public volume As Integer = 50
            Public autoStart As Boolean = True
            Friend Sub New(ByVal p As AxWindowsMediaPlayer)
                Player = p
            End Sub
            Public Property rate As Double
                Get
                    Return mRate
                End Get
                Set(ByVal value As Double)
                    Player.Rebase()
                    mRate = value
                End Set
            End Property
        End Class

        Public Class PlayerControls
            Private ReadOnly Player As AxWindowsMediaPlayer
            Friend Sub New(ByVal p As AxWindowsMediaPlayer)
                Player = p
            End Sub
            Public Sub play()
                Player.Play()
            End Sub
            Public Sub pause()
                Player.Pause()
            End Sub
            Public Property currentPosition As Double
                Get
                    Return Player.Position
                End Get
                Set(ByVal value As Double)
                    Player.Position = value
                End Set
            End Property
        End Class

        Public Class PlayerMedia
            Public duration As Double
        End Class
    End Class
End Namespace
