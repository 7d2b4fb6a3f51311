<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TranspCaptDiag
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TranspCaptDiag))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BuCamera = New System.Windows.Forms.Button()
        Me.BuFormat = New System.Windows.Forms.Button()
        Me.BuCalibrateLEDs = New System.Windows.Forms.Button()
        Me.BuSettings = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BuOK = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.buCamDefaults = New System.Windows.Forms.Button()
        Me.OsNegative = New WindowsApplication1.OptionSwitch()
        Me.laLaserSwitch = New System.Windows.Forms.Label()
        Me.OsLaserOn = New WindowsApplication1.OptionSwitch()
        CType(Me.OsNegative, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OsLaserOn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "SupAwind1.GIF")
        Me.ImageList1.Images.SetKeyName(1, "SupBwind.GIF")
        Me.ImageList1.Images.SetKeyName(2, "TakAwind.GIF")
        Me.ImageList1.Images.SetKeyName(3, "TakBwind.GIF")
        '
        'BuCamera
        '
        Me.BuCamera.Location = New System.Drawing.Point(11, 14)
        Me.BuCamera.Name = "BuCamera"
        Me.BuCamera.Size = New System.Drawing.Size(120, 28)
        Me.BuCamera.TabIndex = 90
        Me.BuCamera.Text = "Camera Pages"
        Me.BuCamera.UseVisualStyleBackColor = True
        '
        'BuFormat
        '
        Me.BuFormat.Location = New System.Drawing.Point(137, 14)
        Me.BuFormat.Name = "BuFormat"
        Me.BuFormat.Size = New System.Drawing.Size(120, 28)
        Me.BuFormat.TabIndex = 91
        Me.BuFormat.Text = "Format"
        Me.BuFormat.UseVisualStyleBackColor = True
        '
        'BuCalibrateLEDs
        '
        Me.BuCalibrateLEDs.Location = New System.Drawing.Point(11, 52)
        Me.BuCalibrateLEDs.Name = "BuCalibrateLEDs"
        Me.BuCalibrateLEDs.Size = New System.Drawing.Size(120, 28)
        Me.BuCalibrateLEDs.TabIndex = 92
        Me.BuCalibrateLEDs.Text = "Calibrate LEDs"
        Me.BuCalibrateLEDs.UseVisualStyleBackColor = True
        '
        'BuSettings
        '
        Me.BuSettings.Location = New System.Drawing.Point(137, 90)
        Me.BuSettings.Name = "BuSettings"
        Me.BuSettings.Size = New System.Drawing.Size(120, 28)
        Me.BuSettings.TabIndex = 93
        Me.BuSettings.Text = "Settings"
        Me.BuSettings.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(39, 143)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 95
        Me.Label1.Text = "Negative:"
        '
        'BuOK
        '
        Me.BuOK.Location = New System.Drawing.Point(137, 128)
        Me.BuOK.Name = "BuOK"
        Me.BuOK.Size = New System.Drawing.Size(120, 28)
        Me.BuOK.TabIndex = 96
        Me.BuOK.Text = "OK"
        Me.BuOK.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(136, 52)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 28)
        Me.Button1.TabIndex = 97
        Me.Button1.Text = "Calibrate Laser"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(11, 90)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 28)
        Me.Button2.TabIndex = 98
        Me.Button2.Text = "Calibrate Tension"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'buCamDefaults
        '
        Me.buCamDefaults.Location = New System.Drawing.Point(137, 31)
        Me.buCamDefaults.Name = "buCamDefaults"
        Me.buCamDefaults.Size = New System.Drawing.Size(120, 28)
        Me.buCamDefaults.TabIndex = 99
        Me.buCamDefaults.Text = "Camera Defaults"
        Me.buCamDefaults.UseVisualStyleBackColor = True
        Me.buCamDefaults.Visible = False
        '
        'OsNegative
        '
        Me.OsNegative.Location = New System.Drawing.Point(93, 142)
        Me.OsNegative.Name = "OsNegative"
        Me.OsNegative.OnColour = System.Drawing.Color.LightGray
        Me.OsNegative.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsNegative.Size = New System.Drawing.Size(26, 16)
        Me.OsNegative.SwitchOn = False
        Me.OsNegative.TabIndex = 94
        Me.OsNegative.TabStop = False
        '
        'laLaserSwitch
        '
        Me.laLaserSwitch.AutoSize = True
        Me.laLaserSwitch.ForeColor = System.Drawing.Color.White
        Me.laLaserSwitch.Location = New System.Drawing.Point(14, 124)
        Me.laLaserSwitch.Name = "laLaserSwitch"
        Me.laLaserSwitch.Size = New System.Drawing.Size(78, 13)
        Me.laLaserSwitch.TabIndex = 153
        Me.laLaserSwitch.Text = "Laser detector:"
        Me.laLaserSwitch.Visible = False
        '
        'OsLaserOn
        '
        Me.OsLaserOn.Location = New System.Drawing.Point(93, 123)
        Me.OsLaserOn.Name = "OsLaserOn"
        Me.OsLaserOn.OnColour = System.Drawing.Color.LightGray
        Me.OsLaserOn.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsLaserOn.Size = New System.Drawing.Size(26, 16)
        Me.OsLaserOn.SwitchOn = True
        Me.OsLaserOn.TabIndex = 152
        Me.OsLaserOn.TabStop = False
        Me.OsLaserOn.Visible = False
        '
        'TranspCaptDiag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(268, 169)
        Me.ControlBox = False
        Me.Controls.Add(Me.laLaserSwitch)
        Me.Controls.Add(Me.OsLaserOn)
        Me.Controls.Add(Me.buCamDefaults)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.BuOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OsNegative)
        Me.Controls.Add(Me.BuSettings)
        Me.Controls.Add(Me.BuCalibrateLEDs)
        Me.Controls.Add(Me.BuFormat)
        Me.Controls.Add(Me.BuCamera)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TranspCaptDiag"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.OsNegative, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsLaserOn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents BuCamera As System.Windows.Forms.Button
    Friend WithEvents BuFormat As System.Windows.Forms.Button
    Friend WithEvents BuCalibrateLEDs As System.Windows.Forms.Button
    Friend WithEvents BuSettings As System.Windows.Forms.Button
    Friend WithEvents OsNegative As OptionSwitch
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BuOK As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents buCamDefaults As System.Windows.Forms.Button
    Friend WithEvents laLaserSwitch As Label
    Friend WithEvents OsLaserOn As OptionSwitch
End Class
