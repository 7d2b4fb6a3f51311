<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GammaDialog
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
        Me.BuOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OsShowCM = New WindowsApplication1.OptionSwitch()
        Me.OsShowLUT = New WindowsApplication1.OptionSwitch()
        CType(Me.OsShowCM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OsShowLUT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BuOK
        '
        Me.BuOK.Location = New System.Drawing.Point(151, 72)
        Me.BuOK.Name = "BuOK"
        Me.BuOK.Size = New System.Drawing.Size(72, 20)
        Me.BuOK.TabIndex = 0
        Me.BuOK.Text = "OK"
        Me.BuOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(76, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Show C2D LUT Graph"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(22, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Show Colour Management Control"
        '
        'OsShowCM
        '
        Me.OsShowCM.Location = New System.Drawing.Point(197, 38)
        Me.OsShowCM.Name = "OsShowCM"
        Me.OsShowCM.OnColour = System.Drawing.Color.LightGray
        Me.OsShowCM.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsShowCM.Size = New System.Drawing.Size(26, 16)
        Me.OsShowCM.SwitchOn = False
        Me.OsShowCM.TabIndex = 2
        Me.OsShowCM.TabStop = False
        '
        'OsShowLUT
        '
        Me.OsShowLUT.Location = New System.Drawing.Point(197, 16)
        Me.OsShowLUT.Name = "OsShowLUT"
        Me.OsShowLUT.OnColour = System.Drawing.Color.LightGray
        Me.OsShowLUT.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsShowLUT.Size = New System.Drawing.Size(26, 16)
        Me.OsShowLUT.SwitchOn = False
        Me.OsShowLUT.TabIndex = 1
        Me.OsShowLUT.TabStop = False
        '
        'GammaDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(246, 110)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OsShowCM)
        Me.Controls.Add(Me.OsShowLUT)
        Me.Controls.Add(Me.BuOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GammaDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.OsShowCM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsShowLUT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BuOK As System.Windows.Forms.Button
    Friend WithEvents OsShowLUT As WindowsApplication1.OptionSwitch
    Friend WithEvents OsShowCM As WindowsApplication1.OptionSwitch
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
