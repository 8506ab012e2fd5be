''' <summary>
''' Protected packages (.ezt): made with frmFileEncoder, played only with a pass.key that fits.
''' </summary>
Public Class PackageTests
    Inherits ProgramTest

    ''' <summary>
    ''' Makes a package of a.wav through the form that Ctrl+Shift+F12 opens on the file list.
    ''' </summary>
    Private Shared Function MakePackage(ByVal f As Form1) As String
        ' Pointing the folder list at the media folder fills the file list, so a.wav can be picked
        ' by name from its items.
        f.DirListBox1.Path = App.MediaDir
        f.FileListBox1.SelectedIndex = f.FileListBox1.Items.IndexOf("a.wav")
        ' UI.Key calls OnKeyDown and OnKeyUp directly, so the file list's key handler runs without
        ' the list needing focus.
        UI.Key(f.FileListBox1, Keys.F12 Or Keys.Control Or Keys.Shift)
        Dim Encoder As frmFileEncoder = Global.EZTranscribe.My.MyProject.Forms.frmFileEncoder
        Assert.True(Encoder.Visible)
        Encoder.txtPassword.Text = "pw"
        ' The completion message box is answered by UI's dialog watcher, which keeps its text in
        ' UI.Messages for the first test to check.
        Encoder.btnEncode.PerformClick()
        Encoder.Close()
        ' The path is built here, not read from the encoder: the package is expected beside a.wav
        ' as Ba.EZT.
        Return App.MediaDir & "\Ba.EZT"
    End Function

    <Fact>
    Public Sub TheEncoderMakesAPackageThatDiffersFromTheFile()
        UI.Run(Sub()
                   Dim f As Form1 = App.Main()
                   Dim Package As String = MakePackage(f)
                   Assert.Equal({"The package is made beside the file."}, UI.Messages)
                   Dim Original() As Byte = File.ReadAllBytes(Path.Combine(App.MediaDir, "a.wav"))
                   Dim Made() As Byte = File.ReadAllBytes(Package)
                   ' The package is five bytes longer than the file, so the body is compared after
                   ' skipping five leading bytes, and the first 100 bytes are compared as they
                   ' stand.
                   Assert.Equal(Original.Length + 5, Made.Length)
                   Assert.NotEqual(Original, Made.Skip(5).ToArray())
                   Assert.NotEqual(Original.Take(100).ToArray(), Made.Take(100).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub APackageWithoutAFittingPassKeyDoesNotPlay()
        UI.Run(Sub()
                   Dim f As Form1 = App.Main()
                   Dim Package As String = MakePackage(f)
                   Dim Before As String = f.EzPl1.EzP1.Source
                   File.Delete(App.MediaDir & "\pass.key")
                   ' Refresh re-reads the folder so the new Ba.EZT appears in the list.
                   f.FileListBox1.Refresh()
                   f.FileListBox1.SelectedIndex = f.FileListBox1.Items.IndexOf("Ba.EZT")
                   ' Clearing drops the encoder's message, so only the open attempt's message is
                   ' compared.
                   UI.Messages.Clear()
                   UI.Key(f.FileListBox1, Keys.Enter)
                   Assert.Equal({"Could not find pass.key file"}, UI.Messages)
                   ' An unchanged Source shows the refused package was never loaded into the
                   ' player.
                   Assert.Equal(Before, f.EzPl1.EzP1.Source)

                   File.WriteAllText(App.MediaDir & "\pass.key", "not the key")
                   UI.Messages.Clear()
                   UI.Key(f.FileListBox1, Keys.Enter)
                   ' The wrong key is deleted before the asserts, so it is gone even if one of
                   ' them fails.
                   File.Delete(App.MediaDir & "\pass.key")
                   Assert.Equal({"Password is incorrect"}, UI.Messages)
                   Assert.Equal(Before, f.EzPl1.EzP1.Source)
               End Sub)
    End Sub
End Class
