<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetRGBpot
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
        Me.components = New System.ComponentModel.Container()
        Me.laProg1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.laMessage = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.laGreenOK = New System.Windows.Forms.Label()
        Me.buAutoGreen = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.laCameraType = New System.Windows.Forms.Label()
        Me.cbLEDv2 = New System.Windows.Forms.CheckBox()
        Me.hsManualRpot = New System.Windows.Forms.HScrollBar()
        Me.hsManualGpot = New System.Windows.Forms.HScrollBar()
        Me.hsManualBpot = New System.Windows.Forms.HScrollBar()
        Me.laManRpot = New System.Windows.Forms.Label()
        Me.laManGpot = New System.Windows.Forms.Label()
        Me.laManBpot = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'laProg1
        '
        Me.laProg1.ForeColor = System.Drawing.Color.White
        Me.laProg1.Location = New System.Drawing.Point(4, 93)
        Me.laProg1.Name = "laProg1"
        Me.laProg1.Size = New System.Drawing.Size(63, 13)
        Me.laProg1.TabIndex = 47
        Me.laProg1.Text = "Initialising:"
        Me.laProg1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.laProg1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(32, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Total:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(68, 68)
        Me.ProgressBar2.Maximum = 5
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(262, 17)
        Me.ProgressBar2.TabIndex = 45
        '
        'laMessage
        '
        Me.laMessage.AutoSize = True
        Me.laMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laMessage.ForeColor = System.Drawing.Color.White
        Me.laMessage.Location = New System.Drawing.Point(25, 44)
        Me.laMessage.Name = "laMessage"
        Me.laMessage.Size = New System.Drawing.Size(337, 16)
        Me.laMessage.TabIndex = 44
        Me.laMessage.Text = "Adjust lens slowly until red indicator goes green"
        Me.laMessage.Visible = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(68, 91)
        Me.ProgressBar1.Maximum = 600
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(262, 17)
        Me.ProgressBar1.TabIndex = 43
        '
        'laGreenOK
        '
        Me.laGreenOK.BackColor = System.Drawing.Color.Red
        Me.laGreenOK.Enabled = False
        Me.laGreenOK.ForeColor = System.Drawing.Color.Black
        Me.laGreenOK.Location = New System.Drawing.Point(135, 12)
        Me.laGreenOK.Name = "laGreenOK"
        Me.laGreenOK.Size = New System.Drawing.Size(63, 23)
        Me.laGreenOK.TabIndex = 39
        '
        'buAutoGreen
        '
        Me.buAutoGreen.Location = New System.Drawing.Point(28, 12)
        Me.buAutoGreen.Name = "buAutoGreen"
        Me.buAutoGreen.Size = New System.Drawing.Size(92, 24)
        Me.buAutoGreen.TabIndex = 38
        Me.buAutoGreen.Text = "Auto Adjust"
        Me.buAutoGreen.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(288, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(74, 24)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "Cancel"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        '
        'laCameraType
        '
        Me.laCameraType.AutoSize = True
        Me.laCameraType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laCameraType.ForeColor = System.Drawing.Color.White
        Me.laCameraType.Location = New System.Drawing.Point(27, 120)
        Me.laCameraType.Name = "laCameraType"
        Me.laCameraType.Size = New System.Drawing.Size(0, 16)
        Me.laCameraType.TabIndex = 48
        '
        'cbLEDv2
        '
        Me.cbLEDv2.AutoSize = True
        Me.cbLEDv2.ForeColor = System.Drawing.Color.White
        Me.cbLEDv2.Location = New System.Drawing.Point(207, 17)
        Me.cbLEDv2.Name = "cbLEDv2"
        Me.cbLEDv2.Size = New System.Drawing.Size(72, 17)
        Me.cbLEDv2.TabIndex = 49
        Me.cbLEDv2.Text = "LED Ver2"
        Me.cbLEDv2.UseVisualStyleBackColor = True
        '
        'hsManualRpot
        '
        Me.hsManualRpot.LargeChange = 1
        Me.hsManualRpot.Location = New System.Drawing.Point(36, 200)
        Me.hsManualRpot.Maximum = 240
        Me.hsManualRpot.Name = "hsManualRpot"
        Me.hsManualRpot.Size = New System.Drawing.Size(270, 22)
        Me.hsManualRpot.TabIndex = 50
        Me.hsManualRpot.Value = 68
        '
        'hsManualGpot
        '
        Me.hsManualGpot.LargeChange = 1
        Me.hsManualGpot.Location = New System.Drawing.Point(35, 238)
        Me.hsManualGpot.Maximum = 240
        Me.hsManualGpot.Name = "hsManualGpot"
        Me.hsManualGpot.Size = New System.Drawing.Size(270, 22)
        Me.hsManualGpot.TabIndex = 51
        Me.hsManualGpot.Value = 18
        '
        'hsManualBpot
        '
        Me.hsManualBpot.LargeChange = 1
        Me.hsManualBpot.Location = New System.Drawing.Point(36, 276)
        Me.hsManualBpot.Maximum = 240
        Me.hsManualBpot.Name = "hsManualBpot"
        Me.hsManualBpot.Size = New System.Drawing.Size(270, 22)
        Me.hsManualBpot.TabIndex = 52
        Me.hsManualBpot.Value = 28
        '
        'laManRpot
        '
        Me.laManRpot.AutoSize = True
        Me.laManRpot.ForeColor = System.Drawing.Color.White
        Me.laManRpot.Location = New System.Drawing.Point(325, 208)
        Me.laManRpot.Name = "laManRpot"
        Me.laManRpot.Size = New System.Drawing.Size(19, 13)
        Me.laManRpot.TabIndex = 53
        Me.laManRpot.Text = "68"
        '
        'laManGpot
        '
        Me.laManGpot.AutoSize = True
        Me.laManGpot.ForeColor = System.Drawing.Color.White
        Me.laManGpot.Location = New System.Drawing.Point(325, 247)
        Me.laManGpot.Name = "laManGpot"
        Me.laManGpot.Size = New System.Drawing.Size(19, 13)
        Me.laManGpot.TabIndex = 54
        Me.laManGpot.Text = "18"
        '
        'laManBpot
        '
        Me.laManBpot.AutoSize = True
        Me.laManBpot.ForeColor = System.Drawing.Color.White
        Me.laManBpot.Location = New System.Drawing.Point(325, 285)
        Me.laManBpot.Name = "laManBpot"
        Me.laManBpot.Size = New System.Drawing.Size(19, 13)
        Me.laManBpot.TabIndex = 55
        Me.laManBpot.Text = "28"
        '
        'SetRGBpot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(388, 127)
        Me.ControlBox = False
        Me.Controls.Add(Me.laManBpot)
        Me.Controls.Add(Me.laManGpot)
        Me.Controls.Add(Me.laManRpot)
        Me.Controls.Add(Me.hsManualBpot)
        Me.Controls.Add(Me.hsManualGpot)
        Me.Controls.Add(Me.hsManualRpot)
        Me.Controls.Add(Me.cbLEDv2)
        Me.Controls.Add(Me.laCameraType)
        Me.Controls.Add(Me.laProg1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProgressBar2)
        Me.Controls.Add(Me.laMessage)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.laGreenOK)
        Me.Controls.Add(Me.buAutoGreen)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "SetRGBpot"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents laProg1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents laMessage As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents laGreenOK As System.Windows.Forms.Label
    Friend WithEvents buAutoGreen As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents laCameraType As System.Windows.Forms.Label
    Friend WithEvents cbLEDv2 As System.Windows.Forms.CheckBox
    Friend WithEvents hsManualRpot As System.Windows.Forms.HScrollBar
    Friend WithEvents hsManualGpot As System.Windows.Forms.HScrollBar
    Friend WithEvents hsManualBpot As System.Windows.Forms.HScrollBar
    Friend WithEvents laManRpot As System.Windows.Forms.Label
    Friend WithEvents laManGpot As System.Windows.Forms.Label
    Friend WithEvents laManBpot As System.Windows.Forms.Label
End Class
