<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchAreaSet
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
        Me.LaFilm = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NudX = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NudY = New System.Windows.Forms.NumericUpDown()
        Me.BuOK = New System.Windows.Forms.Button()
        Me.BuCancel = New System.Windows.Forms.Button()
        CType(Me.NudX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LaFilm
        '
        Me.LaFilm.AutoSize = True
        Me.LaFilm.ForeColor = System.Drawing.Color.White
        Me.LaFilm.Location = New System.Drawing.Point(18, 14)
        Me.LaFilm.Name = "LaFilm"
        Me.LaFilm.Size = New System.Drawing.Size(0, 13)
        Me.LaFilm.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(18, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Search area X (x2 px)"
        '
        'NudX
        '
        Me.NudX.Maximum = New Decimal(New Integer() {2048, 0, 0, 0})
        Me.NudX.Minimum = New Decimal(New Integer() {2048, 0, 0, -2147483648})
        Me.NudX.Location = New System.Drawing.Point(151, 38)
        Me.NudX.Name = "NudX"
        Me.NudX.Size = New System.Drawing.Size(72, 20)
        Me.NudX.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(18, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Search area Y (px)"
        '
        'NudY
        '
        Me.NudY.Maximum = New Decimal(New Integer() {2048, 0, 0, 0})
        Me.NudY.Minimum = New Decimal(New Integer() {2048, 0, 0, -2147483648})
        Me.NudY.Location = New System.Drawing.Point(151, 64)
        Me.NudY.Name = "NudY"
        Me.NudY.Size = New System.Drawing.Size(72, 20)
        Me.NudY.TabIndex = 6
        '
        'BuOK
        '
        Me.BuOK.Location = New System.Drawing.Point(151, 100)
        Me.BuOK.Name = "BuOK"
        Me.BuOK.Size = New System.Drawing.Size(72, 20)
        Me.BuOK.TabIndex = 0
        Me.BuOK.Text = "OK"
        Me.BuOK.UseVisualStyleBackColor = True
        '
        'BuCancel
        '
        Me.BuCancel.Location = New System.Drawing.Point(73, 100)
        Me.BuCancel.Name = "BuCancel"
        Me.BuCancel.Size = New System.Drawing.Size(72, 20)
        Me.BuCancel.TabIndex = 1
        Me.BuCancel.Text = "Cancel"
        Me.BuCancel.UseVisualStyleBackColor = True
        '
        'SearchAreaSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(240, 154)
        Me.ControlBox = False
        Me.Controls.Add(Me.NudY)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NudX)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LaFilm)
        Me.Controls.Add(Me.BuCancel)
        Me.Controls.Add(Me.BuOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SearchAreaSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sprocket Search Area"
        CType(Me.NudX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BuOK As System.Windows.Forms.Button
    Friend WithEvents BuCancel As System.Windows.Forms.Button
    Friend WithEvents LaFilm As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NudX As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NudY As System.Windows.Forms.NumericUpDown
End Class
