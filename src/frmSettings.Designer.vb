<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Me.lblTextboxWidth = New System.Windows.Forms.Label
        Me.cbProjectLanguage = New System.Windows.Forms.ComboBox
        Me.lblProjectLanguage = New System.Windows.Forms.Label
        Me.lblProjectType = New System.Windows.Forms.Label
        Me.cbProjectType = New System.Windows.Forms.ComboBox
        Me.lblSettingsScope = New System.Windows.Forms.Label
        Me.cbSettingsScope = New System.Windows.Forms.ComboBox
        Me.lblSoundVolume = New System.Windows.Forms.Label
        Me.lblMinutes = New System.Windows.Forms.Label
        Me.lblFeedbackSoundVolume = New System.Windows.Forms.Label
        Me.lblHourlyPrice = New System.Windows.Forms.Label
        Me.lblMoneyUnits = New System.Windows.Forms.Label
        Me.lblVoiceNumberShift = New System.Windows.Forms.Label
        Me.lblBackgroundColor = New System.Windows.Forms.Label
        Me.numSoundVolume = New System.Windows.Forms.NumericUpDown
        Me.numAutoSave = New System.Windows.Forms.NumericUpDown
        Me.numTimingDelay = New System.Windows.Forms.NumericUpDown
        Me.numFeedbackSoundVolume = New System.Windows.Forms.NumericUpDown
        Me.numHourlyPrice = New System.Windows.Forms.NumericUpDown
        Me.numVoiceNumberShift = New System.Windows.Forms.NumericUpDown
        Me.ckbCharacterNames = New System.Windows.Forms.CheckBox
        Me.lblVoiceNumber = New System.Windows.Forms.Label
        Me.numVoiceNumber = New System.Windows.Forms.NumericUpDown
        Me.txtCharacterName = New System.Windows.Forms.TextBox
        Me.txtModerator = New System.Windows.Forms.TextBox
        Me.lblModeratorName = New System.Windows.Forms.Label
        Me.ckbAutoSaveEvery = New System.Windows.Forms.CheckBox
        Me.ckbTiming = New System.Windows.Forms.CheckBox
        Me.ckbRepeat = New System.Windows.Forms.CheckBox
        Me.ckbSubtitle = New System.Windows.Forms.CheckBox
        Me.ckbFirstLanguageSpell = New System.Windows.Forms.CheckBox
        Me.ckbSecondLanguageSpell = New System.Windows.Forms.CheckBox
        Me.ckbFeedbackWithSound = New System.Windows.Forms.CheckBox
        Me.ckbAnnounceLanguageChange = New System.Windows.Forms.CheckBox
        Me.ckbBeepWhenCapslockisOn = New System.Windows.Forms.CheckBox
        Me.txtBackgroundColor = New System.Windows.Forms.TextBox
        Me.btnBackgroundColor = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.numTextBoxWidth = New System.Windows.Forms.NumericUpDown
        Me.numTextboxHeight = New System.Windows.Forms.NumericUpDown
        Me.lblEZTranscribeLanguage = New System.Windows.Forms.Label
        Me.cbEZTranscribeLanguage = New System.Windows.Forms.ComboBox
        Me.cbMoneyUnits = New System.Windows.Forms.ComboBox
        Me.lblTextboxHeight = New System.Windows.Forms.Label
        Me.lblTimingDelay = New System.Windows.Forms.Label
        Me.lblSeconds = New System.Windows.Forms.Label
        CType(Me.numSoundVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAutoSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTimingDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFeedbackSoundVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHourlyPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numVoiceNumberShift, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numVoiceNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTextBoxWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTextboxHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTextboxWidth
        '
        Me.lblTextboxWidth.AutoSize = True
        Me.lblTextboxWidth.Location = New System.Drawing.Point(10, 100)
        Me.lblTextboxWidth.Name = "lblTextboxWidth"
        Me.lblTextboxWidth.Size = New System.Drawing.Size(76, 13)
        Me.lblTextboxWidth.TabIndex = 4
        Me.lblTextboxWidth.Text = "Textbox Width"
        '
        'cbProjectLanguage
        '
        Me.cbProjectLanguage.AccessibleDescription = "Select this project language"
        Me.cbProjectLanguage.AccessibleName = "Project Language"
        Me.cbProjectLanguage.FormattingEnabled = True
        Me.cbProjectLanguage.Location = New System.Drawing.Point(100, 40)
        Me.cbProjectLanguage.Name = "cbProjectLanguage"
        Me.cbProjectLanguage.Size = New System.Drawing.Size(121, 21)
        Me.cbProjectLanguage.TabIndex = 1
        '
        'lblProjectLanguage
        '
        Me.lblProjectLanguage.AutoSize = True
        Me.lblProjectLanguage.Location = New System.Drawing.Point(10, 40)
        Me.lblProjectLanguage.Name = "lblProjectLanguage"
        Me.lblProjectLanguage.Size = New System.Drawing.Size(91, 13)
        Me.lblProjectLanguage.TabIndex = 1
        Me.lblProjectLanguage.Text = "Project Language"
        '
        'lblProjectType
        '
        Me.lblProjectType.AutoSize = True
        Me.lblProjectType.Location = New System.Drawing.Point(10, 70)
        Me.lblProjectType.Name = "lblProjectType"
        Me.lblProjectType.Size = New System.Drawing.Size(67, 13)
        Me.lblProjectType.TabIndex = 2
        Me.lblProjectType.Text = "Project Type"
        '
        'cbProjectType
        '
        Me.cbProjectType.AccessibleDescription = "Select your project type"
        Me.cbProjectType.AccessibleName = "Project type"
        Me.cbProjectType.FormattingEnabled = True
        Me.cbProjectType.Location = New System.Drawing.Point(100, 70)
        Me.cbProjectType.Name = "cbProjectType"
        Me.cbProjectType.Size = New System.Drawing.Size(170, 21)
        Me.cbProjectType.TabIndex = 2
        '
        'lblSettingsScope
        '
        Me.lblSettingsScope.AutoSize = True
        Me.lblSettingsScope.Location = New System.Drawing.Point(10, 10)
        Me.lblSettingsScope.Name = "lblSettingsScope"
        Me.lblSettingsScope.Size = New System.Drawing.Size(79, 13)
        Me.lblSettingsScope.TabIndex = 0
        Me.lblSettingsScope.Text = "Settings Scope"
        '
        'cbSettingsScope
        '
        Me.cbSettingsScope.AccessibleDescription = "Select the scope of the settings"
        Me.cbSettingsScope.AccessibleName = "Settings Scope"
        Me.cbSettingsScope.FormattingEnabled = True
        Me.cbSettingsScope.Location = New System.Drawing.Point(100, 10)
        Me.cbSettingsScope.Name = "cbSettingsScope"
        Me.cbSettingsScope.Size = New System.Drawing.Size(170, 21)
        Me.cbSettingsScope.TabIndex = 0
        '
        'lblSoundVolume
        '
        Me.lblSoundVolume.AutoSize = True
        Me.lblSoundVolume.Location = New System.Drawing.Point(10, 160)
        Me.lblSoundVolume.Name = "lblSoundVolume"
        Me.lblSoundVolume.Size = New System.Drawing.Size(76, 13)
        Me.lblSoundVolume.TabIndex = 5
        Me.lblSoundVolume.Text = "Sound Volume"
        '
        'lblMinutes
        '
        Me.lblMinutes.AutoSize = True
        Me.lblMinutes.Location = New System.Drawing.Point(160, 370)
        Me.lblMinutes.Name = "lblMinutes"
        Me.lblMinutes.Size = New System.Drawing.Size(44, 13)
        Me.lblMinutes.TabIndex = 13
        Me.lblMinutes.Text = "Minutes"
        '
        'lblFeedbackSoundVolume
        '
        Me.lblFeedbackSoundVolume.AutoSize = True
        Me.lblFeedbackSoundVolume.Location = New System.Drawing.Point(10, 220)
        Me.lblFeedbackSoundVolume.Name = "lblFeedbackSoundVolume"
        Me.lblFeedbackSoundVolume.Size = New System.Drawing.Size(127, 13)
        Me.lblFeedbackSoundVolume.TabIndex = 7
        Me.lblFeedbackSoundVolume.Text = "Feedback Sound Volume"
        '
        'lblHourlyPrice
        '
        Me.lblHourlyPrice.AutoSize = True
        Me.lblHourlyPrice.Location = New System.Drawing.Point(10, 250)
        Me.lblHourlyPrice.Name = "lblHourlyPrice"
        Me.lblHourlyPrice.Size = New System.Drawing.Size(64, 13)
        Me.lblHourlyPrice.TabIndex = 8
        Me.lblHourlyPrice.Text = "Hourly Price"
        '
        'lblMoneyUnits
        '
        Me.lblMoneyUnits.AutoSize = True
        Me.lblMoneyUnits.Location = New System.Drawing.Point(10, 280)
        Me.lblMoneyUnits.Name = "lblMoneyUnits"
        Me.lblMoneyUnits.Size = New System.Drawing.Size(66, 13)
        Me.lblMoneyUnits.TabIndex = 9
        Me.lblMoneyUnits.Text = "Money Units"
        '
        'lblVoiceNumberShift
        '
        Me.lblVoiceNumberShift.AutoSize = True
        Me.lblVoiceNumberShift.Location = New System.Drawing.Point(10, 310)
        Me.lblVoiceNumberShift.Name = "lblVoiceNumberShift"
        Me.lblVoiceNumberShift.Size = New System.Drawing.Size(98, 13)
        Me.lblVoiceNumberShift.TabIndex = 10
        Me.lblVoiceNumberShift.Text = "Voice Number Shift"
        '
        'lblBackgroundColor
        '
        Me.lblBackgroundColor.AutoSize = True
        Me.lblBackgroundColor.Location = New System.Drawing.Point(10, 340)
        Me.lblBackgroundColor.Name = "lblBackgroundColor"
        Me.lblBackgroundColor.Size = New System.Drawing.Size(92, 13)
        Me.lblBackgroundColor.TabIndex = 11
        Me.lblBackgroundColor.Text = "Background Color"
        '
        'numSoundVolume
        '
        Me.numSoundVolume.AccessibleDescription = "Select the sound volume from 0 to 100"
        Me.numSoundVolume.AccessibleName = "Sound Volume"
        Me.numSoundVolume.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numSoundVolume.Location = New System.Drawing.Point(100, 160)
        Me.numSoundVolume.Name = "numSoundVolume"
        Me.numSoundVolume.Size = New System.Drawing.Size(120, 20)
        Me.numSoundVolume.TabIndex = 5
        Me.numSoundVolume.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'numAutoSave
        '
        Me.numAutoSave.AccessibleDescription = "select a number in minutes"
        Me.numAutoSave.AccessibleName = "Auto-Save Every"
        Me.numAutoSave.Location = New System.Drawing.Point(100, 370)
        Me.numAutoSave.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numAutoSave.Name = "numAutoSave"
        Me.numAutoSave.Size = New System.Drawing.Size(50, 20)
        Me.numAutoSave.TabIndex = 13
        Me.numAutoSave.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'numTimingDelay
        '
        Me.numTimingDelay.AccessibleDescription = "Select a number in seconds"
        Me.numTimingDelay.AccessibleName = "Timing Delay"
        Me.numTimingDelay.Location = New System.Drawing.Point(100, 400)
        Me.numTimingDelay.Maximum = New Decimal(New Integer() {36000, 0, 0, 0})
        Me.numTimingDelay.Minimum = New Decimal(New Integer() {36000, 0, 0, -2147483648})
        Me.numTimingDelay.Name = "numTimingDelay"
        Me.numTimingDelay.Size = New System.Drawing.Size(120, 20)
        Me.numTimingDelay.TabIndex = 14
        '
        'numFeedbackSoundVolume
        '
        Me.numFeedbackSoundVolume.AccessibleDescription = "Select the sound volume from 0 to 100 for the feedback sound of spell-check and ot" & _
            "her feedback sound"
        Me.numFeedbackSoundVolume.AccessibleName = "Feedback Sound Volume"
        Me.numFeedbackSoundVolume.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numFeedbackSoundVolume.Location = New System.Drawing.Point(100, 220)
        Me.numFeedbackSoundVolume.Name = "numFeedbackSoundVolume"
        Me.numFeedbackSoundVolume.Size = New System.Drawing.Size(120, 20)
        Me.numFeedbackSoundVolume.TabIndex = 7
        Me.numFeedbackSoundVolume.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'numHourlyPrice
        '
        Me.numHourlyPrice.AccessibleDescription = "Select the price of this project for each hour"
        Me.numHourlyPrice.AccessibleName = "Hourly Price"
        Me.numHourlyPrice.Location = New System.Drawing.Point(100, 250)
        Me.numHourlyPrice.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.numHourlyPrice.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numHourlyPrice.Name = "numHourlyPrice"
        Me.numHourlyPrice.Size = New System.Drawing.Size(120, 20)
        Me.numHourlyPrice.TabIndex = 8
        Me.numHourlyPrice.ThousandsSeparator = True
        Me.numHourlyPrice.Value = New Decimal(New Integer() {80000, 0, 0, 0})
        '
        'numVoiceNumberShift
        '
        Me.numVoiceNumberShift.AccessibleDescription = "Select the number by which you want the voice numbers to be shifted"
        Me.numVoiceNumberShift.AccessibleName = "Voice Number shift"
        Me.numVoiceNumberShift.Location = New System.Drawing.Point(100, 310)
        Me.numVoiceNumberShift.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.numVoiceNumberShift.Name = "numVoiceNumberShift"
        Me.numVoiceNumberShift.Size = New System.Drawing.Size(120, 20)
        Me.numVoiceNumberShift.TabIndex = 10
        '
        'ckbCharacterNames
        '
        Me.ckbCharacterNames.AutoSize = True
        Me.ckbCharacterNames.Location = New System.Drawing.Point(10, 430)
        Me.ckbCharacterNames.Name = "ckbCharacterNames"
        Me.ckbCharacterNames.Size = New System.Drawing.Size(108, 17)
        Me.ckbCharacterNames.TabIndex = 15
        Me.ckbCharacterNames.Text = "Character Names"
        Me.ckbCharacterNames.UseVisualStyleBackColor = True
        '
        'lblVoiceNumber
        '
        Me.lblVoiceNumber.AutoSize = True
        Me.lblVoiceNumber.Location = New System.Drawing.Point(10, 460)
        Me.lblVoiceNumber.Name = "lblVoiceNumber"
        Me.lblVoiceNumber.Size = New System.Drawing.Size(74, 13)
        Me.lblVoiceNumber.TabIndex = 16
        Me.lblVoiceNumber.Text = "Voice Number"
        '
        'numVoiceNumber
        '
        Me.numVoiceNumber.AccessibleDescription = "Select the number of the voice character"
        Me.numVoiceNumber.AccessibleName = "Character Number"
        Me.numVoiceNumber.Location = New System.Drawing.Point(100, 460)
        Me.numVoiceNumber.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.numVoiceNumber.Name = "numVoiceNumber"
        Me.numVoiceNumber.Size = New System.Drawing.Size(50, 20)
        Me.numVoiceNumber.TabIndex = 16
        '
        'txtCharacterName
        '
        Me.txtCharacterName.AccessibleDescription = "Enter the name of the character that speaks and you want to write their name autom" & _
            "atically"
        Me.txtCharacterName.AccessibleName = "Character name"
        Me.txtCharacterName.Location = New System.Drawing.Point(160, 460)
        Me.txtCharacterName.Name = "txtCharacterName"
        Me.txtCharacterName.Size = New System.Drawing.Size(100, 20)
        Me.txtCharacterName.TabIndex = 17
        '
        'txtModerator
        '
        Me.txtModerator.AccessibleDescription = "Enter the name of the moderator, whose name is written with Ctrl+M"
        Me.txtModerator.AccessibleName = "Moderator name"
        Me.txtModerator.Location = New System.Drawing.Point(100, 490)
        Me.txtModerator.Name = "txtModerator"
        Me.txtModerator.Size = New System.Drawing.Size(100, 20)
        Me.txtModerator.TabIndex = 18
        '
        'lblModeratorName
        '
        Me.lblModeratorName.AutoSize = True
        Me.lblModeratorName.Location = New System.Drawing.Point(10, 490)
        Me.lblModeratorName.Name = "lblModeratorName"
        Me.lblModeratorName.Size = New System.Drawing.Size(76, 13)
        Me.lblModeratorName.TabIndex = 18
        Me.lblModeratorName.Text = "Textbox Width"
        '
        'ckbAutoSaveEvery
        '
        Me.ckbAutoSaveEvery.AutoSize = True
        Me.ckbAutoSaveEvery.Location = New System.Drawing.Point(10, 370)
        Me.ckbAutoSaveEvery.Name = "ckbAutoSaveEvery"
        Me.ckbAutoSaveEvery.Size = New System.Drawing.Size(106, 17)
        Me.ckbAutoSaveEvery.TabIndex = 12
        Me.ckbAutoSaveEvery.Text = "Auto-Save Every"
        Me.ckbAutoSaveEvery.UseVisualStyleBackColor = True
        '
        'ckbTiming
        '
        Me.ckbTiming.AutoSize = True
        Me.ckbTiming.Location = New System.Drawing.Point(300, 10)
        Me.ckbTiming.Name = "ckbTiming"
        Me.ckbTiming.Size = New System.Drawing.Size(57, 17)
        Me.ckbTiming.TabIndex = 19
        Me.ckbTiming.Text = "Timing"
        Me.ckbTiming.UseVisualStyleBackColor = True
        '
        'ckbRepeat
        '
        Me.ckbRepeat.AutoSize = True
        Me.ckbRepeat.Location = New System.Drawing.Point(10, 550)
        Me.ckbRepeat.Name = "ckbRepeat"
        Me.ckbRepeat.Size = New System.Drawing.Size(61, 17)
        Me.ckbRepeat.TabIndex = 19
        Me.ckbRepeat.Text = "Repeat"
        Me.ckbRepeat.UseVisualStyleBackColor = True
        '
        'ckbSubtitle
        '
        Me.ckbSubtitle.AutoSize = True
        Me.ckbSubtitle.Location = New System.Drawing.Point(250, 40)
        Me.ckbSubtitle.Name = "ckbSubtitle"
        Me.ckbSubtitle.Size = New System.Drawing.Size(142, 17)
        Me.ckbSubtitle.TabIndex = 20
        Me.ckbSubtitle.Text = "Subtitle with Ctrl+G or F6"
        Me.ckbSubtitle.UseVisualStyleBackColor = True
        '
        'ckbFirstLanguageSpell
        '
        Me.ckbFirstLanguageSpell.AutoSize = True
        Me.ckbFirstLanguageSpell.Location = New System.Drawing.Point(250, 70)
        Me.ckbFirstLanguageSpell.Name = "ckbFirstLanguageSpell"
        Me.ckbFirstLanguageSpell.Size = New System.Drawing.Size(162, 17)
        Me.ckbFirstLanguageSpell.TabIndex = 21
        Me.ckbFirstLanguageSpell.Text = "Spell Check (First Language)"
        Me.ckbFirstLanguageSpell.UseVisualStyleBackColor = True
        '
        'ckbSecondLanguageSpell
        '
        Me.ckbSecondLanguageSpell.AutoSize = True
        Me.ckbSecondLanguageSpell.Location = New System.Drawing.Point(250, 100)
        Me.ckbSecondLanguageSpell.Name = "ckbSecondLanguageSpell"
        Me.ckbSecondLanguageSpell.Size = New System.Drawing.Size(180, 17)
        Me.ckbSecondLanguageSpell.TabIndex = 22
        Me.ckbSecondLanguageSpell.Text = "Spell-Check (Second Language)"
        Me.ckbSecondLanguageSpell.UseVisualStyleBackColor = True
        '
        'ckbFeedbackWithSound
        '
        Me.ckbFeedbackWithSound.AutoSize = True
        Me.ckbFeedbackWithSound.Location = New System.Drawing.Point(250, 130)
        Me.ckbFeedbackWithSound.Name = "ckbFeedbackWithSound"
        Me.ckbFeedbackWithSound.Size = New System.Drawing.Size(130, 17)
        Me.ckbFeedbackWithSound.TabIndex = 23
        Me.ckbFeedbackWithSound.Text = "Feedback with Sound"
        Me.ckbFeedbackWithSound.UseVisualStyleBackColor = True
        '
        'ckbAnnounceLanguageChange
        '
        Me.ckbAnnounceLanguageChange.AutoSize = True
        Me.ckbAnnounceLanguageChange.Location = New System.Drawing.Point(250, 160)
        Me.ckbAnnounceLanguageChange.Name = "ckbAnnounceLanguageChange"
        Me.ckbAnnounceLanguageChange.Size = New System.Drawing.Size(166, 17)
        Me.ckbAnnounceLanguageChange.TabIndex = 24
        Me.ckbAnnounceLanguageChange.Text = "Announce Language Change"
        Me.ckbAnnounceLanguageChange.UseVisualStyleBackColor = True
        '
        'ckbBeepWhenCapslockisOn
        '
        Me.ckbBeepWhenCapslockisOn.AutoSize = True
        Me.ckbBeepWhenCapslockisOn.Location = New System.Drawing.Point(250, 190)
        Me.ckbBeepWhenCapslockisOn.Name = "ckbBeepWhenCapslockisOn"
        Me.ckbBeepWhenCapslockisOn.Size = New System.Drawing.Size(157, 17)
        Me.ckbBeepWhenCapslockisOn.TabIndex = 25
        Me.ckbBeepWhenCapslockisOn.Text = "Beep When Capslock is On"
        Me.ckbBeepWhenCapslockisOn.UseVisualStyleBackColor = True
        '
        'txtBackgroundColor
        '
        Me.txtBackgroundColor.Location = New System.Drawing.Point(100, 340)
        Me.txtBackgroundColor.Name = "txtBackgroundColor"
        Me.txtBackgroundColor.ReadOnly = True
        Me.txtBackgroundColor.Size = New System.Drawing.Size(100, 20)
        Me.txtBackgroundColor.TabIndex = 11
        Me.txtBackgroundColor.Text = "This textbox shows the backcolor for testing"
        '
        'btnBackgroundColor
        '
        Me.btnBackgroundColor.Location = New System.Drawing.Point(210, 340)
        Me.btnBackgroundColor.Name = "btnBackgroundColor"
        Me.btnBackgroundColor.Size = New System.Drawing.Size(75, 23)
        Me.btnBackgroundColor.TabIndex = 12
        Me.btnBackgroundColor.Text = "Background Color"
        Me.btnBackgroundColor.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(100, 550)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 42
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(200, 550)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 43
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'numTextBoxWidth
        '
        Me.numTextBoxWidth.AccessibleDescription = "Select the desired width of the textbox in Edit Mode"
        Me.numTextBoxWidth.AccessibleName = "Textbox Width"
        Me.numTextBoxWidth.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numTextBoxWidth.Location = New System.Drawing.Point(100, 100)
        Me.numTextBoxWidth.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.numTextBoxWidth.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.numTextBoxWidth.Name = "numTextBoxWidth"
        Me.numTextBoxWidth.Size = New System.Drawing.Size(120, 20)
        Me.numTextBoxWidth.TabIndex = 4
        Me.numTextBoxWidth.Value = New Decimal(New Integer() {200, 0, 0, 0})
        '
        'numTextboxHeight
        '
        Me.numTextboxHeight.AccessibleDescription = "Select the desired Height of the textbox in Edit Mode"
        Me.numTextboxHeight.AccessibleName = "Textbox Height"
        Me.numTextboxHeight.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numTextboxHeight.Location = New System.Drawing.Point(100, 130)
        Me.numTextboxHeight.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.numTextboxHeight.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numTextboxHeight.Name = "numTextboxHeight"
        Me.numTextboxHeight.Size = New System.Drawing.Size(120, 20)
        Me.numTextboxHeight.TabIndex = 3
        Me.numTextboxHeight.Value = New Decimal(New Integer() {300, 0, 0, 0})
        '
        'lblEZTranscribeLanguage
        '
        Me.lblEZTranscribeLanguage.AutoSize = True
        Me.lblEZTranscribeLanguage.Location = New System.Drawing.Point(10, 190)
        Me.lblEZTranscribeLanguage.Name = "lblEZTranscribeLanguage"
        Me.lblEZTranscribeLanguage.Size = New System.Drawing.Size(125, 13)
        Me.lblEZTranscribeLanguage.TabIndex = 6
        Me.lblEZTranscribeLanguage.Text = "EZ Transcribe Language"
        '
        'cbEZTranscribeLanguage
        '
        Me.cbEZTranscribeLanguage.AccessibleDescription = "Select the language of EZTranscribe"
        Me.cbEZTranscribeLanguage.AccessibleName = "Ez Transcribe Language"
        Me.cbEZTranscribeLanguage.FormattingEnabled = True
        Me.cbEZTranscribeLanguage.Location = New System.Drawing.Point(100, 190)
        Me.cbEZTranscribeLanguage.Name = "cbEZTranscribeLanguage"
        Me.cbEZTranscribeLanguage.Size = New System.Drawing.Size(170, 21)
        Me.cbEZTranscribeLanguage.TabIndex = 6
        '
        'cbMoneyUnits
        '
        Me.cbMoneyUnits.AccessibleDescription = "Select the money unit"
        Me.cbMoneyUnits.AccessibleName = "Money Unit"
        Me.cbMoneyUnits.FormattingEnabled = True
        Me.cbMoneyUnits.Location = New System.Drawing.Point(100, 280)
        Me.cbMoneyUnits.Name = "cbMoneyUnits"
        Me.cbMoneyUnits.Size = New System.Drawing.Size(170, 21)
        Me.cbMoneyUnits.TabIndex = 9
        '
        'lblTextboxHeight
        '
        Me.lblTextboxHeight.AutoSize = True
        Me.lblTextboxHeight.Location = New System.Drawing.Point(10, 130)
        Me.lblTextboxHeight.Name = "lblTextboxHeight"
        Me.lblTextboxHeight.Size = New System.Drawing.Size(79, 13)
        Me.lblTextboxHeight.TabIndex = 3
        Me.lblTextboxHeight.Text = "Textbox Height"
        '
        'lblTimingDelay
        '
        Me.lblTimingDelay.AutoSize = True
        Me.lblTimingDelay.Location = New System.Drawing.Point(10, 400)
        Me.lblTimingDelay.Name = "lblTimingDelay"
        Me.lblTimingDelay.Size = New System.Drawing.Size(68, 13)
        Me.lblTimingDelay.TabIndex = 14
        Me.lblTimingDelay.Text = "Timing Delay"
        '
        'lblSeconds
        '
        Me.lblSeconds.AutoSize = True
        Me.lblSeconds.Location = New System.Drawing.Point(160, 400)
        Me.lblSeconds.Name = "lblSeconds"
        Me.lblSeconds.Size = New System.Drawing.Size(68, 13)
        Me.lblSeconds.TabIndex = 14
        Me.lblSeconds.Text = "Timing Delay"
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 561)
        Me.Controls.Add(Me.lblSeconds)
        Me.Controls.Add(Me.lblTimingDelay)
        Me.Controls.Add(Me.lblTextboxHeight)
        Me.Controls.Add(Me.cbMoneyUnits)
        Me.Controls.Add(Me.cbEZTranscribeLanguage)
        Me.Controls.Add(Me.lblEZTranscribeLanguage)
        Me.Controls.Add(Me.numTextboxHeight)
        Me.Controls.Add(Me.numTextBoxWidth)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnBackgroundColor)
        Me.Controls.Add(Me.txtBackgroundColor)
        Me.Controls.Add(Me.ckbBeepWhenCapslockisOn)
        Me.Controls.Add(Me.ckbAnnounceLanguageChange)
        Me.Controls.Add(Me.ckbFeedbackWithSound)
        Me.Controls.Add(Me.ckbSecondLanguageSpell)
        Me.Controls.Add(Me.ckbFirstLanguageSpell)
        Me.Controls.Add(Me.ckbSubtitle)
        Me.Controls.Add(Me.ckbRepeat)
        Me.Controls.Add(Me.ckbTiming)
        Me.Controls.Add(Me.ckbAutoSaveEvery)
        Me.Controls.Add(Me.lblModeratorName)
        Me.Controls.Add(Me.txtModerator)
        Me.Controls.Add(Me.txtCharacterName)
        Me.Controls.Add(Me.numVoiceNumber)
        Me.Controls.Add(Me.lblVoiceNumber)
        Me.Controls.Add(Me.ckbCharacterNames)
        Me.Controls.Add(Me.numVoiceNumberShift)
        Me.Controls.Add(Me.numHourlyPrice)
        Me.Controls.Add(Me.numFeedbackSoundVolume)
        Me.Controls.Add(Me.numTimingDelay)
        Me.Controls.Add(Me.numAutoSave)
        Me.Controls.Add(Me.numSoundVolume)
        Me.Controls.Add(Me.lblBackgroundColor)
        Me.Controls.Add(Me.lblVoiceNumberShift)
        Me.Controls.Add(Me.lblMoneyUnits)
        Me.Controls.Add(Me.lblHourlyPrice)
        Me.Controls.Add(Me.lblFeedbackSoundVolume)
        Me.Controls.Add(Me.lblMinutes)
        Me.Controls.Add(Me.lblSoundVolume)
        Me.Controls.Add(Me.cbSettingsScope)
        Me.Controls.Add(Me.lblSettingsScope)
        Me.Controls.Add(Me.cbProjectType)
        Me.Controls.Add(Me.lblProjectType)
        Me.Controls.Add(Me.lblProjectLanguage)
        Me.Controls.Add(Me.cbProjectLanguage)
        Me.Controls.Add(Me.lblTextboxWidth)
        Me.Name = "frmSettings"
        Me.Text = "Settings"
        CType(Me.numSoundVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAutoSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTimingDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFeedbackSoundVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHourlyPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numVoiceNumberShift, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numVoiceNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTextBoxWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTextboxHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTextboxWidth As System.Windows.Forms.Label
    Friend WithEvents cbProjectLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblProjectLanguage As System.Windows.Forms.Label
    Friend WithEvents lblProjectType As System.Windows.Forms.Label
    Friend WithEvents cbProjectType As System.Windows.Forms.ComboBox
    Friend WithEvents lblSettingsScope As System.Windows.Forms.Label
    Friend WithEvents cbSettingsScope As System.Windows.Forms.ComboBox
    Friend WithEvents lblSoundVolume As System.Windows.Forms.Label
    Friend WithEvents lblMinutes As System.Windows.Forms.Label
    Friend WithEvents lblFeedbackSoundVolume As System.Windows.Forms.Label
    Friend WithEvents lblHourlyPrice As System.Windows.Forms.Label
    Friend WithEvents lblMoneyUnits As System.Windows.Forms.Label
    Friend WithEvents lblVoiceNumberShift As System.Windows.Forms.Label
    Friend WithEvents lblBackgroundColor As System.Windows.Forms.Label
    Friend WithEvents numSoundVolume As System.Windows.Forms.NumericUpDown
    Friend WithEvents numAutoSave As System.Windows.Forms.NumericUpDown
    Friend WithEvents numTimingDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents numFeedbackSoundVolume As System.Windows.Forms.NumericUpDown
    Friend WithEvents numHourlyPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents numVoiceNumberShift As System.Windows.Forms.NumericUpDown
    Friend WithEvents ckbCharacterNames As System.Windows.Forms.CheckBox
    Friend WithEvents lblVoiceNumber As System.Windows.Forms.Label
    Friend WithEvents numVoiceNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCharacterName As System.Windows.Forms.TextBox
    Friend WithEvents txtModerator As System.Windows.Forms.TextBox
    Friend WithEvents lblModeratorName As System.Windows.Forms.Label
    Friend WithEvents ckbAutoSaveEvery As System.Windows.Forms.CheckBox
    Friend WithEvents ckbTiming As System.Windows.Forms.CheckBox
    Friend WithEvents ckbRepeat As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSubtitle As System.Windows.Forms.CheckBox
    Friend WithEvents ckbFirstLanguageSpell As System.Windows.Forms.CheckBox
    Friend WithEvents ckbSecondLanguageSpell As System.Windows.Forms.CheckBox
    Friend WithEvents ckbFeedbackWithSound As System.Windows.Forms.CheckBox
    Friend WithEvents ckbAnnounceLanguageChange As System.Windows.Forms.CheckBox
    Friend WithEvents ckbBeepWhenCapslockisOn As System.Windows.Forms.CheckBox
    Friend WithEvents txtBackgroundColor As System.Windows.Forms.TextBox
    Friend WithEvents btnBackgroundColor As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents numTextBoxWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents numTextboxHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblEZTranscribeLanguage As System.Windows.Forms.Label
    Friend WithEvents cbEZTranscribeLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents cbMoneyUnits As System.Windows.Forms.ComboBox
    Friend WithEvents lblTextboxHeight As System.Windows.Forms.Label
    Friend WithEvents lblTimingDelay As System.Windows.Forms.Label
    Friend WithEvents lblSeconds As System.Windows.Forms.Label
End Class
