''' <summary>
''' EZ Correct: the corrections of mdlEZCorrect on the tests' spell folder, and the editor's job
''' through the frmEZCorrect dialog.
''' </summary>
Public Class EZCorrectTests
    Inherits ProgramTest

    <Fact>
    Public Sub CorrectAllMendsWordsSpacingAndCapitals()
        Dim t As CorrectionResult
        t.Text = "this is teh test,hello world. recieve it" & vbLf & "new line"
        ' The auto-correct list of the tests has a blank line between its two rows.
        t = UI.Run(Function() CorrectAll(t, , False))
        Assert.Equal("this is the test, hello world. Receive it" & vbLf & "New line", t.Text)
        Assert.True(t.Count >= 4)
        Assert.Contains("Language 1 Auto-Correct: 2", LogReport)
    End Sub

    <Fact>
    Public Sub TheEditorGetsTheCorrectedTextWhetherOrNotCorrectWasClicked()
        ' The second run, on another text, closes the dialog unclicked again.
        For Each Run As Integer In {1, 2, 3}
            Dim ClickFirst As Boolean = Run = 3
            Dim Word As String = If(Run = 2, "world", "hello")
            Dim FileName As String = App.MediaDir & "\correct" & Run & ".txt"
            File.WriteAllText(FileName, "this is teh test," & Word)
            Dim Text As String = UI.Run(Function()
                                            Dim r As RTB = App.Editor()
                                            r.OpenFile(FileName)
                                            UI.OnDialog = Sub(d)
                                                              Dim c As frmEZCorrect = DirectCast(d, frmEZCorrect)
                                                              If ClickFirst Then c.Button1.PerformClick()
                                                              c.Close()
                                                          End Sub
                                            r.EZCorrectToolStripMenuItem.PerformClick()
                                            Return r.RichTextBox1.Text
                                        End Function)
            Assert.Equal("this is the test, " & Word, Text)
            Assert.Equal("this is the test, " & Word, File.ReadAllText(App.MediaDir & "\correct" & Run & "B.txt"))
        Next
    End Sub
End Class
