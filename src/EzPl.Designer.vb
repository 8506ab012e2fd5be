<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EzPl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EzPl))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.nuHitCounter = New System.Windows.Forms.NumericUpDown
        Me.lblStep = New System.Windows.Forms.Label
        Me.lblOffset = New System.Windows.Forms.Label
        Me.lblDelay = New System.Windows.Forms.Label
        Me.lblInterval = New System.Windows.Forms.Label
        Me.nuOffset = New System.Windows.Forms.NumericUpDown
        Me.nuDelay = New System.Windows.Forms.NumericUpDown
        Me.nuInterval = New System.Windows.Forms.NumericUpDown
        Me.chkInterval = New System.Windows.Forms.CheckBox
        Me.chkRepeat = New System.Windows.Forms.CheckBox
        Me.chkPlayAll = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtStep = New System.Windows.Forms.TextBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button2 = New System.Windows.Forms.Button
        Me.tmrInterval = New System.Windows.Forms.Timer(Me.components)
        Me.tmrDelay = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.lblFullScreen = New System.Windows.Forms.Label
        Me.tmrFullWindow = New System.Windows.Forms.Timer(Me.components)
        Me.lblAutoHide = New System.Windows.Forms.Label
        Me.tmrRestorePos = New System.Windows.Forms.Timer(Me.components)
        Me.Rtb1 = New EZTranscribe.RTB
        Me.EzP1 = New EZTranscribe.EzP
        Me.UserControl11 = New EZTranscribe.UserControl1
        Me.Panel1 = New EZTranscribe.Panel
        Me.UpDown1 = New EZTranscribe.UpDown
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PictureBox1.SuspendLayout()
        CType(Me.nuHitCounter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Controls.Add(Me.nuHitCounter)
        Me.PictureBox1.Controls.Add(Me.Panel1)
        Me.PictureBox1.Controls.Add(Me.lblStep)
        Me.PictureBox1.Controls.Add(Me.lblOffset)
        Me.PictureBox1.Controls.Add(Me.lblDelay)
        Me.PictureBox1.Controls.Add(Me.lblInterval)
        Me.PictureBox1.Controls.Add(Me.nuOffset)
        Me.PictureBox1.Controls.Add(Me.nuDelay)
        Me.PictureBox1.Controls.Add(Me.nuInterval)
        Me.PictureBox1.Controls.Add(Me.chkInterval)
        Me.PictureBox1.Controls.Add(Me.chkRepeat)
        Me.PictureBox1.Controls.Add(Me.chkPlayAll)
        Me.PictureBox1.Controls.Add(Me.Button1)
        Me.PictureBox1.Controls.Add(Me.txtStep)
        Me.PictureBox1.Controls.Add(Me.PictureBox4)
        Me.PictureBox1.Controls.Add(Me.UpDown1)
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 294)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(506, 70)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'nuHitCounter
        '
        Me.nuHitCounter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nuHitCounter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.nuHitCounter.ForeColor = System.Drawing.Color.Red
        Me.nuHitCounter.Location = New System.Drawing.Point(250, 0)
        Me.nuHitCounter.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nuHitCounter.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.nuHitCounter.Name = "nuHitCounter"
        Me.nuHitCounter.Size = New System.Drawing.Size(49, 20)
        Me.nuHitCounter.TabIndex = 3
        Me.nuHitCounter.TabStop = False
        Me.nuHitCounter.Visible = False
        '
        'lblStep
        '
        Me.lblStep.AutoSize = True
        Me.lblStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblStep.Location = New System.Drawing.Point(200, 42)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(73, 13)
        Me.lblStep.TabIndex = 3
        Me.lblStep.Text = "Step: 00:02"
        '
        'lblOffset
        '
        Me.lblOffset.AutoSize = True
        Me.lblOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblOffset.Location = New System.Drawing.Point(13, 0)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(41, 13)
        Me.lblOffset.TabIndex = 15
        Me.lblOffset.Text = "Offset"
        Me.ToolTip1.SetToolTip(Me.lblOffset, "Play last part again")
        Me.lblOffset.Visible = False
        '
        'lblDelay
        '
        Me.lblDelay.AutoSize = True
        Me.lblDelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblDelay.Location = New System.Drawing.Point(71, 0)
        Me.lblDelay.Name = "lblDelay"
        Me.lblDelay.Size = New System.Drawing.Size(39, 13)
        Me.lblDelay.TabIndex = 14
        Me.lblDelay.Text = "Delay"
        Me.lblDelay.Visible = False
        '
        'lblInterval
        '
        Me.lblInterval.AutoSize = True
        Me.lblInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.lblInterval.Location = New System.Drawing.Point(116, 0)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(50, 13)
        Me.lblInterval.TabIndex = 13
        Me.lblInterval.Text = "Interval"
        Me.lblInterval.Visible = False
        '
        'nuOffset
        '
        Me.nuOffset.AccessibleDescription = "The offset for stepping back before playing the file again."
        Me.nuOffset.AccessibleName = "Offset"
        Me.nuOffset.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nuOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.nuOffset.ForeColor = System.Drawing.Color.Red
        Me.nuOffset.Location = New System.Drawing.Point(5, 20)
        Me.nuOffset.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nuOffset.Name = "nuOffset"
        Me.nuOffset.Size = New System.Drawing.Size(49, 20)
        Me.nuOffset.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.nuOffset, "Replay a part")
        Me.nuOffset.Visible = False
        '
        'nuDelay
        '
        Me.nuDelay.AccessibleDescription = "The delay before playing the file again"
        Me.nuDelay.AccessibleName = "delay"
        Me.nuDelay.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nuDelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.nuDelay.ForeColor = System.Drawing.Color.Red
        Me.nuDelay.Location = New System.Drawing.Point(60, 20)
        Me.nuDelay.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nuDelay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nuDelay.Name = "nuDelay"
        Me.nuDelay.Size = New System.Drawing.Size(49, 20)
        Me.nuDelay.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.nuDelay, "Stop time between intervals")
        Me.nuDelay.Value = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nuDelay.Visible = False
        '
        'nuInterval
        '
        Me.nuInterval.AccessibleDescription = "The interval for pausing the audio file"
        Me.nuInterval.AccessibleName = "interval"
        Me.nuInterval.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nuInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.nuInterval.ForeColor = System.Drawing.Color.Red
        Me.nuInterval.Location = New System.Drawing.Point(115, 20)
        Me.nuInterval.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nuInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nuInterval.Name = "nuInterval"
        Me.nuInterval.Size = New System.Drawing.Size(49, 20)
        Me.nuInterval.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.nuInterval, "The time between stops")
        Me.nuInterval.Value = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nuInterval.Visible = False
        '
        'chkInterval
        '
        Me.chkInterval.AutoSize = True
        Me.chkInterval.BackColor = System.Drawing.Color.Transparent
        Me.chkInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.chkInterval.ForeColor = System.Drawing.Color.Black
        Me.chkInterval.Location = New System.Drawing.Point(172, 0)
        Me.chkInterval.Name = "chkInterval"
        Me.chkInterval.Size = New System.Drawing.Size(105, 17)
        Me.chkInterval.TabIndex = 9
        Me.chkInterval.TabStop = False
        Me.chkInterval.Text = "&Interval Stops"
        Me.chkInterval.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkInterval, "Stops between intervals (Alt+I)")
        Me.chkInterval.UseVisualStyleBackColor = False
        Me.chkInterval.Visible = False
        '
        'chkRepeat
        '
        Me.chkRepeat.AutoSize = True
        Me.chkRepeat.BackColor = System.Drawing.Color.Transparent
        Me.chkRepeat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.chkRepeat.ForeColor = System.Drawing.Color.Black
        Me.chkRepeat.Location = New System.Drawing.Point(104, 40)
        Me.chkRepeat.Name = "chkRepeat"
        Me.chkRepeat.Size = New System.Drawing.Size(67, 17)
        Me.chkRepeat.TabIndex = 8
        Me.chkRepeat.TabStop = False
        Me.chkRepeat.Text = "&Repeat"
        Me.ToolTip1.SetToolTip(Me.chkRepeat, "Repeat current file (Alt+R)")
        Me.chkRepeat.UseVisualStyleBackColor = False
        Me.chkRepeat.Visible = False
        '
        'chkPlayAll
        '
        Me.chkPlayAll.AutoSize = True
        Me.chkPlayAll.BackColor = System.Drawing.Color.Transparent
        Me.chkPlayAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.chkPlayAll.ForeColor = System.Drawing.Color.Black
        Me.chkPlayAll.Location = New System.Drawing.Point(0, 40)
        Me.chkPlayAll.Name = "chkPlayAll"
        Me.chkPlayAll.Size = New System.Drawing.Size(98, 17)
        Me.chkPlayAll.TabIndex = 7
        Me.chkPlayAll.TabStop = False
        Me.chkPlayAll.Text = "Play &All Files"
        Me.ToolTip1.SetToolTip(Me.chkPlayAll, "Play all the tracks inside a folder (Alt+A)")
        Me.chkPlayAll.UseVisualStyleBackColor = False
        Me.chkPlayAll.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(228, 20)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(35, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.TabStop = False
        Me.Button1.Text = "<<"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'txtStep
        '
        Me.txtStep.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.txtStep.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtStep.Location = New System.Drawing.Point(269, 20)
        Me.txtStep.Name = "txtStep"
        Me.txtStep.Size = New System.Drawing.Size(43, 20)
        Me.txtStep.TabIndex = 5
        Me.txtStep.TabStop = False
        Me.txtStep.Text = "2"
        Me.ToolTip1.SetToolTip(Me.txtStep, "The length of each step (Seconds)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Write 2.10 to indicate 2:10")
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 32
        Me.PictureBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox4, "EZ Player Help")
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(5, 340)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(30, 23)
        Me.Button2.TabIndex = 34
        Me.Button2.TabStop = False
        Me.Button2.Text = "&F"
        Me.ToolTip1.SetToolTip(Me.Button2, "FullScreen (Alt+Enter)/Normal Mode (Esc)")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'tmrInterval
        '
        '
        'tmrDelay
        '
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(60, 145)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(236, 165)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 31
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'lblFullScreen
        '
        Me.lblFullScreen.AutoSize = True
        Me.lblFullScreen.Location = New System.Drawing.Point(398, 154)
        Me.lblFullScreen.Name = "lblFullScreen"
        Me.lblFullScreen.Size = New System.Drawing.Size(32, 13)
        Me.lblFullScreen.TabIndex = 32
        Me.lblFullScreen.Text = "False"
        Me.lblFullScreen.Visible = False
        '
        'tmrFullWindow
        '
        Me.tmrFullWindow.Interval = 1300
        '
        'lblAutoHide
        '
        Me.lblAutoHide.AutoSize = True
        Me.lblAutoHide.Location = New System.Drawing.Point(237, 176)
        Me.lblAutoHide.Name = "lblAutoHide"
        Me.lblAutoHide.Size = New System.Drawing.Size(32, 13)
        Me.lblAutoHide.TabIndex = 33
        Me.lblAutoHide.Text = "False"
        Me.lblAutoHide.Visible = False
        '
        'tmrRestorePos
        '
        Me.tmrRestorePos.Interval = 500
        '
        'Rtb1
        '
        Me.Rtb1.BackColor = System.Drawing.Color.Transparent
        Me.Rtb1.Location = New System.Drawing.Point(32, 22)
        Me.Rtb1.Name = "Rtb1"
        Me.Rtb1.Size = New System.Drawing.Size(334, 103)
        Me.Rtb1.TabIndex = 3
        Me.Rtb1.Visible = False
        '
        'EzP1
        '
        Me.EzP1.ActivePlayer = EZTranscribe.EzP.Player.WMP
        Me.EzP1.AutoStart = True
        Me.EzP1.CurPos = CType(0, Long)
        Me.EzP1.Dock = System.Windows.Forms.DockStyle.Top
        Me.EzP1.Enabled = False
        Me.EzP1.Location = New System.Drawing.Point(0, 0)
        Me.EzP1.Name = "EzP1"
        Me.EzP1.Size = New System.Drawing.Size(506, 288)
        Me.EzP1.Source = ""
        Me.EzP1.TabIndex = 2
        Me.EzP1.TabStop = False
        Me.EzP1.Volume = 50
        '
        'UserControl11
        '
        Me.UserControl11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UserControl11.bofButtonWidth = 27
        Me.UserControl11.CurrentValue = 100
        Me.UserControl11.CursorBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UserControl11.CursorBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.UserControl11.eofButtonWidth = 27
        Me.UserControl11.Location = New System.Drawing.Point(74, 294)
        Me.UserControl11.MaxVal = CType(100, Long)
        Me.UserControl11.MinVal = CType(0, Long)
        Me.UserControl11.Name = "UserControl11"
        Me.UserControl11.Size = New System.Drawing.Size(130, 10)
        Me.UserControl11.TabIndex = 35
        Me.UserControl11.TabStop = False
        Me.ToolTip1.SetToolTip(Me.UserControl11, "Volume")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Blink = False
        Me.Panel1.Location = New System.Drawing.Point(330, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.PanelFocused = False
        Me.Panel1.PPStatus = EZTranscribe.Panel.PPStatusType.Paused
        Me.Panel1.pStep = 2
        Me.Panel1.Size = New System.Drawing.Size(60, 60)
        Me.Panel1.TabIndex = 2
        '
        'UpDown1
        '
        Me.UpDown1.BackColor = System.Drawing.Color.Transparent
        Me.UpDown1.Location = New System.Drawing.Point(400, 20)
        Me.UpDown1.Name = "UpDown1"
        Me.UpDown1.Size = New System.Drawing.Size(15, 20)
        Me.UpDown1.TabIndex = 36
        '
        'EzPl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Rtb1)
        Me.Controls.Add(Me.EzP1)
        Me.Controls.Add(Me.UserControl11)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.lblAutoHide)
        Me.Controls.Add(Me.lblFullScreen)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "EzPl"
        Me.Size = New System.Drawing.Size(506, 364)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PictureBox1.ResumeLayout(False)
        Me.PictureBox1.PerformLayout()
        CType(Me.nuHitCounter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As EZTranscribe.Panel
    Friend WithEvents EzP1 As EZTranscribe.EzP
    Friend WithEvents nuHitCounter As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblStep As System.Windows.Forms.Label
    Friend WithEvents txtStep As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkPlayAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkRepeat As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterval As System.Windows.Forms.CheckBox
    Friend WithEvents nuInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents nuDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents nuOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblInterval As System.Windows.Forms.Label
    Friend WithEvents lblDelay As System.Windows.Forms.Label
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Rtb1 As EZTranscribe.RTB
    Friend WithEvents tmrInterval As System.Windows.Forms.Timer
    Friend WithEvents tmrDelay As System.Windows.Forms.Timer
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lblFullScreen As System.Windows.Forms.Label
    Friend WithEvents tmrFullWindow As System.Windows.Forms.Timer
    Friend WithEvents lblAutoHide As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents UserControl11 As EZTranscribe.UserControl1
    Friend WithEvents UpDown1 As EZTranscribe.UpDown
    Friend WithEvents tmrRestorePos As System.Windows.Forms.Timer

End Class
