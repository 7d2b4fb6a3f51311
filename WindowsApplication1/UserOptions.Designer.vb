<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UserOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OptionSwitch1 = New WindowsApplication1.OptionSwitch()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BuFWUpdate = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OptionSwitch2 = New WindowsApplication1.OptionSwitch()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OsMLM = New WindowsApplication1.OptionSwitch()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.OsSprocketEdge = New WindowsApplication1.OptionSwitch()
        CType(Me.OptionSwitch1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OptionSwitch2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OsMLM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OsSprocketEdge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Mousewheel Direction:"
        '
        'OptionSwitch1
        '
        Me.OptionSwitch1.Location = New System.Drawing.Point(201, 16)
        Me.OptionSwitch1.Name = "OptionSwitch1"
        Me.OptionSwitch1.OnColour = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.OptionSwitch1.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OptionSwitch1.Size = New System.Drawing.Size(26, 16)
        Me.OptionSwitch1.SwitchOn = False
        Me.OptionSwitch1.TabIndex = 1
        Me.OptionSwitch1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(129, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Forward for +"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(232, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Backward for +"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"5", "10", "15", "20", "25", "30", "35", "40", "45", "50", "60", "70", "80", "90", "100", "110", "120"})
        Me.ComboBox1.Location = New System.Drawing.Point(132, 98)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(51, 21)
        Me.ComboBox1.TabIndex = 4
        Me.ComboBox1.Text = "50"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(12, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Camera trigger delay:"
        '
        'BuFWUpdate
        '
        Me.BuFWUpdate.ForeColor = System.Drawing.Color.Black
        Me.BuFWUpdate.Location = New System.Drawing.Point(118, 157)
        Me.BuFWUpdate.Name = "BuFWUpdate"
        Me.BuFWUpdate.Size = New System.Drawing.Size(109, 22)
        Me.BuFWUpdate.TabIndex = 70
        Me.BuFWUpdate.Text = "Firmware Update"
        Me.BuFWUpdate.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(12, 131)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 13)
        Me.Label5.TabIndex = 71
        Me.Label5.Text = "Show Diagnostics:"
        '
        'OptionSwitch2
        '
        Me.OptionSwitch2.Location = New System.Drawing.Point(132, 131)
        Me.OptionSwitch2.Name = "OptionSwitch2"
        Me.OptionSwitch2.OnColour = System.Drawing.Color.Red
        Me.OptionSwitch2.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OptionSwitch2.Size = New System.Drawing.Size(26, 16)
        Me.OptionSwitch2.SwitchOn = False
        Me.OptionSwitch2.TabIndex = 72
        Me.OptionSwitch2.TabStop = False
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(250, 157)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(61, 22)
        Me.Button1.TabIndex = 73
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'OsMLM
        '
        Me.OsMLM.Location = New System.Drawing.Point(132, 71)
        Me.OsMLM.Name = "OsMLM"
        Me.OsMLM.OnColour = System.Drawing.Color.LightGray
        Me.OsMLM.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsMLM.Size = New System.Drawing.Size(26, 16)
        Me.OsMLM.SwitchOn = False
        Me.OsMLM.TabIndex = 75
        Me.OsMLM.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(12, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 74
        Me.Label6.Text = "MLM Active:"
        Me.ToolTip1.SetToolTip(Me.Label6, "Recovers a missing trigger")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(12, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 13)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "Sprocket edge trigger:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(232, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 79
        Me.Label8.Text = "Trailing"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(129, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 13)
        Me.Label9.TabIndex = 78
        Me.Label9.Text = "Leading"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OsSprocketEdge
        '
        Me.OsSprocketEdge.Location = New System.Drawing.Point(201, 43)
        Me.OsSprocketEdge.Name = "OsSprocketEdge"
        Me.OsSprocketEdge.OnColour = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.OsSprocketEdge.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsSprocketEdge.Size = New System.Drawing.Size(26, 16)
        Me.OsSprocketEdge.SwitchOn = True
        Me.OsSprocketEdge.TabIndex = 77
        Me.OsSprocketEdge.TabStop = False
        '
        'UserOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(323, 189)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.OsSprocketEdge)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.OsMLM)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.OptionSwitch2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.BuFWUpdate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.OptionSwitch1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "UserOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.OptionSwitch1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OptionSwitch2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsMLM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsSprocketEdge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents OptionSwitch1 As OptionSwitch
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents BuFWUpdate As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents OptionSwitch2 As OptionSwitch
    Friend WithEvents Button1 As Button
    Friend WithEvents OsMLM As OptionSwitch
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents OsSprocketEdge As OptionSwitch
End Class
