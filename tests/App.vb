''' <summary>
''' Prepares the program's folder for a test run (its settings, the spell data of the tests and a
''' folder of recordings) before the program reads any of it, then starts the main window as the
''' program does and lets its start-up steps run.
''' </summary>
Public Module App
    Public ReadOnly BinDir As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly MediaDir As String = Path.Combine(Path.GetTempPath(), "ezt-tests-" & Process.GetCurrentProcess().Id)
    Private Prepared As Boolean

    ''' <summary>
    ''' What the first start restored: the folder, the highlighted file and the file loaded.
    ''' </summary>
    Public StartFolder, StartFile, StartSource As String

    Public Sub Prepare()
        If Prepared Then Return
        Prepared = True
        ' The program reads its languages, editors and sounds from the working folder.
        Directory.SetCurrentDirectory(BinDir)
        Directory.CreateDirectory(MediaDir)
        WriteWav(Path.Combine(MediaDir, "a.wav"), 60)
        WriteWav(Path.Combine(MediaDir, "b.wav"), 30)
        File.WriteAllText(Path.Combine(MediaDir, "notes.txt"), "not a recording")
        Dim Spell As String = Path.Combine(BinDir, "spell")
        If Directory.Exists(Spell) Then Directory.Delete(Spell, True)
        Dim TestSpell As String = Path.Combine(BinDir, "data", "spell")
        For Each f As String In Directory.GetFiles(TestSpell, "*", SearchOption.AllDirectories)
            Dim Target As String = Spell & f.Substring(TestSpell.Length)
            Directory.CreateDirectory(Path.GetDirectoryName(Target))
            File.Copy(f, Target)
        Next
        File.WriteAllText(Path.Combine(BinDir, "Properties.txt"), File.ReadAllText(Path.Combine(BinDir, "data", "Properties.txt")).Replace("{media}", MediaDir))
    End Sub

    ''' <summary>
    ''' A silent 8 kHz, 8-bit mono PCM recording of the given length.
    ''' </summary>
    Public Sub WriteWav(ByVal FileName As String, ByVal Seconds As Integer)
        Using w As New BinaryWriter(File.Create(FileName))
            Dim Size As Integer = 8000 * Seconds
            w.Write("RIFF".ToCharArray()) : w.Write(36 + Size) : w.Write("WAVE".ToCharArray())
            w.Write("fmt ".ToCharArray()) : w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1))
            w.Write(8000) : w.Write(8000) : w.Write(CShort(1)) : w.Write(CShort(8))
            w.Write("data".ToCharArray()) : w.Write(Size) : w.Write(Enumerable.Repeat(CByte(128), Size).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' The running main window (call on the UI thread). A closed one is started again.
    ''' </summary>
    Public Function Main() As Form1
        Prepare()
        Dim f As Form1 = Global.EZTranscribe.My.MyProject.Forms.Form1
        If Not f.Visible Then
            f.Show()
            ' The steps end once the file opened at start is paused; with no file they stop
            ' acting after about two seconds.
            PumpUntil(Function() Not f.tmrFirstActivate.Enabled, 3000)
            If StartFolder Is Nothing Then
                StartFolder = f.DirListBox1.Path
                StartFile = f.FileListBox1.FileName
                StartSource = f.EzPl1.EzP1.Source
            End If
        End If
        Return f
    End Function

    ''' <summary>
    ''' The main window's editor, shown and emptied, with no file.
    ''' </summary>
    Public Function Editor() As RTB
        Dim r As RTB = Main().EzPl1.Rtb1
        r.Visible = True
        r.PreventDeletingBigText = False
        r.RichTextBox1.Text = ""
        r.rtbFileName = ""
        Return r
    End Function
End Module
