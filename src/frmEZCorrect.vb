''' <summary>
''' EZ Correct: RichTextBox1 holds the text in, Button1 corrects it into RichTextBox2, and
''' CheckBox1 says whether half-spaces are corrected too.
''' </summary>
Public Class frmEZCorrect

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Txt As CorrectionResult
        Txt.Text = RichTextBox1.Text
        Txt = CorrectAll(Txt, , CheckBox1.Checked)
        RichTextBox2.Text = Txt.Text
    End Sub

    ''' <summary>
    ''' RTB copies RichTextBox2 back once the dialog has closed, when a click on the hidden
    ''' Button1 no longer runs; a dialog closed before Button1 was clicked corrects here.
    ''' </summary>
    Private Sub frmEZCorrect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If RichTextBox2.TextLength = 0 Then Button1_Click(Button1, EventArgs.Empty)
    End Sub
End Class
