' Two picture boxes form up and down halves, each sized to half the control's height on load and
' on every resize. Pressing either box raises its click event once and starts a timer that raises
' the event again on each tick until the mouse is released. The control handles its own events to
' show the pressed image, and mouse up restores both released images.
#Region "Namespaces"
Imports System.Windows.Forms
#End Region

''' <summary>
''' A Simple Up Down Control
''' </summary>
Public Class UpDown
    'Designed to fire every time a UpDown Button is clicked
    Public Event UpButtonClicked()
    Public Event DownButtonClicked()

#Region "Public Methods"
    ''' <summary>
    ''' Sets Initial Looks
    ''' </summary>
    Public Sub PlaceAll()
        'Fix height
        Me.PictureBox1.Height = Me.Height / 2
        ' The half height is rounded to an integer, so a height of 21 gives 10 for each box.
        Me.PictureBox2.Height = Me.Height / 2

    End Sub
#End Region


    Private Sub UpDown_DownButtonClicked() Handles Me.DownButtonClicked
        Me.PictureBox2.Image = ImageList1.Images.Item(3)

    End Sub
    Private Sub UpDown_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.PlaceAll()
    End Sub

    Private Sub UpDown_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.PlaceAll()
    End Sub

    Private Sub tmrUpButton_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpButton.Tick
        RaiseEvent UpButtonClicked()

    End Sub

    Private Sub tmrDownButton_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDownButton.Tick
        RaiseEvent DownButtonClicked()

    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        RaiseEvent UpButtonClicked()
        ' The event fires before the timer starts, so a single press still counts once.
        Me.tmrUpButton.Enabled = True
    End Sub
    Private Sub PictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown
        RaiseEvent DownButtonClicked()
        Me.tmrDownButton.Enabled = True
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp, PictureBox2.MouseUp
        ' Both boxes share this handler, so releasing either box stops both timers.
        Me.tmrDownButton.Enabled = False
        Me.tmrUpButton.Enabled = False
        Me.PictureBox1.Image = Me.ImageList1.Images.Item(0)
        Me.PictureBox2.Image = Me.ImageList1.Images.Item(2)

    End Sub
    Private Sub UpDown_UpButtonClicked() Handles Me.UpButtonClicked
        Me.PictureBox1.Image = ImageList1.Images.Item(1)

    End Sub


End Class
