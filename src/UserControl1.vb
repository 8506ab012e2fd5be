#Region "Namespaces"
Imports System.Windows.Forms
#End Region

Public Class UserControl1
    Public Event bofClicked(ByVal e As EventArgs)
    Public Event eofClicked(ByVal e As EventArgs)
    ''' <summary>
    ''' Carries the previous value. It and ValChanged are raised even when the value does not
    ''' change.
    ''' </summary>
    Public Event ValWillChange(ByVal Value As Integer)
    Public Event ValChanged(ByVal Value As Integer)
    Public Event CursorClicked(ByVal e As EventArgs)

    ''' <summary>
    ''' The value is kept only as the text of a hidden label.
    ''' </summary>
    Property CurrentValue() As Integer
        Get
            Return Val(Label3.Text)
        End Get
        Set(ByVal value As Integer)
            ' Only the upper bound is enforced here.
            If value > MaxVal Then
                value = MaxVal
            End If
            RaiseEvent ValWillChange(Val(Label3.Text))
            Label3.Text = value
            'Determine control Location
            Dim TrackStart As Object = PictureBox1.Width
            Dim TrackWidth As Object = PictureBox3.Left - TrackStart
            Dim MinV As Object = Val(Label1.Text)
            Dim MaxV As Object = Val(Label2.Text)
            Dim Range As Object = MaxV - MinV
            ' The cursor width is the track width scaled by the value's share of the range: track
            ' 339 - 27 = 312, range 0 to 100 and value 50 give 156.
            PictureBox2.Width = (TrackWidth * (value - MinV)) / Range
            RaiseEvent ValChanged(value)
        End Set
    End Property

    Property MinVal() As Long
        Get
            Return Val(Label1.Text)
        End Get
        Set(ByVal value As Long)
            ' Keeps the minimum between 0 and one below the maximum.
            If value >= Val(Label2.Text) Then
                value = Val(Label2.Text) - 1
            End If
            If value < 0 Then
                value = 0
            End If
            Dim OldMin As Long
            OldMin = Val(Label1.Text)
            Label1.Text = value
            ' Re-applying the current value resizes the cursor and raises both change events.
            If OldMin <> value Then
                Me.CurrentValue = Val(Label3.Text)
            End If

        End Set
    End Property

    Property MaxVal() As Long
        Get
            Return Val(Label2.Text)
        End Get
        Set(ByVal value As Long)
            ' Forces the maximum above the minimum; with minimum 10, setting 5 gives 11.
            If value <= 0 Or value <= Val(Label1.Text) Then
                value = Val(Label1.Text) + 1
            End If
            Dim oldMax As Long
            oldMax = Val(Label2.Text)
            Label2.Text = value
            If oldMax <> value Then
                Me.CurrentValue = Val(Label3.Text)
            End If

        End Set
    End Property

    ''' <summary>
    ''' This sets the whole control's back colour, which shows through behind the cursor.
    ''' </summary>
    Property CursorBackColor() As System.Drawing.Color
        Get
            Return Me.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.BackColor = value
        End Set
    End Property
    Property CursorBorderStyle() As BorderStyle
        Get
            Return Me.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            Me.BorderStyle = value
        End Set
    End Property

    ''' <summary>
    ''' The cursor is not resized until CurrentValue is set again.
    ''' </summary>
    Property bofButtonWidth() As Integer
        Get
            Return PictureBox1.Width
        End Get
        Set(ByVal value As Integer)
            PictureBox1.Width = value
        End Set
    End Property

    Property eofButtonWidth() As Integer
        Get
            Return PictureBox3.Width
        End Get
        Set(ByVal value As Integer)
            PictureBox3.Width = value
        End Set
    End Property

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        RaiseEvent eofClicked(e)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        RaiseEvent bofClicked(e)
    End Sub

    Private Sub UserControl1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        RaiseEvent CursorClicked(e)
    End Sub

    Private Sub PictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown
        'When the mouse button is clicked, recalculate the cursor position, this is designed to allow for manual selecting of the cursor position
        If e.Button = MouseButtons.Left Then
            Dim TrackStart As Object = PictureBox2.Left
            Dim TrackWidth As Object = PictureBox3.Left - TrackStart
            Dim MinV As Double = Val(Label1.Text)
            Dim MaxV As Double = Val(Label2.Text)
            Dim Range As Object = MaxV - MinV
            ' e.X is measured from the cursor's own left edge, which is where the track starts: x
            ' 78 on a 312 track with range 0 to 100 gives 25.
            Me.CurrentValue = MinV + (Range * e.X) / TrackWidth

        End If

    End Sub

    Private Sub UserControl1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        'When the mouse button is clicked, recalculate the cursor position, this is designed to allow for manual selecting of the cursor position
        If e.Button = MouseButtons.Left Then
            Dim TrackStart As Object = PictureBox2.Left
            Dim TrackWidth As Object = PictureBox3.Left - TrackStart
            Dim MinV As Double = Val(Label1.Text)
            Dim MaxV As Double = Val(Label2.Text)
            Dim Range As Object = MaxV - MinV
            ' Removes the start button width to get the track offset: x 183 gives (183 - 27) * 100
            ' / 312 = 50 on a range of 0 to 100.
            Me.CurrentValue = MinV + (Range * (e.X - PictureBox1.Width)) / TrackWidth

        End If
    End Sub
End Class
