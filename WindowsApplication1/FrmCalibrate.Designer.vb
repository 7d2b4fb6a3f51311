<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCalibrate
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
        Me.BuNext = New System.Windows.Forms.Button()
        Me.LaCalibrateInstructions = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BuCancel = New System.Windows.Forms.Button()
        Me.BuReset = New System.Windows.Forms.Button()
        Me.Pb8N = New System.Windows.Forms.ProgressBar()
        Me.VsTakeupTrim = New System.Windows.Forms.VScrollBar()
        Me.VsSupplyTrim = New System.Windows.Forms.VScrollBar()
        Me.LaTuTrim = New System.Windows.Forms.Label()
        Me.LaSuTrim = New System.Windows.Forms.Label()
        Me.HsTakeup = New System.Windows.Forms.HScrollBar()
        Me.HsSupply = New System.Windows.Forms.HScrollBar()
        Me.LaTakeup = New System.Windows.Forms.Label()
        Me.LaSupply = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'BuNext
        '
        Me.BuNext.Location = New System.Drawing.Point(255, 116)
        Me.BuNext.Name = "BuNext"
        Me.BuNext.Size = New System.Drawing.Size(68, 26)
        Me.BuNext.TabIndex = 0
        Me.BuNext.Text = "Next"
        Me.BuNext.UseVisualStyleBackColor = True
        '
        'LaCalibrateInstructions
        '
        Me.LaCalibrateInstructions.ForeColor = System.Drawing.Color.White
        Me.LaCalibrateInstructions.Location = New System.Drawing.Point(31, 11)
        Me.LaCalibrateInstructions.Name = "LaCalibrateInstructions"
        Me.LaCalibrateInstructions.Size = New System.Drawing.Size(320, 40)
        Me.LaCalibrateInstructions.TabIndex = 1
        Me.LaCalibrateInstructions.Text = "Remove any film from the scanner and click Next when done."
        Me.LaCalibrateInstructions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'BuCancel
        '
        Me.BuCancel.Location = New System.Drawing.Point(59, 116)
        Me.BuCancel.Name = "BuCancel"
        Me.BuCancel.Size = New System.Drawing.Size(70, 26)
        Me.BuCancel.TabIndex = 2
        Me.BuCancel.Text = "Cancel"
        Me.BuCancel.UseVisualStyleBackColor = True
        '
        'BuReset
        '
        Me.BuReset.Location = New System.Drawing.Point(157, 116)
        Me.BuReset.Name = "BuReset"
        Me.BuReset.Size = New System.Drawing.Size(70, 26)
        Me.BuReset.TabIndex = 3
        Me.BuReset.Text = "Reset"
        Me.BuReset.UseVisualStyleBackColor = True
        '
        'Pb8N
        '
        Me.Pb8N.Location = New System.Drawing.Point(141, 72)
        Me.Pb8N.Maximum = 8
        Me.Pb8N.Minimum = 1
        Me.Pb8N.Name = "Pb8N"
        Me.Pb8N.Size = New System.Drawing.Size(100, 14)
        Me.Pb8N.Step = 1
        Me.Pb8N.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.Pb8N.TabIndex = 7
        Me.Pb8N.Value = 1
        Me.Pb8N.Visible = False
        '
        'VsTakeupTrim
        '
        Me.VsTakeupTrim.LargeChange = 1
        Me.VsTakeupTrim.Location = New System.Drawing.Point(9, 9)
        Me.VsTakeupTrim.Maximum = 8
        Me.VsTakeupTrim.Name = "VsTakeupTrim"
        Me.VsTakeupTrim.Size = New System.Drawing.Size(17, 138)
        Me.VsTakeupTrim.TabIndex = 8
        Me.VsTakeupTrim.Value = 8
        Me.VsTakeupTrim.Visible = False
        '
        'VsSupplyTrim
        '
        Me.VsSupplyTrim.LargeChange = 1
        Me.VsSupplyTrim.Location = New System.Drawing.Point(352, 9)
        Me.VsSupplyTrim.Maximum = 8
        Me.VsSupplyTrim.Name = "VsSupplyTrim"
        Me.VsSupplyTrim.Size = New System.Drawing.Size(17, 138)
        Me.VsSupplyTrim.TabIndex = 9
        Me.VsSupplyTrim.Value = 8
        Me.VsSupplyTrim.Visible = False
        '
        'LaTuTrim
        '
        Me.LaTuTrim.ForeColor = System.Drawing.Color.White
        Me.LaTuTrim.Location = New System.Drawing.Point(31, 72)
        Me.LaTuTrim.Name = "LaTuTrim"
        Me.LaTuTrim.Size = New System.Drawing.Size(30, 13)
        Me.LaTuTrim.TabIndex = 10
        Me.LaTuTrim.Text = "110"
        Me.LaTuTrim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LaTuTrim.Visible = False
        '
        'LaSuTrim
        '
        Me.LaSuTrim.ForeColor = System.Drawing.Color.White
        Me.LaSuTrim.Location = New System.Drawing.Point(309, 72)
        Me.LaSuTrim.Name = "LaSuTrim"
        Me.LaSuTrim.Size = New System.Drawing.Size(28, 13)
        Me.LaSuTrim.TabIndex = 11
        Me.LaSuTrim.Text = "110"
        Me.LaSuTrim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LaSuTrim.Visible = False
        '
        'HsTakeup
        '
        Me.HsTakeup.LargeChange = 1
        Me.HsTakeup.Location = New System.Drawing.Point(4, 175)
        Me.HsTakeup.Maximum = 1023
        Me.HsTakeup.Name = "HsTakeup"
        Me.HsTakeup.Size = New System.Drawing.Size(182, 15)
        Me.HsTakeup.TabIndex = 12
        '
        'HsSupply
        '
        Me.HsSupply.LargeChange = 1
        Me.HsSupply.Location = New System.Drawing.Point(190, 175)
        Me.HsSupply.Maximum = 1023
        Me.HsSupply.Name = "HsSupply"
        Me.HsSupply.Size = New System.Drawing.Size(182, 15)
        Me.HsSupply.TabIndex = 13
        '
        'LaTakeup
        '
        Me.LaTakeup.ForeColor = System.Drawing.Color.White
        Me.LaTakeup.Location = New System.Drawing.Point(56, 197)
        Me.LaTakeup.Name = "LaTakeup"
        Me.LaTakeup.Size = New System.Drawing.Size(44, 13)
        Me.LaTakeup.TabIndex = 14
        Me.LaTakeup.Text = "0"
        Me.LaTakeup.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LaSupply
        '
        Me.LaSupply.ForeColor = System.Drawing.Color.White
        Me.LaSupply.Location = New System.Drawing.Point(235, 196)
        Me.LaSupply.Name = "LaSupply"
        Me.LaSupply.Size = New System.Drawing.Size(44, 13)
        Me.LaSupply.TabIndex = 15
        Me.LaSupply.Text = "0"
        Me.LaSupply.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.ForeColor = System.Drawing.Color.White
        Me.CheckBox1.Location = New System.Drawing.Point(125, 196)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox1.TabIndex = 16
        Me.CheckBox1.Text = "CW"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.ForeColor = System.Drawing.Color.White
        Me.CheckBox2.Location = New System.Drawing.Point(305, 195)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox2.TabIndex = 17
        Me.CheckBox2.Text = "CW"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'FrmCalibrate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(378, 158)
        Me.ControlBox = False
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.LaSupply)
        Me.Controls.Add(Me.LaTakeup)
        Me.Controls.Add(Me.HsSupply)
        Me.Controls.Add(Me.HsTakeup)
        Me.Controls.Add(Me.LaSuTrim)
        Me.Controls.Add(Me.LaTuTrim)
        Me.Controls.Add(Me.VsSupplyTrim)
        Me.Controls.Add(Me.VsTakeupTrim)
        Me.Controls.Add(Me.Pb8N)
        Me.Controls.Add(Me.BuReset)
        Me.Controls.Add(Me.BuCancel)
        Me.Controls.Add(Me.LaCalibrateInstructions)
        Me.Controls.Add(Me.BuNext)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "FrmCalibrate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BuNext As System.Windows.Forms.Button
    Friend WithEvents LaCalibrateInstructions As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BuCancel As System.Windows.Forms.Button
    Friend WithEvents BuReset As System.Windows.Forms.Button
    Friend WithEvents Pb8N As System.Windows.Forms.ProgressBar
    Friend WithEvents VsTakeupTrim As VScrollBar
    Friend WithEvents VsSupplyTrim As VScrollBar
    Friend WithEvents LaTuTrim As Label
    Friend WithEvents LaSuTrim As Label
    Friend WithEvents HsTakeup As HScrollBar
    Friend WithEvents HsSupply As HScrollBar
    Friend WithEvents LaTakeup As Label
    Friend WithEvents LaSupply As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
End Class
