''' <summary>
''' The activation (mdlSerial, Form3) stays in force: the tests run unactivated.
''' </summary>
Public Class ActivationTests
    Inherits ProgramTest

    ''' <summary>
    ''' The dialog handler is set before the menu click because the click opens Form3 and the
    ''' handler then acts on it: it records the shown identifier, tries a wrong key with Enter, then
    ''' an empty key with Button3, and closes the form.
    ''' </summary>
    <Fact>
    Public Sub Form3RefusesAWrongKeyAndAnEmptyKey()
        UI.Run(Sub()
                   Dim r As RTB = App.Main().EzPl1.Rtb1
                   Dim Shown As String = Nothing
                   UI.OnDialog = Sub(d)
                                     Dim f3 As Form3 = DirectCast(d, Form3)
                                     Shown = f3.TextBox1.Text
                                     f3.TextBox2.Text = "wrong key"
                                     UI.Key(f3.TextBox2, Keys.Enter)
                                     f3.TextBox2.Text = ""
                                     f3.Button3.PerformClick()
                                     f3.Close()
                                 End Sub
                   r.ActivateToolStripMenuItem.PerformClick()
                   ' Each refused attempt gives one message, so the same message appears exactly
                   ' twice, in order.
                   Assert.Equal({"شماره رمز اشتباه است", "شماره رمز اشتباه است"}, UI.Messages)
                   Assert.Equal(CID, Shown)
                   Assert.False(AlreadyActivated)
                   ' Neither refused key may reach the properties file.
                   Assert.DoesNotContain("wrong key", File.ReadAllText(PropertiesFile))
               End Sub)
    End Sub

    ''' <summary>
    ''' The test settings store "not-a-key" as Password, which the start must read without
    ''' activating, leaving the Activate item on the menu.
    ''' </summary>
    <Fact>
    Public Sub AStoredWrongKeyLeavesTheProgramUnactivated()
        UI.Run(Sub()
                   Dim f As Form1 = App.Main()
                   Assert.Equal("not-a-key", GetProperty(Pstr, "Password"))
                   Assert.False(AlreadyActivated)
                   Assert.True(f.EzPl1.Rtb1.ActivateToolStripMenuItem.Available)
               End Sub)
    End Sub

    <Fact>
    Public Sub GatedFeaturesRefuseWhileNotActivated()
        UI.Run(Sub()
                   Dim r As RTB = App.Editor()
                   r.JalaliDateToolStripMenuItem1.PerformClick()
                   r.SendThisScriptToEditorsF11ToolStripMenuItem.PerformClick()
                   r.TimingToolStripMenuItem.Checked = True
                   r.RepeatToolStripMenuItem.PerformClick()
                   Assert.Equal("", r.RichTextBox1.Text)
                   Assert.False(r.TimingToolStripMenuItem.Checked)
                   Assert.False(r.RepeatToolStripMenuItem.Checked)
                   ' Four messages: one each for the date insert, the send, the timing check and
                   ' the repeat, and each must contain "not".
                   Assert.Equal(4, UI.Messages.Count)
                   Assert.All(UI.Messages, Sub(m) Assert.Contains("not", m))
                   r.RichTextBox1.Text = "repeat me"
                   r.RichTextBox1.SelectionStart = r.RichTextBox1.TextLength
                   UI.Key(r.RichTextBox1, Keys.Control Or Keys.D3)
                   ' The first and last index coincide only when the text holds one copy, so
                   ' Ctrl+3 added none.
                   Assert.Equal(r.RichTextBox1.Text.IndexOf("repeat me"), r.RichTextBox1.Text.LastIndexOf("repeat me"))
               End Sub)
    End Sub
End Class
