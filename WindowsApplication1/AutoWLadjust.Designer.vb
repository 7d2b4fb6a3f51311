<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoWLadjust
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NudRed = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NudGreen = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NudBlue = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NudLuma = New System.Windows.Forms.NumericUpDown()
        Me.BuOK = New System.Windows.Forms.Button()
        Me.BuCancel = New System.Windows.Forms.Button()
        CType(Me.NudRed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudBlue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudLuma, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(18, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Red white level"
        '
        'NudRed
        '
        Me.NudRed.Location = New System.Drawing.Point(151, 16)
        Me.NudRed.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NudRed.Name = "NudRed"
        Me.NudRed.Size = New System.Drawing.Size(72, 20)
        Me.NudRed.TabIndex = 3
        Me.NudRed.Value = New Decimal(New Integer() {240, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(18, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Green white level"
        '
        'NudGreen
        '
        Me.NudGreen.Location = New System.Drawing.Point(151, 42)
        Me.NudGreen.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NudGreen.Name = "NudGreen"
        Me.NudGreen.Size = New System.Drawing.Size(72, 20)
        Me.NudGreen.TabIndex = 5
        Me.NudGreen.Value = New Decimal(New Integer() {240, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(18, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Blue white level"
        '
        'NudBlue
        '
        Me.NudBlue.Location = New System.Drawing.Point(151, 68)
        Me.NudBlue.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NudBlue.Name = "NudBlue"
        Me.NudBlue.Size = New System.Drawing.Size(72, 20)
        Me.NudBlue.TabIndex = 7
        Me.NudBlue.Value = New Decimal(New Integer() {240, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(18, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Luma white level"
        '
        'NudLuma
        '
        Me.NudLuma.Location = New System.Drawing.Point(151, 94)
        Me.NudLuma.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NudLuma.Name = "NudLuma"
        Me.NudLuma.Size = New System.Drawing.Size(72, 20)
        Me.NudLuma.TabIndex = 9
        Me.NudLuma.Value = New Decimal(New Integer() {240, 0, 0, 0})
        '
        'BuOK
        '
        Me.BuOK.Location = New System.Drawing.Point(151, 124)
        Me.BuOK.Name = "BuOK"
        Me.BuOK.Size = New System.Drawing.Size(72, 20)
        Me.BuOK.TabIndex = 0
        Me.BuOK.Text = "OK"
        Me.BuOK.UseVisualStyleBackColor = True
        '
        'BuCancel
        '
        Me.BuCancel.Location = New System.Drawing.Point(73, 124)
        Me.BuCancel.Name = "BuCancel"
        Me.BuCancel.Size = New System.Drawing.Size(72, 20)
        Me.BuCancel.TabIndex = 1
        Me.BuCancel.Text = "Cancel"
        Me.BuCancel.UseVisualStyleBackColor = True
        '
        'AutoWLadjust
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(240, 178)
        Me.ControlBox = False
        Me.Controls.Add(Me.NudRed)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NudGreen)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NudBlue)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NudLuma)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.BuCancel)
        Me.Controls.Add(Me.BuOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AutoWLadjust"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Auto White Level Targets"
        CType(Me.NudRed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudGreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudBlue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudLuma, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BuOK As System.Windows.Forms.Button
    Friend WithEvents BuCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NudRed As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NudGreen As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NudBlue As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NudLuma As System.Windows.Forms.NumericUpDown
End Class
