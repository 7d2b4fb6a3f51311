<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BootLoader3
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
        Me.LaDevice = New System.Windows.Forms.Label()
        Me.LaStatus = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.BuLoad = New System.Windows.Forms.Button()
        Me.BuClose = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'LaDevice
        '
        Me.LaDevice.AutoSize = True
        Me.LaDevice.ForeColor = System.Drawing.Color.White
        Me.LaDevice.Location = New System.Drawing.Point(15, 14)
        Me.LaDevice.Name = "LaDevice"
        Me.LaDevice.Size = New System.Drawing.Size(0, 13)
        Me.LaDevice.TabIndex = 2
        '
        'LaStatus
        '
        Me.LaStatus.AutoSize = True
        Me.LaStatus.ForeColor = System.Drawing.Color.White
        Me.LaStatus.Location = New System.Drawing.Point(15, 38)
        Me.LaStatus.Name = "LaStatus"
        Me.LaStatus.Size = New System.Drawing.Size(0, 13)
        Me.LaStatus.TabIndex = 3
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(15, 62)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(330, 16)
        Me.ProgressBar1.TabIndex = 4
        '
        'BuLoad
        '
        Me.BuLoad.Location = New System.Drawing.Point(15, 94)
        Me.BuLoad.Name = "BuLoad"
        Me.BuLoad.Size = New System.Drawing.Size(110, 20)
        Me.BuLoad.TabIndex = 0
        Me.BuLoad.Text = "Load Firmware..."
        Me.BuLoad.UseVisualStyleBackColor = True
        '
        'BuClose
        '
        Me.BuClose.Location = New System.Drawing.Point(273, 94)
        Me.BuClose.Name = "BuClose"
        Me.BuClose.Size = New System.Drawing.Size(72, 20)
        Me.BuClose.TabIndex = 1
        Me.BuClose.Text = "Close"
        Me.BuClose.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "hex"
        Me.OpenFileDialog1.Filter = "Intel HEX files (*.hex)|*.hex"
        Me.OpenFileDialog1.Title = "Controller firmware"
        '
        'BootLoader3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(360, 148)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.LaStatus)
        Me.Controls.Add(Me.LaDevice)
        Me.Controls.Add(Me.BuClose)
        Me.Controls.Add(Me.BuLoad)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BootLoader3"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Firmware Update"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BuLoad As System.Windows.Forms.Button
    Friend WithEvents BuClose As System.Windows.Forms.Button
    Friend WithEvents LaDevice As System.Windows.Forms.Label
    Friend WithEvents LaStatus As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
