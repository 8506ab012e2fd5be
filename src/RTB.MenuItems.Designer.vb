Partial Class RTB
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents UnderlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HourlyPriceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubtitleTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextParagraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VoiceNumberShiftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TotalSecondsToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TotalMinutesToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurrentTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReplaceCharacterNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayPauseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StepBackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StepForwardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FasterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SlowerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurrentFileNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshDictionaryDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents BeepWhenCapslockIsOnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TutorialAndHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartupWizardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutEZTranscribeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EZTranscribeLanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirstLanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondLanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlayAllFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepeatCurrentFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IntervalPlaybackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewTextFileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateAndTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurrentTimeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GregorianDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GhamariDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JalaliDateToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VolumeUpCtrlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VolumeDownCtrlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DurationPriceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Add1MinuteToTinyFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendThisScriptToEditorsF11ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Public Event KyDown As KyDownEventHandler
    Public Event KyUp As KyUpEventHandler
    Public Event GotFocs As GotFocsEventHandler
End Class
