<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AVI_Options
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
        Me.CbLogFiles = New System.Windows.Forms.CheckBox()
        Me.BuOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CbLogFiles
        '
        Me.CbLogFiles.AutoSize = True
        Me.CbLogFiles.ForeColor = System.Drawing.Color.White
        Me.CbLogFiles.Location = New System.Drawing.Point(18, 18)
        Me.CbLogFiles.Name = "CbLogFiles"
        Me.CbLogFiles.Size = New System.Drawing.Size(144, 17)
        Me.CbLogFiles.TabIndex = 1
        Me.CbLogFiles.Text = "Write capture timing log"
        Me.CbLogFiles.UseVisualStyleBackColor = True
        '
        'BuOK
        '
        Me.BuOK.Location = New System.Drawing.Point(151, 52)
        Me.BuOK.Name = "BuOK"
        Me.BuOK.Size = New System.Drawing.Size(72, 20)
        Me.BuOK.TabIndex = 0
        Me.BuOK.Text = "OK"
        Me.BuOK.UseVisualStyleBackColor = True
        '
        'AVI_Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(240, 106)
        Me.ControlBox = False
        Me.Controls.Add(Me.CbLogFiles)
        Me.Controls.Add(Me.BuOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AVI_Options"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BuOK As System.Windows.Forms.Button
    Friend WithEvents CbLogFiles As System.Windows.Forms.CheckBox
End Class
