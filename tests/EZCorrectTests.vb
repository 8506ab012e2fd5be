''' <summary>
''' EZ Correct: the corrections of mdlEZCorrect on the tests' spell folder, and the editor's job
''' through the frmEZCorrect dialog.
''' </summary>
Public Class EZCorrectTests
    Inherits ProgramTest

    <Fact>
    Public Sub CorrectAllMendsWordsSpacingAndCapitals()
        Dim t As T
        t.T1 = "this is teh test,hello world. recieve it" & vbLf & "new line"
        t = CorrectAll(t, , False)
        Assert.Equal("this is the test, hello world. Receive it" & vbLf & "New line", t.T1)
        Assert.True(t.N >= 4)
        Assert.Contains("Language 1 Auto-Correct: 2", LogReport)
    End Sub

    <Fact>
    Public Sub TheEditorGetsTheCorrectedTextWhetherOrNotCorrectWasClicked()
        For Each ClickFirst As Boolean In {False, True}
            Dim FileName As String = App.MediaDir & "\correct" & ClickFirst & ".txt"
            File.WriteAllText(FileName, "this is teh test,hello")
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
            Assert.Equal("this is the test, hello", Text)
            Assert.Equal("this is the test, hello", File.ReadAllText(App.MediaDir & "\correct" & ClickFirst & "B.txt"))
        Next
    End Sub
End Class
