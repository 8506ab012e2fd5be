<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWordAnalyzer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWordAnalyzer))
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.btnWordCount = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.FileListBox1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.lblFileList = New System.Windows.Forms.Label
        Me.lblNumberOfFiles = New System.Windows.Forms.Label
        Me.lblWords = New System.Windows.Forms.Label
        Me.lblProgress = New System.Windows.Forms.Label
        Me.Folder = New System.Windows.Forms.Label
        Me.tbFolder = New System.Windows.Forms.TextBox
        Me.btnWordAnalyzer = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer
        Me.tbProgress = New System.Windows.Forms.TextBox
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(120, 360)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(56, 19)
        Me.btnBrowse.TabIndex = 0
        Me.btnBrowse.Text = "1-Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Font = New System.Drawing.Font("Arial Unicode MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(8, 88)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(196, 84)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.Visible = False
        '
        'btnWordCount
        '
        Me.btnWordCount.Location = New System.Drawing.Point(230, 360)
        Me.btnWordCount.Margin = New System.Windows.Forms.Padding(2)
        Me.btnWordCount.Name = "btnWordCount"
        Me.btnWordCount.Size = New System.Drawing.Size(56, 19)
        Me.btnWordCount.TabIndex = 2
        Me.btnWordCount.Text = "2-Count Words"
        Me.btnWordCount.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(80, 300)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 23)
        Me.ProgressBar1.TabIndex = 4
        '
        'FileListBox1
        '
        Me.FileListBox1.AccessibleDescription = "List of files"
        Me.FileListBox1.AccessibleName = "File List"
        Me.FileListBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FileListBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FileListBox1.FormattingEnabled = True
        Me.FileListBox1.Hidden = True
        Me.FileListBox1.Location = New System.Drawing.Point(10, 40)
        Me.FileListBox1.Name = "FileListBox1"
        Me.FileListBox1.Pattern = "*.txt"
        Me.FileListBox1.Size = New System.Drawing.Size(154, 169)
        Me.FileListBox1.TabIndex = 5
        '
        'lblFileList
        '
        Me.lblFileList.AutoSize = True
        Me.lblFileList.Location = New System.Drawing.Point(10, 10)
        Me.lblFileList.Name = "lblFileList"
        Me.lblFileList.Size = New System.Drawing.Size(62, 13)
        Me.lblFileList.TabIndex = 6
        Me.lblFileList.Text = "List of Files:"
        '
        'lblNumberOfFiles
        '
        Me.lblNumberOfFiles.AutoSize = True
        Me.lblNumberOfFiles.Location = New System.Drawing.Point(10, 220)
        Me.lblNumberOfFiles.Name = "lblNumberOfFiles"
        Me.lblNumberOfFiles.Size = New System.Drawing.Size(40, 13)
        Me.lblNumberOfFiles.TabIndex = 7
        Me.lblNumberOfFiles.Text = "Files: 0"
        '
        'lblWords
        '
        Me.lblWords.AutoSize = True
        Me.lblWords.Location = New System.Drawing.Point(10, 260)
        Me.lblWords.Name = "lblWords"
        Me.lblWords.Size = New System.Drawing.Size(50, 13)
        Me.lblWords.TabIndex = 8
        Me.lblWords.Text = "Words: 0"
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(10, 300)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(68, 13)
        Me.lblProgress.TabIndex = 9
        Me.lblProgress.Text = "Progress: 0%"
        '
        'Folder
        '
        Me.Folder.AutoSize = True
        Me.Folder.Location = New System.Drawing.Point(10, 330)
        Me.Folder.Name = "Folder"
        Me.Folder.Size = New System.Drawing.Size(302, 13)
        Me.Folder.TabIndex = 10
        Me.Folder.Text = "Select a folder for analyzing the words and adding to dictionary"
        '
        'tbFolder
        '
        Me.tbFolder.Location = New System.Drawing.Point(10, 360)
        Me.tbFolder.Name = "tbFolder"
        Me.tbFolder.ReadOnly = True
        Me.tbFolder.Size = New System.Drawing.Size(100, 20)
        Me.tbFolder.TabIndex = 11
        '
        'btnWordAnalyzer
        '
        Me.btnWordAnalyzer.Location = New System.Drawing.Point(300, 360)
        Me.btnWordAnalyzer.Margin = New System.Windows.Forms.Padding(2)
        Me.btnWordAnalyzer.Name = "btnWordAnalyzer"
        Me.btnWordAnalyzer.Size = New System.Drawing.Size(56, 19)
        Me.btnWordAnalyzer.TabIndex = 12
        Me.btnWordAnalyzer.Text = "3-Analyze Words"
        Me.btnWordAnalyzer.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(92, 208)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(300, 44)
        Me.AxWindowsMediaPlayer1.TabIndex = 13
        Me.AxWindowsMediaPlayer1.TabStop = False
        Me.AxWindowsMediaPlayer1.Visible = False
        '
        'tbProgress
        '
        Me.tbProgress.Location = New System.Drawing.Point(180, 40)
        Me.tbProgress.Name = "tbProgress"
        Me.tbProgress.ReadOnly = True
        Me.tbProgress.Size = New System.Drawing.Size(100, 20)
        Me.tbProgress.TabIndex = 14
        Me.tbProgress.Text = "0 Words Found"
        '
        'frmWordAnalyzer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 461)
        Me.Controls.Add(Me.tbProgress)
        Me.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.Controls.Add(Me.btnWordAnalyzer)
        Me.Controls.Add(Me.tbFolder)
        Me.Controls.Add(Me.Folder)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.lblWords)
        Me.Controls.Add(Me.lblNumberOfFiles)
        Me.Controls.Add(Me.lblFileList)
        Me.Controls.Add(Me.FileListBox1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnWordCount)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.btnBrowse)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmWordAnalyzer"
        Me.Text = "Word Analyzer"
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents btnWordCount As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FileListBox1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Friend WithEvents lblFileList As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfFiles As System.Windows.Forms.Label
    Friend WithEvents lblWords As System.Windows.Forms.Label
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents Folder As System.Windows.Forms.Label
    Friend WithEvents tbFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnWordAnalyzer As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents AxWindowsMediaPlayer1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents tbProgress As System.Windows.Forms.TextBox

End Class
