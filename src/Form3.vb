''' <summary>
''' Collects an activation password and, when IsPasswordValid accepts it, writes it into the shared
''' properties text Pstr and saves that text to PropertiesFile. It then hides the activate menu item
''' on the main form and sets AlreadyActivated. PlaceAll runs on load to stack the controls
''' vertically and show CID in TextBox1. Enter and Esc in TextBox2 go through the same handlers as
''' the buttons.
''' </summary>
Public Class Form3

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim str As String = TextBox2.Text
        If IsPasswordValid(str) Then
            Try
                ' Pstr is reassigned before the write, so if the write throws, the message is
                ' shown and the form stays open while Pstr already holds the new password.
                Pstr = SetProperty(Pstr, "Password", str, False)
                System.IO.File.WriteAllText(PropertiesFile, Pstr)
                Form1.EzPl1.Rtb1.ActivateToolStripMenuItem.Visible = False
                AlreadyActivated = True
                MsgBox("تمام امکانات فعال شد")
                Me.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox("شماره رمز اشتباه است")
            ' Selects the typed text so the user can type over it.
            TextBox2.Select(0, 100)
        End If
    End Sub

    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        PlaceAll()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter activates and Esc cancels, as the two buttons do. Where the form's AcceptButton or
    ''' CancelButton has taken the key first, it never reaches here, so the check runs once.
    ''' </summary>
    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.SuppressKeyPress = True
                Button3.PerformClick()
            Case Keys.Escape
                e.SuppressKeyPress = True
                Button1.PerformClick()
        End Select
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OpenActivationGuide()
    End Sub

    Sub PlaceAll()
        Label1.Top = 1 : Label1.Left = 10
        ' Each Top comes from the control above plus a gap, so these lines depend on their order;
        ' with Label1 20 high, Label2 sits at 1 + 20 + 10 = 31.
        Label2.Top = Label1.Top + Label1.Height + 10
        Label2.Left = 10
        TextBox1.Top = Label2.Top : TextBox1.Left = 20 + Label2.Width
        Label3.Top = Label2.Top + Label2.Height + 20
        Label3.Left = 10
        TextBox2.Top = Label3.Top : TextBox2.Left = TextBox1.Left
        Button1.Top = TextBox2.Top + TextBox1.Height + 15
        Button2.Top = Button1.Top : Button3.Top = Button1.Top
        Label4.Text = "روش خرید رمز را بخوانید و اگر مشکلی داشتید تماس بگیرید:" + Chr(13) + Chr(10) _
            + "Tel/fax: 555-0100" + Chr(13) + Chr(10) _
            + "Mobile: 555-0101" + Chr(13) + Chr(10) _
            + "Email: support@vendor.example" + Chr(13) + Chr(10) _
            + "Website: www.vendor.example"
        Label4.Top = Button1.Top + Button1.Height + 10
        Label4.Left = 10
        ' Label4's text is set before it is placed, and the form is sized to end 30 pixels below
        ' it.
        Me.Height = Label4.Top + Label4.Height + 30
        TextBox1.Text = CID
    End Sub

End Class
