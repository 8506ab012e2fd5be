<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EzP
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Wmp1 As EZTranscribe.WMP
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UserControl11 As EZTranscribe.UserControl1
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblSubtitle1 As System.Windows.Forms.Label
    Friend WithEvents lblSubtitle3 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.UserControl11 = New EZTranscribe.UserControl1
        Me.Wmp1 = New EZTranscribe.WMP
        Me.lblSubtitle1 = New System.Windows.Forms.Label
        Me.lblSubtitle3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Lime
        Me.Label1.Location = New System.Drawing.Point(3, 254)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 14)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "00:00"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Black
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Lime
        Me.Label2.Location = New System.Drawing.Point(310, 254)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "00:00"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Black
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(0, 254)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(362, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.TabStop = False
        Me.Button1.UseVisualStyleBackColor = False
        '
        'UserControl11
        '
        Me.UserControl11.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UserControl11.bofButtonWidth = 27
        Me.UserControl11.CurrentValue = 0
        Me.UserControl11.CursorBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UserControl11.CursorBorderStyle = System.Windows.Forms.BorderStyle.None
        Me.UserControl11.eofButtonWidth = 27
        Me.UserControl11.Location = New System.Drawing.Point(48, 254)
        Me.UserControl11.MaxVal = CType(100, Long)
        Me.UserControl11.MinVal = CType(0, Long)
        Me.UserControl11.Name = "UserControl11"
        Me.UserControl11.Size = New System.Drawing.Size(244, 18)
        Me.UserControl11.TabIndex = 4
        Me.UserControl11.TabStop = False
        '
        'Wmp1
        '
        Me.Wmp1.AutoStart = True
        Me.Wmp1.CurPos = CType(0, Long)
        Me.Wmp1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wmp1.Location = New System.Drawing.Point(0, 0)
        Me.Wmp1.Name = "Wmp1"
        Me.Wmp1.Size = New System.Drawing.Size(362, 277)
        Me.Wmp1.Source = ""
        Me.Wmp1.TabIndex = 0
        Me.Wmp1.TabStop = False
        Me.Wmp1.Volume = 50
        '
        'lblSubtitle1
        '
        Me.lblSubtitle1.AutoSize = True
        Me.lblSubtitle1.Font = New System.Drawing.Font("Tahoma", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubtitle1.ForeColor = System.Drawing.Color.Yellow
        Me.lblSubtitle1.Location = New System.Drawing.Point(181, 116)
        Me.lblSubtitle1.Name = "lblSubtitle1"
        Me.lblSubtitle1.Size = New System.Drawing.Size(0, 45)
        Me.lblSubtitle1.TabIndex = 37
        '
        'lblSubtitle3
        '
        Me.lblSubtitle3.AutoSize = True
        Me.lblSubtitle3.Font = New System.Drawing.Font("Tahoma", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubtitle3.ForeColor = System.Drawing.Color.Black
        Me.lblSubtitle3.Location = New System.Drawing.Point(189, 123)
        Me.lblSubtitle3.Name = "lblSubtitle3"
        Me.lblSubtitle3.Size = New System.Drawing.Size(0, 45)
        Me.lblSubtitle3.TabIndex = 38
        '
        'EzP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblSubtitle3)
        Me.Controls.Add(Me.lblSubtitle1)
        Me.Controls.Add(Me.UserControl11)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Wmp1)
        Me.Name = "EzP"
        Me.Size = New System.Drawing.Size(362, 277)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
