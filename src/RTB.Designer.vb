<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RTB
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RTB))
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewTextFileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenCtrlOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PastePlainTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FindTool = New System.Windows.Forms.ToolStripMenuItem
        Me.FindNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FindPreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GoToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EZCorrectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddToDictionaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QuickAddToFarsiDictionaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WordAnalyzerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RefreshDictionaryDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SendThisScriptToEditorsF11ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TextBoxHeightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TextBoxWidthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoSaveevery5MinsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZalsatraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TimingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TMITimingDelay = New System.Windows.Forms.ToolStripMenuItem
        Me.RepeatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SubTitleWithCtrlGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FarsiSpellCheckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FeedbackWithSoundToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnglishSpellCheckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FeedbackSoundVolumeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AnnounceLanguageChangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HourlyPriceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VoiceNumberShiftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReplaceCharacterNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BackgroundColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BeepWhenCapslockIsOnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EZTranscribeLanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FirstLanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SecondLanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Add1MinuteToTinyFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NumberOfWordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SubtitleTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NextParagraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TotalSecondsToolStrip = New System.Windows.Forms.ToolStripMenuItem
        Me.TotalMinutesToolStrip = New System.Windows.Forms.ToolStripMenuItem
        Me.CurrentTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CurrentFileNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DateAndTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CurrentTimeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.GregorianDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GhamariDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JalaliDateToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DurationPriceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BoldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ItalicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UnderlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlayPauseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StepBackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StepForwardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SlowerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlayAllFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RepeatCurrentFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IntervalPlaybackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VolumeUpCtrlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VolumeDownCtrlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TutorialAndHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActivateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StartupWizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutEZTranscribeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.tmrAutoSave = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 24)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(617, 300)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.InsertToolStripMenuItem, Me.FormatToolStripMenuItem, Me.PlayToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(617, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewTextFileMenu, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.OpenCtrlOToolStripMenuItem, Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewTextFileMenu
        '
        Me.NewTextFileMenu.Name = "NewTextFileMenu"
        Me.NewTextFileMenu.Size = New System.Drawing.Size(152, 22)
        Me.NewTextFileMenu.Text = "&New Text File"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+S"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.ShortcutKeyDisplayString = "F12"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save &As"
        '
        'OpenCtrlOToolStripMenuItem
        '
        Me.OpenCtrlOToolStripMenuItem.Name = "OpenCtrlOToolStripMenuItem"
        Me.OpenCtrlOToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenCtrlOToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OpenCtrlOToolStripMenuItem.Text = "&Open"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.ShortcutKeyDisplayString = "Esc"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CloseToolStripMenuItem.Text = "&Hide"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PastePlainTextToolStripMenuItem, Me.FindTool, Me.FindNextToolStripMenuItem, Me.FindPreviousToolStripMenuItem, Me.GoToToolStripMenuItem, Me.EZCorrectToolStripMenuItem, Me.AddToDictionaryToolStripMenuItem, Me.QuickAddToFarsiDictionaryToolStripMenuItem, Me.WordAnalyzerToolStripMenuItem, Me.RefreshDictionaryDatabaseToolStripMenuItem, Me.SendThisScriptToEditorsF11ToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'PastePlainTextToolStripMenuItem
        '
        Me.PastePlainTextToolStripMenuItem.Name = "PastePlainTextToolStripMenuItem"
        Me.PastePlainTextToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.PastePlainTextToolStripMenuItem.Text = "Pa&ste Plain Text"
        '
        'FindTool
        '
        Me.FindTool.Name = "FindTool"
        Me.FindTool.ShortcutKeyDisplayString = "Ctrl+F"
        Me.FindTool.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FindTool.Size = New System.Drawing.Size(383, 22)
        Me.FindTool.Text = "&Find"
        '
        'FindNextToolStripMenuItem
        '
        Me.FindNextToolStripMenuItem.Name = "FindNextToolStripMenuItem"
        Me.FindNextToolStripMenuItem.ShortcutKeyDisplayString = "F3"
        Me.FindNextToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.FindNextToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.FindNextToolStripMenuItem.Text = "Find &Next"
        '
        'FindPreviousToolStripMenuItem
        '
        Me.FindPreviousToolStripMenuItem.Name = "FindPreviousToolStripMenuItem"
        Me.FindPreviousToolStripMenuItem.ShortcutKeyDisplayString = "Shift+F3"
        Me.FindPreviousToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.FindPreviousToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.FindPreviousToolStripMenuItem.Text = "Find &Previous"
        '
        'GoToToolStripMenuItem
        '
        Me.GoToToolStripMenuItem.Name = "GoToToolStripMenuItem"
        Me.GoToToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.GoToToolStripMenuItem.Text = "&Go To"
        '
        'EZCorrectToolStripMenuItem
        '
        Me.EZCorrectToolStripMenuItem.Name = "EZCorrectToolStripMenuItem"
        Me.EZCorrectToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+F12"
        Me.EZCorrectToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.EZCorrectToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.EZCorrectToolStripMenuItem.Text = "&EZ Correct (Ctrl+F12)"
        '
        'AddToDictionaryToolStripMenuItem
        '
        Me.AddToDictionaryToolStripMenuItem.Name = "AddToDictionaryToolStripMenuItem"
        Me.AddToDictionaryToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+Shift+N"
        Me.AddToDictionaryToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.AddToDictionaryToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.AddToDictionaryToolStripMenuItem.Text = "&Add New Word To Dictionary (Ctrl+Shift+N)"
        Me.AddToDictionaryToolStripMenuItem.ToolTipText = resources.GetString("AddToDictionaryToolStripMenuItem.ToolTipText")
        '
        'QuickAddToFarsiDictionaryToolStripMenuItem
        '
        Me.QuickAddToFarsiDictionaryToolStripMenuItem.Name = "QuickAddToFarsiDictionaryToolStripMenuItem"
        Me.QuickAddToFarsiDictionaryToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+N"
        Me.QuickAddToFarsiDictionaryToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.QuickAddToFarsiDictionaryToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.QuickAddToFarsiDictionaryToolStripMenuItem.Text = "Quick Add To Dictionary (Ctrl+N)"
        '
        'WordAnalyzerToolStripMenuItem
        '
        Me.WordAnalyzerToolStripMenuItem.Name = "WordAnalyzerToolStripMenuItem"
        Me.WordAnalyzerToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.WordAnalyzerToolStripMenuItem.Text = "&Word Analyzer"
        '
        'RefreshDictionaryDatabaseToolStripMenuItem
        '
        Me.RefreshDictionaryDatabaseToolStripMenuItem.Name = "RefreshDictionaryDatabaseToolStripMenuItem"
        Me.RefreshDictionaryDatabaseToolStripMenuItem.ShortcutKeyDisplayString = "F5"
        Me.RefreshDictionaryDatabaseToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.RefreshDictionaryDatabaseToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.RefreshDictionaryDatabaseToolStripMenuItem.Text = "Refresh Screen And Dictionary Database (F5)"
        '
        'SendThisScriptToEditorsF11ToolStripMenuItem
        '
        Me.SendThisScriptToEditorsF11ToolStripMenuItem.Name = "SendThisScriptToEditorsF11ToolStripMenuItem"
        Me.SendThisScriptToEditorsF11ToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.SendThisScriptToEditorsF11ToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.SendThisScriptToEditorsF11ToolStripMenuItem.Text = "Send This Script to Editor(s) (F11)"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.CheckOnClick = True
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextBoxHeightToolStripMenuItem, Me.TextBoxWidthToolStripMenuItem, Me.AutoSaveevery5MinsToolStripMenuItem, Me.ZalsatraToolStripMenuItem, Me.TimingToolStripMenuItem, Me.TMITimingDelay, Me.RepeatToolStripMenuItem, Me.SubTitleWithCtrlGToolStripMenuItem, Me.FarsiSpellCheckToolStripMenuItem, Me.FeedbackWithSoundToolStripMenuItem, Me.EnglishSpellCheckToolStripMenuItem, Me.FeedbackSoundVolumeToolStripMenuItem, Me.AnnounceLanguageChangeToolStripMenuItem, Me.HourlyPriceToolStripMenuItem, Me.VoiceNumberShiftToolStripMenuItem, Me.ReplaceCharacterNameToolStripMenuItem, Me.BackgroundColorToolStripMenuItem, Me.BeepWhenCapslockIsOnToolStripMenuItem, Me.EZTranscribeLanguageToolStripMenuItem, Me.Add1MinuteToTinyFilesToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.SettingsToolStripMenuItem.Text = "&Settings"
        '
        'TextBoxHeightToolStripMenuItem
        '
        Me.TextBoxHeightToolStripMenuItem.Name = "TextBoxHeightToolStripMenuItem"
        Me.TextBoxHeightToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.TextBoxHeightToolStripMenuItem.Text = "TextBox &Height"
        '
        'TextBoxWidthToolStripMenuItem
        '
        Me.TextBoxWidthToolStripMenuItem.Name = "TextBoxWidthToolStripMenuItem"
        Me.TextBoxWidthToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.TextBoxWidthToolStripMenuItem.Text = "TextBox &Width"
        '
        'AutoSaveevery5MinsToolStripMenuItem
        '
        Me.AutoSaveevery5MinsToolStripMenuItem.Checked = True
        Me.AutoSaveevery5MinsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoSaveevery5MinsToolStripMenuItem.Name = "AutoSaveevery5MinsToolStripMenuItem"
        Me.AutoSaveevery5MinsToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.AutoSaveevery5MinsToolStripMenuItem.Text = "AutoSave (every 2 mins)"
        Me.AutoSaveevery5MinsToolStripMenuItem.ToolTipText = "Saves the Document to:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[Application Folder]" & Global.Microsoft.VisualBasic.ChrW(92) & "Txt_Temp.rtf"
        '
        'ZalsatraToolStripMenuItem
        '
        Me.ZalsatraToolStripMenuItem.CheckOnClick = True
        Me.ZalsatraToolStripMenuItem.Name = "ZalsatraToolStripMenuItem"
        Me.ZalsatraToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.ZalsatraToolStripMenuItem.Text = "&Character Names"
        '
        'TimingToolStripMenuItem
        '
        Me.TimingToolStripMenuItem.CheckOnClick = True
        Me.TimingToolStripMenuItem.Name = "TimingToolStripMenuItem"
        Me.TimingToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.TimingToolStripMenuItem.Text = "Timing"
        '
        'TMITimingDelay
        '
        Me.TMITimingDelay.Name = "TMITimingDelay"
        Me.TMITimingDelay.Size = New System.Drawing.Size(322, 22)
        Me.TMITimingDelay.Text = "Timing &Delay"
        '
        'RepeatToolStripMenuItem
        '
        Me.RepeatToolStripMenuItem.CheckOnClick = True
        Me.RepeatToolStripMenuItem.Name = "RepeatToolStripMenuItem"
        Me.RepeatToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.RepeatToolStripMenuItem.Text = "Repeat"
        '
        'SubTitleWithCtrlGToolStripMenuItem
        '
        Me.SubTitleWithCtrlGToolStripMenuItem.Name = "SubTitleWithCtrlGToolStripMenuItem"
        Me.SubTitleWithCtrlGToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.SubTitleWithCtrlGToolStripMenuItem.Text = "SubTitleWithCtrl+G"
        '
        'FarsiSpellCheckToolStripMenuItem
        '
        Me.FarsiSpellCheckToolStripMenuItem.Checked = True
        Me.FarsiSpellCheckToolStripMenuItem.CheckOnClick = True
        Me.FarsiSpellCheckToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FarsiSpellCheckToolStripMenuItem.Name = "FarsiSpellCheckToolStripMenuItem"
        Me.FarsiSpellCheckToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.FarsiSpellCheckToolStripMenuItem.Text = "Fars&i Spell Check"
        Me.FarsiSpellCheckToolStripMenuItem.ToolTipText = "Checks Persian words for misspelling"
        '
        'FeedbackWithSoundToolStripMenuItem
        '
        Me.FeedbackWithSoundToolStripMenuItem.CheckOnClick = True
        Me.FeedbackWithSoundToolStripMenuItem.Name = "FeedbackWithSoundToolStripMenuItem"
        Me.FeedbackWithSoundToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.FeedbackWithSoundToolStripMenuItem.Text = "F&eedback With Sound"
        '
        'EnglishSpellCheckToolStripMenuItem
        '
        Me.EnglishSpellCheckToolStripMenuItem.CheckOnClick = True
        Me.EnglishSpellCheckToolStripMenuItem.Name = "EnglishSpellCheckToolStripMenuItem"
        Me.EnglishSpellCheckToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.EnglishSpellCheckToolStripMenuItem.Text = "E&nglish Spell Check"
        '
        'FeedbackSoundVolumeToolStripMenuItem
        '
        Me.FeedbackSoundVolumeToolStripMenuItem.Name = "FeedbackSoundVolumeToolStripMenuItem"
        Me.FeedbackSoundVolumeToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.FeedbackSoundVolumeToolStripMenuItem.Text = "Feedback Sound Volume"
        '
        'AnnounceLanguageChangeToolStripMenuItem
        '
        Me.AnnounceLanguageChangeToolStripMenuItem.Name = "AnnounceLanguageChangeToolStripMenuItem"
        Me.AnnounceLanguageChangeToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.AnnounceLanguageChangeToolStripMenuItem.Text = "Announce Language Change"
        '
        'HourlyPriceToolStripMenuItem
        '
        Me.HourlyPriceToolStripMenuItem.Name = "HourlyPriceToolStripMenuItem"
        Me.HourlyPriceToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F7), System.Windows.Forms.Keys)
        Me.HourlyPriceToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.HourlyPriceToolStripMenuItem.Text = "Hourly Price (Ctrl+F7)"
        '
        'VoiceNumberShiftToolStripMenuItem
        '
        Me.VoiceNumberShiftToolStripMenuItem.Name = "VoiceNumberShiftToolStripMenuItem"
        Me.VoiceNumberShiftToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.VoiceNumberShiftToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.VoiceNumberShiftToolStripMenuItem.Text = "Voice Number Shift (Ctrl+F4)"
        Me.VoiceNumberShiftToolStripMenuItem.ToolTipText = "This menu adds a certain number to the voice numbers when you use Ctrl+1 to Ctrl+9" & _
            " for writing Voice1:, Voice2:, etc. It is used when the number of attendants in a" & _
            " meeting is more than 10 persons"
        '
        'ReplaceCharacterNameToolStripMenuItem
        '
        Me.ReplaceCharacterNameToolStripMenuItem.Name = "ReplaceCharacterNameToolStripMenuItem"
        Me.ReplaceCharacterNameToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ReplaceCharacterNameToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.ReplaceCharacterNameToolStripMenuItem.Text = "Replace Character Name (Ctrl+R)"
        '
        'BackgroundColorToolStripMenuItem
        '
        Me.BackgroundColorToolStripMenuItem.Name = "BackgroundColorToolStripMenuItem"
        Me.BackgroundColorToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.BackgroundColorToolStripMenuItem.Text = "Background Color"
        '
        'BeepWhenCapslockIsOnToolStripMenuItem
        '
        Me.BeepWhenCapslockIsOnToolStripMenuItem.Checked = True
        Me.BeepWhenCapslockIsOnToolStripMenuItem.CheckOnClick = True
        Me.BeepWhenCapslockIsOnToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BeepWhenCapslockIsOnToolStripMenuItem.Name = "BeepWhenCapslockIsOnToolStripMenuItem"
        Me.BeepWhenCapslockIsOnToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.BeepWhenCapslockIsOnToolStripMenuItem.Text = "Beep When Capslock Is On"
        '
        'EZTranscribeLanguageToolStripMenuItem
        '
        Me.EZTranscribeLanguageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FirstLanguageToolStripMenuItem, Me.SecondLanguageToolStripMenuItem})
        Me.EZTranscribeLanguageToolStripMenuItem.Name = "EZTranscribeLanguageToolStripMenuItem"
        Me.EZTranscribeLanguageToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.EZTranscribeLanguageToolStripMenuItem.Text = "EZ Transcribe Language"
        '
        'FirstLanguageToolStripMenuItem
        '
        Me.FirstLanguageToolStripMenuItem.CheckOnClick = True
        Me.FirstLanguageToolStripMenuItem.Name = "FirstLanguageToolStripMenuItem"
        Me.FirstLanguageToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.FirstLanguageToolStripMenuItem.Text = "First language"
        '
        'SecondLanguageToolStripMenuItem
        '
        Me.SecondLanguageToolStripMenuItem.CheckOnClick = True
        Me.SecondLanguageToolStripMenuItem.Name = "SecondLanguageToolStripMenuItem"
        Me.SecondLanguageToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.SecondLanguageToolStripMenuItem.Text = "Second Language"
        '
        'Add1MinuteToTinyFilesToolStripMenuItem
        '
        Me.Add1MinuteToTinyFilesToolStripMenuItem.Checked = True
        Me.Add1MinuteToTinyFilesToolStripMenuItem.CheckOnClick = True
        Me.Add1MinuteToTinyFilesToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Add1MinuteToTinyFilesToolStripMenuItem.Name = "Add1MinuteToTinyFilesToolStripMenuItem"
        Me.Add1MinuteToTinyFilesToolStripMenuItem.Size = New System.Drawing.Size(322, 22)
        Me.Add1MinuteToTinyFilesToolStripMenuItem.Text = "Add 1 minute to Tiny Files"
        Me.Add1MinuteToTinyFilesToolStripMenuItem.ToolTipText = "If you activate this feature, it adds one minute to the total duration of tiny fi" & _
            "les. Tiny files are the files whose durations are less than one hour"
        '
        'InsertToolStripMenuItem
        '
        Me.InsertToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NumberOfWordsToolStripMenuItem, Me.SubtitleTextToolStripMenuItem, Me.NextParagraphToolStripMenuItem, Me.TotalSecondsToolStrip, Me.TotalMinutesToolStrip, Me.CurrentTimeToolStripMenuItem, Me.CurrentFileNameToolStripMenuItem, Me.DateAndTimeToolStripMenuItem, Me.DurationPriceToolStripMenuItem})
        Me.InsertToolStripMenuItem.Name = "InsertToolStripMenuItem"
        Me.InsertToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.InsertToolStripMenuItem.Text = "&Insert"
        '
        'NumberOfWordsToolStripMenuItem
        '
        Me.NumberOfWordsToolStripMenuItem.Name = "NumberOfWordsToolStripMenuItem"
        Me.NumberOfWordsToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+F1"
        Me.NumberOfWordsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.NumberOfWordsToolStripMenuItem.Size = New System.Drawing.Size(301, 22)
        Me.NumberOfWordsToolStripMenuItem.Text = "&Number Of Words (Ctrl+F1)"
        '
        'SubtitleTextToolStripMenuItem
        '
        Me.SubtitleTextToolStripMenuItem.Name = "SubtitleTextToolStripMenuItem"
        Me.SubtitleTextToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.SubtitleTextToolStripMenuItem.Size = New System.Drawing.Size(301, 22)
        Me.SubtitleTextToolStripMenuItem.Text = "&Subtitle Text  (Ctrl+F6)"
        '
        'NextParagraphToolStripMenuItem
        '
        Me.NextParagraphToolStripMenuItem.Name = "NextParagraphToolStripMenuItem"
        Me.NextParagraphToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.NextParagraphToolStripMenuItem.Size = New System.Drawing.Size(301, 22)
        Me.NextParagraphToolStripMenuItem.Text = "&Next Paragraph With Time (Ctrl+G)"
        '
        'TotalSecondsToolStrip
        '
        Me.TotalSecondsToolStrip.Name = "TotalSecondsToolStrip"
        Me.TotalSecondsToolStrip.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.TotalSecondsToolStrip.Size = New System.Drawing.Size(301, 22)
        Me.TotalSecondsToolStrip.Text = "Total Seconds (Ctrl+F2)"
        '
        'TotalMinutesToolStrip
        '
        Me.TotalMinutesToolStrip.Name = "TotalMinutesToolStrip"
        Me.TotalMinutesToolStrip.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.TotalMinutesToolStrip.Size = New System.Drawing.Size(301, 22)
        Me.TotalMinutesToolStrip.Text = "Total Minutes (Ctrl+Shift+T)"
        '
        'CurrentTimeToolStripMenuItem
        '
        Me.CurrentTimeToolStripMenuItem.Name = "CurrentTimeToolStripMenuItem"
        Me.CurrentTimeToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.CurrentTimeToolStripMenuItem.Size = New System.Drawing.Size(301, 22)
        Me.CurrentTimeToolStripMenuItem.Text = "Current Time (Ctrl+T)"
        '
        'CurrentFileNameToolStripMenuItem
        '
        Me.CurrentFileNameToolStripMenuItem.Name = "CurrentFileNameToolStripMenuItem"
        Me.CurrentFileNameToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.CurrentFileNameToolStripMenuItem.Size = New System.Drawing.Size(301, 22)
        Me.CurrentFileNameToolStripMenuItem.Text = "Current File Name (F9)"
        '
        'DateAndTimeToolStripMenuItem
        '
        Me.DateAndTimeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CurrentTimeToolStripMenuItem1, Me.GregorianDateToolStripMenuItem, Me.GhamariDateToolStripMenuItem, Me.JalaliDateToolStripMenuItem1})
        Me.DateAndTimeToolStripMenuItem.Name = "DateAndTimeToolStripMenuItem"
        Me.DateAndTimeToolStripMenuItem.Size = New System.Drawing.Size(301, 22)
        Me.DateAndTimeToolStripMenuItem.Text = "Date and Time"
        '
        'CurrentTimeToolStripMenuItem1
        '
        Me.CurrentTimeToolStripMenuItem1.Name = "CurrentTimeToolStripMenuItem1"
        Me.CurrentTimeToolStripMenuItem1.Size = New System.Drawing.Size(153, 22)
        Me.CurrentTimeToolStripMenuItem1.Text = "Time of Day"
        '
        'GregorianDateToolStripMenuItem
        '
        Me.GregorianDateToolStripMenuItem.Name = "GregorianDateToolStripMenuItem"
        Me.GregorianDateToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.GregorianDateToolStripMenuItem.Text = "Gregorian Date"
        '
        'GhamariDateToolStripMenuItem
        '
        Me.GhamariDateToolStripMenuItem.Name = "GhamariDateToolStripMenuItem"
        Me.GhamariDateToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.GhamariDateToolStripMenuItem.Text = "Ghamari Date"
        '
        'JalaliDateToolStripMenuItem1
        '
        Me.JalaliDateToolStripMenuItem1.Name = "JalaliDateToolStripMenuItem1"
        Me.JalaliDateToolStripMenuItem1.Size = New System.Drawing.Size(153, 22)
        Me.JalaliDateToolStripMenuItem1.Text = "Jalali Date"
        '
        'DurationPriceToolStripMenuItem
        '
        Me.DurationPriceToolStripMenuItem.Name = "DurationPriceToolStripMenuItem"
        Me.DurationPriceToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.DurationPriceToolStripMenuItem.Size = New System.Drawing.Size(301, 22)
        Me.DurationPriceToolStripMenuItem.Text = "Duration and Price (Alt+T)"
        '
        'FormatToolStripMenuItem
        '
        Me.FormatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FontToolStripMenuItem, Me.BoldToolStripMenuItem, Me.ItalicToolStripMenuItem, Me.UnderlineToolStripMenuItem})
        Me.FormatToolStripMenuItem.Name = "FormatToolStripMenuItem"
        Me.FormatToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.FormatToolStripMenuItem.Text = "F&ormat"
        '
        'FontToolStripMenuItem
        '
        Me.FontToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FontToolStripMenuItem.Name = "FontToolStripMenuItem"
        Me.FontToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FontToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.FontToolStripMenuItem.Text = "&Font (Ctrl+Shift+F)"
        '
        'BoldToolStripMenuItem
        '
        Me.BoldToolStripMenuItem.Name = "BoldToolStripMenuItem"
        Me.BoldToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.BoldToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.BoldToolStripMenuItem.Text = "&Bold (Ctrl+B)"
        '
        'ItalicToolStripMenuItem
        '
        Me.ItalicToolStripMenuItem.Name = "ItalicToolStripMenuItem"
        Me.ItalicToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.ItalicToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ItalicToolStripMenuItem.Text = "&Italic (Ctrl+I)"
        '
        'UnderlineToolStripMenuItem
        '
        Me.UnderlineToolStripMenuItem.Name = "UnderlineToolStripMenuItem"
        Me.UnderlineToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.UnderlineToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.UnderlineToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.UnderlineToolStripMenuItem.Text = "&Underline (Ctrl+U)"
        '
        'PlayToolStripMenuItem
        '
        Me.PlayToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlayPauseToolStripMenuItem, Me.StepBackToolStripMenuItem, Me.StepForwardToolStripMenuItem, Me.FasterToolStripMenuItem, Me.SlowerToolStripMenuItem, Me.PlayAllFilesToolStripMenuItem, Me.RepeatCurrentFileToolStripMenuItem, Me.IntervalPlaybackToolStripMenuItem, Me.VolumeUpCtrlToolStripMenuItem, Me.VolumeDownCtrlToolStripMenuItem})
        Me.PlayToolStripMenuItem.Name = "PlayToolStripMenuItem"
        Me.PlayToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.PlayToolStripMenuItem.Text = "Play"
        '
        'PlayPauseToolStripMenuItem
        '
        Me.PlayPauseToolStripMenuItem.Name = "PlayPauseToolStripMenuItem"
        Me.PlayPauseToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.PlayPauseToolStripMenuItem.Text = "&Play/Pause (Ctrl+Enter)"
        '
        'StepBackToolStripMenuItem
        '
        Me.StepBackToolStripMenuItem.Name = "StepBackToolStripMenuItem"
        Me.StepBackToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.StepBackToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.StepBackToolStripMenuItem.Text = "Step Bac&k (Ctrl+K)"
        '
        'StepForwardToolStripMenuItem
        '
        Me.StepForwardToolStripMenuItem.Name = "StepForwardToolStripMenuItem"
        Me.StepForwardToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.StepForwardToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.StepForwardToolStripMenuItem.Text = "Step &Forward (Ctrl+Alt+K)"
        '
        'FasterToolStripMenuItem
        '
        Me.FasterToolStripMenuItem.Name = "FasterToolStripMenuItem"
        Me.FasterToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.FasterToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.FasterToolStripMenuItem.Text = "F&aster (Alt+F1)"
        '
        'SlowerToolStripMenuItem
        '
        Me.SlowerToolStripMenuItem.Name = "SlowerToolStripMenuItem"
        Me.SlowerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.SlowerToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.SlowerToolStripMenuItem.Text = "&Slower (Alt+F2)"
        '
        'PlayAllFilesToolStripMenuItem
        '
        Me.PlayAllFilesToolStripMenuItem.CheckOnClick = True
        Me.PlayAllFilesToolStripMenuItem.Name = "PlayAllFilesToolStripMenuItem"
        Me.PlayAllFilesToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.PlayAllFilesToolStripMenuItem.Text = "Play All Files"
        '
        'RepeatCurrentFileToolStripMenuItem
        '
        Me.RepeatCurrentFileToolStripMenuItem.CheckOnClick = True
        Me.RepeatCurrentFileToolStripMenuItem.Name = "RepeatCurrentFileToolStripMenuItem"
        Me.RepeatCurrentFileToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.RepeatCurrentFileToolStripMenuItem.Text = "Repeat Current File"
        '
        'IntervalPlaybackToolStripMenuItem
        '
        Me.IntervalPlaybackToolStripMenuItem.CheckOnClick = True
        Me.IntervalPlaybackToolStripMenuItem.Name = "IntervalPlaybackToolStripMenuItem"
        Me.IntervalPlaybackToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.IntervalPlaybackToolStripMenuItem.Text = "Interval Playback"
        '
        'VolumeUpCtrlToolStripMenuItem
        '
        Me.VolumeUpCtrlToolStripMenuItem.Name = "VolumeUpCtrlToolStripMenuItem"
        Me.VolumeUpCtrlToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.VolumeUpCtrlToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.VolumeUpCtrlToolStripMenuItem.Text = "Volume Up (Alt+F5)"
        '
        'VolumeDownCtrlToolStripMenuItem
        '
        Me.VolumeDownCtrlToolStripMenuItem.Name = "VolumeDownCtrlToolStripMenuItem"
        Me.VolumeDownCtrlToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.VolumeDownCtrlToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.VolumeDownCtrlToolStripMenuItem.Text = "Volume Down (Alt+F6)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TutorialAndHelpToolStripMenuItem, Me.ActivateToolStripMenuItem, Me.StartupWizardToolStripMenuItem, Me.AboutEZTranscribeToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'TutorialAndHelpToolStripMenuItem
        '
        Me.TutorialAndHelpToolStripMenuItem.Name = "TutorialAndHelpToolStripMenuItem"
        Me.TutorialAndHelpToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.TutorialAndHelpToolStripMenuItem.Text = "Online &Tutorial and Help"
        '
        'ActivateToolStripMenuItem
        '
        Me.ActivateToolStripMenuItem.Name = "ActivateToolStripMenuItem"
        Me.ActivateToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.ActivateToolStripMenuItem.Text = "&Activate"
        '
        'StartupWizardToolStripMenuItem
        '
        Me.StartupWizardToolStripMenuItem.Name = "StartupWizardToolStripMenuItem"
        Me.StartupWizardToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.StartupWizardToolStripMenuItem.Text = "&Startup Wizard"
        Me.StartupWizardToolStripMenuItem.Visible = False
        '
        'AboutEZTranscribeToolStripMenuItem
        '
        Me.AboutEZTranscribeToolStripMenuItem.Name = "AboutEZTranscribeToolStripMenuItem"
        Me.AboutEZTranscribeToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.AboutEZTranscribeToolStripMenuItem.Text = "A&bout EZ Transcribe"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "Doc"
        Me.SaveFileDialog1.FileName = "Alaki"
        Me.SaveFileDialog1.Title = "Save As"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = resources.GetString("OpenFileDialog1.Filter")
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.ShowHelp = True
        Me.OpenFileDialog1.Title = "Open File"
        '
        'tmrAutoSave
        '
        Me.tmrAutoSave.Interval = 120000
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Lime
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Button1.Location = New System.Drawing.Point(508, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(23, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.TabStop = False
        Me.Button1.Text = "B"
        Me.ToolTip1.SetToolTip(Me.Button1, "Bold (Ctrl+B)")
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Lime
        Me.Button2.Font = New System.Drawing.Font("Bodoni MT Black", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(541, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(23, 23)
        Me.Button2.TabIndex = 5
        Me.Button2.TabStop = False
        Me.Button2.Text = "I"
        Me.ToolTip1.SetToolTip(Me.Button2, "Italic (Ctrl+I)")
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Lime
        Me.Button3.Font = New System.Drawing.Font("Bodoni MT Black", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(570, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(23, 23)
        Me.Button3.TabIndex = 6
        Me.Button3.TabStop = False
        Me.Button3.Text = "U"
        Me.ToolTip1.SetToolTip(Me.Button3, "Underline (Ctrl+U)")
        Me.Button3.UseVisualStyleBackColor = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 278)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(617, 22)
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        Me.ColorDialog1.Color = System.Drawing.Color.LightGray
        Me.ColorDialog1.FullOpen = True
        Me.ColorDialog1.SolidColorOnly = True
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(204, 55)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(207, 194)
        Me.AxWindowsMediaPlayer1.TabIndex = 8
        Me.AxWindowsMediaPlayer1.TabStop = False
        Me.AxWindowsMediaPlayer1.Visible = False
        '
        'RTB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "RTB"
        Me.Size = New System.Drawing.Size(617, 300)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
