<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CMControl
    Inherits System.Windows.Forms.UserControl

    'CMControl overrides dispose to clean up the component list.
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
        Me.tbRedLev = New System.Windows.Forms.TrackBar()
        Me.tbRedPhs = New System.Windows.Forms.TrackBar()
        Me.tbBluLev = New System.Windows.Forms.TrackBar()
        Me.tbBluPhs = New System.Windows.Forms.TrackBar()
        Me.tbGrnPhs = New System.Windows.Forms.TrackBar()
        Me.tbGrnLev = New System.Windows.Forms.TrackBar()
        CType(Me.tbRedLev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbRedPhs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbBluLev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbBluPhs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbGrnPhs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbGrnLev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbRedLev
        '
        Me.tbRedLev.AutoSize = False
        Me.tbRedLev.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tbRedLev.LargeChange = 1
        Me.tbRedLev.Location = New System.Drawing.Point(26, 1)
        Me.tbRedLev.Margin = New System.Windows.Forms.Padding(0)
        Me.tbRedLev.Maximum = 108
        Me.tbRedLev.Minimum = 85
        Me.tbRedLev.Name = "tbRedLev"
        Me.tbRedLev.Size = New System.Drawing.Size(100, 23)
        Me.tbRedLev.TabIndex = 7
        Me.tbRedLev.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbRedLev.Value = 100
        '
        'tbRedPhs
        '
        Me.tbRedPhs.AutoSize = False
        Me.tbRedPhs.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tbRedPhs.LargeChange = 1
        Me.tbRedPhs.Location = New System.Drawing.Point(126, 1)
        Me.tbRedPhs.Margin = New System.Windows.Forms.Padding(0)
        Me.tbRedPhs.Maximum = 15
        Me.tbRedPhs.Minimum = -15
        Me.tbRedPhs.Name = "tbRedPhs"
        Me.tbRedPhs.Size = New System.Drawing.Size(100, 23)
        Me.tbRedPhs.TabIndex = 8
        Me.tbRedPhs.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbBluLev
        '
        Me.tbBluLev.AutoSize = False
        Me.tbBluLev.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tbBluLev.LargeChange = 1
        Me.tbBluLev.Location = New System.Drawing.Point(228, 28)
        Me.tbBluLev.Margin = New System.Windows.Forms.Padding(0)
        Me.tbBluLev.Maximum = 108
        Me.tbBluLev.Minimum = 85
        Me.tbBluLev.Name = "tbBluLev"
        Me.tbBluLev.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbBluLev.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbBluLev.RightToLeftLayout = True
        Me.tbBluLev.Size = New System.Drawing.Size(23, 100)
        Me.tbBluLev.TabIndex = 11
        Me.tbBluLev.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbBluLev.Value = 100
        '
        'tbBluPhs
        '
        Me.tbBluPhs.AutoSize = False
        Me.tbBluPhs.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbBluPhs.Cursor = System.Windows.Forms.Cursors.Default
        Me.tbBluPhs.LargeChange = 1
        Me.tbBluPhs.Location = New System.Drawing.Point(228, 128)
        Me.tbBluPhs.Margin = New System.Windows.Forms.Padding(0)
        Me.tbBluPhs.Maximum = 15
        Me.tbBluPhs.Minimum = -15
        Me.tbBluPhs.Name = "tbBluPhs"
        Me.tbBluPhs.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbBluPhs.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tbBluPhs.RightToLeftLayout = True
        Me.tbBluPhs.Size = New System.Drawing.Size(23, 100)
        Me.tbBluPhs.TabIndex = 12
        Me.tbBluPhs.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbGrnPhs
        '
        Me.tbGrnPhs.AutoSize = False
        Me.tbGrnPhs.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tbGrnPhs.LargeChange = 1
        Me.tbGrnPhs.Location = New System.Drawing.Point(0, 128)
        Me.tbGrnPhs.Margin = New System.Windows.Forms.Padding(0)
        Me.tbGrnPhs.Maximum = 15
        Me.tbGrnPhs.Minimum = -15
        Me.tbGrnPhs.Name = "tbGrnPhs"
        Me.tbGrnPhs.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbGrnPhs.Size = New System.Drawing.Size(23, 100)
        Me.tbGrnPhs.TabIndex = 10
        Me.tbGrnPhs.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbGrnLev
        '
        Me.tbGrnLev.AutoSize = False
        Me.tbGrnLev.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tbGrnLev.LargeChange = 1
        Me.tbGrnLev.Location = New System.Drawing.Point(0, 28)
        Me.tbGrnLev.Margin = New System.Windows.Forms.Padding(0)
        Me.tbGrnLev.Maximum = 108
        Me.tbGrnLev.Minimum = 85
        Me.tbGrnLev.Name = "tbGrnLev"
        Me.tbGrnLev.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbGrnLev.Size = New System.Drawing.Size(23, 100)
        Me.tbGrnLev.TabIndex = 9
        Me.tbGrnLev.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbGrnLev.Value = 100
        '
        'CMControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Controls.Add(Me.tbRedLev)
        Me.Controls.Add(Me.tbRedPhs)
        Me.Controls.Add(Me.tbBluLev)
        Me.Controls.Add(Me.tbBluPhs)
        Me.Controls.Add(Me.tbGrnPhs)
        Me.Controls.Add(Me.tbGrnLev)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "CMControl"
        Me.Size = New System.Drawing.Size(250, 225)
        CType(Me.tbRedLev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbRedPhs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbBluLev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbBluPhs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbGrnPhs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbGrnLev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbRedLev As System.Windows.Forms.TrackBar
    Friend WithEvents tbRedPhs As System.Windows.Forms.TrackBar
    Friend WithEvents tbBluLev As System.Windows.Forms.TrackBar
    Friend WithEvents tbBluPhs As System.Windows.Forms.TrackBar
    Friend WithEvents tbGrnPhs As System.Windows.Forms.TrackBar
    Friend WithEvents tbGrnLev As System.Windows.Forms.TrackBar

End Class
