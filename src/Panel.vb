#Region "Namespaces"
Imports System.Windows.Forms
#End Region

''' <summary>
''' The player's play/pause and step control. The centre toggles play and pause, the left and
''' right areas step back and forward, the top and bottom areas ask for the previous and next
''' file. It takes the keyboard: the arrow keys act as those areas, Space toggles, Esc and
''' Alt+Enter raise their events, and every key is passed on through PanelKeyDown and PanelKeyUp.
''' </summary>
Public Class Panel
    Public Enum PPStatusType
        Paused
        IsPlaying
    End Enum

    Public Event PPStatusChanged(ByVal NewStatus As PPStatusType)
    Public Event BButtonClicked()
    Public Event FButtonClicked()
    Public Event PrevButtonClicked()
    Public Event NextButtonClicked()
    Public Event EscPressed()
    Public Event AltEnterPressed()
    Public Event PanelKeyDown(ByVal e As KeyEventArgs)
    Public Event PanelKeyUp(ByVal e As KeyEventArgs)

    Private mPPStatus As PPStatusType = PPStatusType.Paused
    Private mStep As Single = 2
    Private mPanelFocused As Boolean

    Public Sub New()
        InitializeComponent()
        SetStyle(ControlStyles.Selectable, True)
    End Sub

#Region "Properties"
    ''' <summary>
    ''' PPStatusChanged is raised only when the value actually changes.
    ''' </summary>
    Public Property PPStatus() As PPStatusType
        Get
            Return mPPStatus
        End Get
        Set(ByVal value As PPStatusType)
            If mPPStatus = value Then Exit Property
            mPPStatus = value
            Invalidate()
            RaiseEvent PPStatusChanged(value)
        End Set
    End Property

    ''' <summary>
    ''' The step in seconds; text such as "7" is read as its number.
    ''' </summary>
    Public Property pStep() As Single
        Get
            Return mStep
        End Get
        Set(ByVal value As Single)
            mStep = value
        End Set
    End Property

    Public Property Blink() As Boolean

    ''' <summary>
    ''' True while the panel has the keyboard focus; it is then drawn with a frame.
    ''' </summary>
    Public Property PanelFocused() As Boolean
        Get
            Return mPanelFocused
        End Get
        Set(ByVal value As Boolean)
            mPanelFocused = value
            Invalidate()
        End Set
    End Property
#End Region

#Region "Keys and clicks"
    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Select Case keyData And Keys.KeyCode
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Enter, Keys.Escape
                Return True
        End Select
        Return MyBase.IsInputKey(keyData)
    End Function

    Private Sub Panel_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Left
                RaiseEvent BButtonClicked()
            Case Keys.Right
                RaiseEvent FButtonClicked()
            Case Keys.Up
                RaiseEvent PrevButtonClicked()
            Case Keys.Down
                RaiseEvent NextButtonClicked()
            Case Keys.Space
                TogglePPStatus()
            Case Keys.Escape
                RaiseEvent EscPressed()
            Case Keys.Enter
                If e.Alt Then RaiseEvent AltEnterPressed()
        End Select
        RaiseEvent PanelKeyDown(e)
    End Sub

    Private Sub Panel_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        RaiseEvent PanelKeyUp(e)
    End Sub

    Private Sub TogglePPStatus()
        If PPStatus = PPStatusType.IsPlaying Then
            PPStatus = PPStatusType.Paused
        Else
            PPStatus = PPStatusType.IsPlaying
        End If
    End Sub

    ''' <summary>
    ''' The panel is a 3 by 3 grid: the centre toggles, left and right step, top and bottom change
    ''' the file. The corners do nothing.
    ''' </summary>
    Private Sub Panel_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseClick
        Focus()
        Dim Col As Integer = Math.Min(2, e.X * 3 \ Math.Max(1, Width))
        Dim Row As Integer = Math.Min(2, e.Y * 3 \ Math.Max(1, Height))
        Select Case Row * 3 + Col
            Case 4 : TogglePPStatus()
            Case 3 : RaiseEvent BButtonClicked()
            Case 5 : RaiseEvent FButtonClicked()
            Case 1 : RaiseEvent PrevButtonClicked()
            Case 7 : RaiseEvent NextButtonClicked()
        End Select
    End Sub

    Private Sub Panel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        PanelFocused = True
    End Sub

    Private Sub Panel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        PanelFocused = False
    End Sub
#End Region

    ''' <summary>
    ''' Draws the play triangle while paused and the pause bars while playing, the step arrows at
    ''' the sides and the file arrows at the top and bottom.
    ''' </summary>
    Private Sub Panel_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Dim g As Graphics = e.Graphics
        Dim c As Integer = Width \ 3
        Dim r As Integer = Height \ 3
        Using b As New SolidBrush(Color.Black)
            If PPStatus = PPStatusType.Paused Then
                g.FillPolygon(b, {New Point(c + 4, r + 2), New Point(2 * c - 2, r + r \ 2), New Point(c + 4, 2 * r - 2)})
            Else
                g.FillRectangle(b, c + 3, r + 2, c \ 3, r - 4)
                g.FillRectangle(b, 2 * c - 3 - c \ 3, r + 2, c \ 3, r - 4)
            End If
            g.FillPolygon(b, {New Point(c - 3, r + 3), New Point(3, r + r \ 2), New Point(c - 3, 2 * r - 3)})
            g.FillPolygon(b, {New Point(2 * c + 3, r + 3), New Point(3 * c - 3, r + r \ 2), New Point(2 * c + 3, 2 * r - 3)})
            g.FillPolygon(b, {New Point(c + 3, r - 3), New Point(c + c \ 2, 3), New Point(2 * c - 3, r - 3)})
            g.FillPolygon(b, {New Point(c + 3, 2 * r + 3), New Point(c + c \ 2, 3 * r - 3), New Point(2 * c - 3, 2 * r + 3)})
        End Using
        If PanelFocused Then
            Using p As New Pen(Color.Yellow, 2)
                g.DrawRectangle(p, 1, 1, Width - 2, Height - 2)
            End Using
        End If
    End Sub
End Class
