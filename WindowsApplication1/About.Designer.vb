<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LaC2Dversion = New System.Windows.Forms.Label()
        Me.LaCFLEDversion = New System.Windows.Forms.Label()
        Me.BuOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(15, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Program version:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(15, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Controller firmware version:"
        '
        'LaC2Dversion
        '
        Me.LaC2Dversion.AutoSize = True
        Me.LaC2Dversion.ForeColor = System.Drawing.Color.White
        Me.LaC2Dversion.Location = New System.Drawing.Point(165, 16)
        Me.LaC2Dversion.Name = "LaC2Dversion"
        Me.LaC2Dversion.Size = New System.Drawing.Size(0, 13)
        Me.LaC2Dversion.TabIndex = 3
        '
        'LaCFLEDversion
        '
        Me.LaCFLEDversion.AutoSize = True
        Me.LaCFLEDversion.ForeColor = System.Drawing.Color.White
        Me.LaCFLEDversion.Location = New System.Drawing.Point(165, 40)
        Me.LaCFLEDversion.Name = "LaCFLEDversion"
        Me.LaCFLEDversion.Size = New System.Drawing.Size(0, 13)
        Me.LaCFLEDversion.TabIndex = 4
        '
        'BuOK
        '
        Me.BuOK.Location = New System.Drawing.Point(176, 72)
        Me.BuOK.Name = "BuOK"
        Me.BuOK.Size = New System.Drawing.Size(72, 20)
        Me.BuOK.TabIndex = 0
        Me.BuOK.Text = "OK"
        Me.BuOK.UseVisualStyleBackColor = True
        '
        'About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(264, 126)
        Me.ControlBox = False
        Me.Controls.Add(Me.LaCFLEDversion)
        Me.Controls.Add(Me.LaC2Dversion)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BuOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BuOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LaC2Dversion As System.Windows.Forms.Label
    Friend WithEvents LaCFLEDversion As System.Windows.Forms.Label
End Class
