<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrameFormat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrameFormat))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lab_SensorSize = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabCaptureSize = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.NudVertOffset = New System.Windows.Forms.NumericUpDown()
        Me.NudHorizOffset = New System.Windows.Forms.NumericUpDown()
        Me.NudHeightOverScan = New System.Windows.Forms.NumericUpDown()
        Me.NudWidthOverScan = New System.Windows.Forms.NumericUpDown()
        Me.RB_UHD1 = New System.Windows.Forms.RadioButton()
        Me.RB_HD2 = New System.Windows.Forms.RadioButton()
        Me.RB_HD1 = New System.Windows.Forms.RadioButton()
        Me.RB_FullSensor = New System.Windows.Forms.RadioButton()
        Me.RB_16x9 = New System.Windows.Forms.RadioButton()
        Me.RB_Sup16 = New System.Windows.Forms.RadioButton()
        Me.RB_95 = New System.Windows.Forms.RadioButton()
        Me.RB_Sup8 = New System.Windows.Forms.RadioButton()
        Me.RB_Sing8 = New System.Windows.Forms.RadioButton()
        Me.RB_Reg8 = New System.Windows.Forms.RadioButton()
        Me.RB_16 = New System.Windows.Forms.RadioButton()
        Me.RB_Cust1 = New System.Windows.Forms.RadioButton()
        Me.RB_Cust2 = New System.Windows.Forms.RadioButton()
        Me.RB_Cust3 = New System.Windows.Forms.RadioButton()
        Me.RB_Cust4 = New System.Windows.Forms.RadioButton()
        Me.RB_Cust8 = New System.Windows.Forms.RadioButton()
        Me.RB_Cust7 = New System.Windows.Forms.RadioButton()
        Me.RB_Cust6 = New System.Windows.Forms.RadioButton()
        Me.RB_Cust5 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NudCustWidth = New System.Windows.Forms.NumericUpDown()
        Me.NudCustHeight = New System.Windows.Forms.NumericUpDown()
        Me.buCentreWidth = New System.Windows.Forms.Button()
        Me.buCentreHeight = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.RB_UHD2 = New System.Windows.Forms.RadioButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.tbCustom8 = New WindowsApplication1.EnterTextBox()
        Me.tbCustom7 = New WindowsApplication1.EnterTextBox()
        Me.tbCustom6 = New WindowsApplication1.EnterTextBox()
        Me.tbCustom5 = New WindowsApplication1.EnterTextBox()
        Me.tbCustom4 = New WindowsApplication1.EnterTextBox()
        Me.tbCustom3 = New WindowsApplication1.EnterTextBox()
        Me.tbCustom2 = New WindowsApplication1.EnterTextBox()
        Me.tbCustom1 = New WindowsApplication1.EnterTextBox()
        Me.os_ReverseX = New WindowsApplication1.OptionSwitch()
        Me.os_ReverseY = New WindowsApplication1.OptionSwitch()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        CType(Me.NudVertOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudHorizOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudHeightOverScan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudWidthOverScan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudCustWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudCustHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.os_ReverseX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.os_ReverseY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Sensor size:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lab_SensorSize
        '
        Me.Lab_SensorSize.AutoSize = True
        Me.Lab_SensorSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Lab_SensorSize.ForeColor = System.Drawing.Color.White
        Me.Lab_SensorSize.Location = New System.Drawing.Point(82, 24)
        Me.Lab_SensorSize.Name = "Lab_SensorSize"
        Me.Lab_SensorSize.Size = New System.Drawing.Size(66, 13)
        Me.Lab_SensorSize.TabIndex = 9
        Me.Lab_SensorSize.Text = "1920 x 1440"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(202, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Capture size:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabCaptureSize
        '
        Me.LabCaptureSize.AutoSize = True
        Me.LabCaptureSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabCaptureSize.ForeColor = System.Drawing.Color.White
        Me.LabCaptureSize.Location = New System.Drawing.Point(276, 24)
        Me.LabCaptureSize.Name = "LabCaptureSize"
        Me.LabCaptureSize.Size = New System.Drawing.Size(66, 13)
        Me.LabCaptureSize.TabIndex = 11
        Me.LabCaptureSize.Text = "1920 x 1440"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(360, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 23)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'NudVertOffset
        '
        Me.NudVertOffset.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.NudVertOffset.ForeColor = System.Drawing.Color.White
        Me.NudVertOffset.Increment = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NudVertOffset.Location = New System.Drawing.Point(194, 309)
        Me.NudVertOffset.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NudVertOffset.Name = "NudVertOffset"
        Me.NudVertOffset.ReadOnly = True
        Me.NudVertOffset.Size = New System.Drawing.Size(51, 20)
        Me.NudVertOffset.TabIndex = 69
        Me.NudVertOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NudHorizOffset
        '
        Me.NudHorizOffset.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.NudHorizOffset.Cursor = System.Windows.Forms.Cursors.Default
        Me.NudHorizOffset.ForeColor = System.Drawing.Color.White
        Me.NudHorizOffset.Increment = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NudHorizOffset.Location = New System.Drawing.Point(194, 279)
        Me.NudHorizOffset.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NudHorizOffset.Name = "NudHorizOffset"
        Me.NudHorizOffset.ReadOnly = True
        Me.NudHorizOffset.Size = New System.Drawing.Size(51, 20)
        Me.NudHorizOffset.TabIndex = 68
        Me.NudHorizOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NudHeightOverScan
        '
        Me.NudHeightOverScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.NudHeightOverScan.ForeColor = System.Drawing.Color.White
        Me.NudHeightOverScan.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NudHeightOverScan.Location = New System.Drawing.Point(376, 309)
        Me.NudHeightOverScan.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.NudHeightOverScan.Name = "NudHeightOverScan"
        Me.NudHeightOverScan.ReadOnly = True
        Me.NudHeightOverScan.Size = New System.Drawing.Size(45, 20)
        Me.NudHeightOverScan.TabIndex = 65
        Me.NudHeightOverScan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudHeightOverScan.Value = New Decimal(New Integer() {32, 0, 0, 0})
        '
        'NudWidthOverScan
        '
        Me.NudWidthOverScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.NudWidthOverScan.ForeColor = System.Drawing.Color.White
        Me.NudWidthOverScan.Increment = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NudWidthOverScan.Location = New System.Drawing.Point(376, 279)
        Me.NudWidthOverScan.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.NudWidthOverScan.Name = "NudWidthOverScan"
        Me.NudWidthOverScan.ReadOnly = True
        Me.NudWidthOverScan.Size = New System.Drawing.Size(45, 20)
        Me.NudWidthOverScan.TabIndex = 64
        Me.NudWidthOverScan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudWidthOverScan.Value = New Decimal(New Integer() {32, 0, 0, 0})
        '
        'RB_UHD1
        '
        Me.RB_UHD1.AutoSize = True
        Me.RB_UHD1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_UHD1.ForeColor = System.Drawing.Color.White
        Me.RB_UHD1.Location = New System.Drawing.Point(245, 150)
        Me.RB_UHD1.Name = "RB_UHD1"
        Me.RB_UHD1.Size = New System.Drawing.Size(87, 17)
        Me.RB_UHD1.TabIndex = 61
        Me.RB_UHD1.TabStop = True
        Me.RB_UHD1.Text = "3840  x 2160"
        Me.RB_UHD1.UseVisualStyleBackColor = False
        '
        'RB_HD2
        '
        Me.RB_HD2.AutoSize = True
        Me.RB_HD2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_HD2.ForeColor = System.Drawing.Color.White
        Me.RB_HD2.Location = New System.Drawing.Point(130, 150)
        Me.RB_HD2.Name = "RB_HD2"
        Me.RB_HD2.Size = New System.Drawing.Size(87, 17)
        Me.RB_HD2.TabIndex = 60
        Me.RB_HD2.TabStop = True
        Me.RB_HD2.Text = "1920  x 1080"
        Me.RB_HD2.UseVisualStyleBackColor = False
        '
        'RB_HD1
        '
        Me.RB_HD1.AutoSize = True
        Me.RB_HD1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_HD1.ForeColor = System.Drawing.Color.White
        Me.RB_HD1.Location = New System.Drawing.Point(15, 150)
        Me.RB_HD1.Name = "RB_HD1"
        Me.RB_HD1.Size = New System.Drawing.Size(81, 17)
        Me.RB_HD1.TabIndex = 59
        Me.RB_HD1.TabStop = True
        Me.RB_HD1.Text = "1280  x 720"
        Me.RB_HD1.UseVisualStyleBackColor = False
        '
        'RB_FullSensor
        '
        Me.RB_FullSensor.AutoSize = True
        Me.RB_FullSensor.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_FullSensor.Checked = True
        Me.RB_FullSensor.ForeColor = System.Drawing.Color.White
        Me.RB_FullSensor.Location = New System.Drawing.Point(15, 86)
        Me.RB_FullSensor.Name = "RB_FullSensor"
        Me.RB_FullSensor.Size = New System.Drawing.Size(77, 17)
        Me.RB_FullSensor.TabIndex = 58
        Me.RB_FullSensor.TabStop = True
        Me.RB_FullSensor.Text = "Full Sensor"
        Me.RB_FullSensor.UseVisualStyleBackColor = False
        '
        'RB_16x9
        '
        Me.RB_16x9.AutoSize = True
        Me.RB_16x9.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_16x9.ForeColor = System.Drawing.Color.White
        Me.RB_16x9.Location = New System.Drawing.Point(360, 109)
        Me.RB_16x9.Name = "RB_16x9"
        Me.RB_16x9.Size = New System.Drawing.Size(46, 17)
        Me.RB_16x9.TabIndex = 57
        Me.RB_16x9.Text = "16:9"
        Me.RB_16x9.UseVisualStyleBackColor = False
        '
        'RB_Sup16
        '
        Me.RB_Sup16.AutoSize = True
        Me.RB_Sup16.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_Sup16.ForeColor = System.Drawing.Color.White
        Me.RB_Sup16.Location = New System.Drawing.Point(245, 109)
        Me.RB_Sup16.Name = "RB_Sup16"
        Me.RB_Sup16.Size = New System.Drawing.Size(84, 17)
        Me.RB_Sup16.TabIndex = 56
        Me.RB_Sup16.Text = "Super 16mm"
        Me.RB_Sup16.UseVisualStyleBackColor = False
        '
        'RB_95
        '
        Me.RB_95.AutoSize = True
        Me.RB_95.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_95.ForeColor = System.Drawing.Color.White
        Me.RB_95.Location = New System.Drawing.Point(15, 109)
        Me.RB_95.Name = "RB_95"
        Me.RB_95.Size = New System.Drawing.Size(56, 17)
        Me.RB_95.TabIndex = 55
        Me.RB_95.Text = "9.5mm"
        Me.RB_95.UseVisualStyleBackColor = False
        '
        'RB_Sup8
        '
        Me.RB_Sup8.AutoSize = True
        Me.RB_Sup8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_Sup8.ForeColor = System.Drawing.Color.White
        Me.RB_Sup8.Location = New System.Drawing.Point(360, 86)
        Me.RB_Sup8.Name = "RB_Sup8"
        Me.RB_Sup8.Size = New System.Drawing.Size(78, 17)
        Me.RB_Sup8.TabIndex = 54
        Me.RB_Sup8.Text = "Super 8mm"
        Me.RB_Sup8.UseVisualStyleBackColor = False
        '
        'RB_Sing8
        '
        Me.RB_Sing8.AutoSize = True
        Me.RB_Sing8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_Sing8.ForeColor = System.Drawing.Color.White
        Me.RB_Sing8.Location = New System.Drawing.Point(245, 86)
        Me.RB_Sing8.Name = "RB_Sing8"
        Me.RB_Sing8.Size = New System.Drawing.Size(82, 17)
        Me.RB_Sing8.TabIndex = 53
        Me.RB_Sing8.Text = "Single 8mm "
        Me.RB_Sing8.UseVisualStyleBackColor = False
        '
        'RB_Reg8
        '
        Me.RB_Reg8.AutoSize = True
        Me.RB_Reg8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_Reg8.ForeColor = System.Drawing.Color.White
        Me.RB_Reg8.Location = New System.Drawing.Point(130, 86)
        Me.RB_Reg8.Name = "RB_Reg8"
        Me.RB_Reg8.Size = New System.Drawing.Size(96, 17)
        Me.RB_Reg8.TabIndex = 52
        Me.RB_Reg8.Text = "Reg 8mm / 4:3"
        Me.RB_Reg8.UseVisualStyleBackColor = False
        '
        'RB_16
        '
        Me.RB_16.AutoSize = True
        Me.RB_16.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_16.ForeColor = System.Drawing.Color.White
        Me.RB_16.Location = New System.Drawing.Point(130, 109)
        Me.RB_16.Name = "RB_16"
        Me.RB_16.Size = New System.Drawing.Size(53, 17)
        Me.RB_16.TabIndex = 70
        Me.RB_16.Text = "16mm"
        Me.RB_16.UseVisualStyleBackColor = False
        '
        'RB_Cust1
        '
        Me.RB_Cust1.AutoSize = True
        Me.RB_Cust1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_Cust1.ForeColor = System.Drawing.Color.White
        Me.RB_Cust1.Location = New System.Drawing.Point(15, 201)
        Me.RB_Cust1.Name = "RB_Cust1"
        Me.RB_Cust1.Size = New System.Drawing.Size(14, 13)
        Me.RB_Cust1.TabIndex = 72
        Me.RB_Cust1.TabStop = True
        Me.RB_Cust1.UseVisualStyleBackColor = False
        '
        'RB_Cust2
        '
        Me.RB_Cust2.AutoSize = True
        Me.RB_Cust2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_Cust2.ForeColor = System.Drawing.Color.White
        Me.RB_Cust2.Location = New System.Drawing.Point(130, 201)
        Me.RB_Cust2.Name = "RB_Cust2"
        Me.RB_Cust2.Size = New System.Drawing.Size(14, 13)
        Me.RB_Cust2.TabIndex = 73
        Me.RB_Cust2.TabStop = True
        Me.RB_Cust2.UseVisualStyleBackColor = False
        '
        'RB_Cust3
        '
        Me.RB_Cust3.AutoSize = True
        Me.RB_Cust3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_Cust3.ForeColor = System.Drawing.Color.White
        Me.RB_Cust3.Location = New System.Drawing.Point(245, 201)
        Me.RB_Cust3.Name = "RB_Cust3"
        Me.RB_Cust3.Size = New System.Drawing.Size(14, 13)
        Me.RB_Cust3.TabIndex = 74
        Me.RB_Cust3.TabStop = True
        Me.RB_Cust3.UseVisualStyleBackColor = False
        '
        'RB_Cust4
        '
        Me.RB_Cust4.AutoSize = True
        Me.RB_Cust4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_Cust4.ForeColor = System.Drawing.Color.White
        Me.RB_Cust4.Location = New System.Drawing.Point(360, 201)
        Me.RB_Cust4.Name = "RB_Cust4"
        Me.RB_Cust4.Size = New System.Drawing.Size(14, 13)
        Me.RB_Cust4.TabIndex = 75
        Me.RB_Cust4.TabStop = True
        Me.RB_Cust4.UseVisualStyleBackColor = False
        '
        'RB_Cust8
        '
        Me.RB_Cust8.AutoSize = True
        Me.RB_Cust8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_Cust8.ForeColor = System.Drawing.Color.White
        Me.RB_Cust8.Location = New System.Drawing.Point(360, 225)
        Me.RB_Cust8.Name = "RB_Cust8"
        Me.RB_Cust8.Size = New System.Drawing.Size(14, 13)
        Me.RB_Cust8.TabIndex = 79
        Me.RB_Cust8.TabStop = True
        Me.RB_Cust8.UseVisualStyleBackColor = False
        '
        'RB_Cust7
        '
        Me.RB_Cust7.AutoSize = True
        Me.RB_Cust7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_Cust7.ForeColor = System.Drawing.Color.White
        Me.RB_Cust7.Location = New System.Drawing.Point(245, 225)
        Me.RB_Cust7.Name = "RB_Cust7"
        Me.RB_Cust7.Size = New System.Drawing.Size(14, 13)
        Me.RB_Cust7.TabIndex = 78
        Me.RB_Cust7.TabStop = True
        Me.RB_Cust7.UseVisualStyleBackColor = False
        '
        'RB_Cust6
        '
        Me.RB_Cust6.AutoSize = True
        Me.RB_Cust6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_Cust6.ForeColor = System.Drawing.Color.White
        Me.RB_Cust6.Location = New System.Drawing.Point(130, 225)
        Me.RB_Cust6.Name = "RB_Cust6"
        Me.RB_Cust6.Size = New System.Drawing.Size(14, 13)
        Me.RB_Cust6.TabIndex = 77
        Me.RB_Cust6.TabStop = True
        Me.RB_Cust6.UseVisualStyleBackColor = False
        '
        'RB_Cust5
        '
        Me.RB_Cust5.AutoSize = True
        Me.RB_Cust5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_Cust5.ForeColor = System.Drawing.Color.White
        Me.RB_Cust5.Location = New System.Drawing.Point(15, 225)
        Me.RB_Cust5.Name = "RB_Cust5"
        Me.RB_Cust5.Size = New System.Drawing.Size(14, 13)
        Me.RB_Cust5.TabIndex = 76
        Me.RB_Cust5.TabStop = True
        Me.RB_Cust5.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(112, 346)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 80
        Me.Label3.Text = "Custom Width:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(290, 346)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 81
        Me.Label4.Text = "Custom Height:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NudCustWidth
        '
        Me.NudCustWidth.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.NudCustWidth.ForeColor = System.Drawing.Color.White
        Me.NudCustWidth.Increment = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NudCustWidth.Location = New System.Drawing.Point(194, 344)
        Me.NudCustWidth.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NudCustWidth.Minimum = New Decimal(New Integer() {320, 0, 0, 0})
        Me.NudCustWidth.Name = "NudCustWidth"
        Me.NudCustWidth.ReadOnly = True
        Me.NudCustWidth.Size = New System.Drawing.Size(51, 20)
        Me.NudCustWidth.TabIndex = 82
        Me.NudCustWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudCustWidth.Value = New Decimal(New Integer() {640, 0, 0, 0})
        '
        'NudCustHeight
        '
        Me.NudCustHeight.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.NudCustHeight.ForeColor = System.Drawing.Color.White
        Me.NudCustHeight.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NudCustHeight.Location = New System.Drawing.Point(375, 344)
        Me.NudCustHeight.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NudCustHeight.Minimum = New Decimal(New Integer() {320, 0, 0, 0})
        Me.NudCustHeight.Name = "NudCustHeight"
        Me.NudCustHeight.ReadOnly = True
        Me.NudCustHeight.Size = New System.Drawing.Size(46, 20)
        Me.NudCustHeight.TabIndex = 83
        Me.NudCustHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudCustHeight.Value = New Decimal(New Integer() {640, 0, 0, 0})
        '
        'buCentreWidth
        '
        Me.buCentreWidth.Location = New System.Drawing.Point(15, 274)
        Me.buCentreWidth.Name = "buCentreWidth"
        Me.buCentreWidth.Size = New System.Drawing.Size(90, 26)
        Me.buCentreWidth.TabIndex = 84
        Me.buCentreWidth.Text = "Centre Width"
        Me.buCentreWidth.UseVisualStyleBackColor = True
        '
        'buCentreHeight
        '
        Me.buCentreHeight.Location = New System.Drawing.Point(15, 304)
        Me.buCentreHeight.Name = "buCentreHeight"
        Me.buCentreHeight.Size = New System.Drawing.Size(90, 26)
        Me.buCentreHeight.TabIndex = 85
        Me.buCentreHeight.Text = "Centre Height"
        Me.buCentreHeight.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(261, 281)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(109, 13)
        Me.Label5.TabIndex = 86
        Me.Label5.Text = "Over Scan +/- Width:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(261, 311)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 13)
        Me.Label6.TabIndex = 87
        Me.Label6.Text = "Over Scan +/- Height:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(129, 281)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 13)
        Me.Label7.TabIndex = 88
        Me.Label7.Text = "Left Offset:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(129, 311)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 89
        Me.Label8.Text = "Top Offset:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RB_UHD2
        '
        Me.RB_UHD2.AutoSize = True
        Me.RB_UHD2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RB_UHD2.ForeColor = System.Drawing.Color.White
        Me.RB_UHD2.Location = New System.Drawing.Point(360, 150)
        Me.RB_UHD2.Name = "RB_UHD2"
        Me.RB_UHD2.Size = New System.Drawing.Size(87, 17)
        Me.RB_UHD2.TabIndex = 90
        Me.RB_UHD2.TabStop = True
        Me.RB_UHD2.Text = "7680  x 4320"
        Me.RB_UHD2.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'tbCustom8
        '
        Me.tbCustom8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbCustom8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbCustom8.ForeColor = System.Drawing.Color.White
        Me.tbCustom8.Location = New System.Drawing.Point(377, 225)
        Me.tbCustom8.Name = "tbCustom8"
        Me.tbCustom8.ReadOnly = True
        Me.tbCustom8.Size = New System.Drawing.Size(70, 13)
        Me.tbCustom8.TabIndex = 98
        Me.tbCustom8.Text = "Custom8"
        Me.tbCustom8.WordWrap = False
        '
        'tbCustom7
        '
        Me.tbCustom7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbCustom7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbCustom7.ForeColor = System.Drawing.Color.White
        Me.tbCustom7.Location = New System.Drawing.Point(261, 225)
        Me.tbCustom7.Name = "tbCustom7"
        Me.tbCustom7.ReadOnly = True
        Me.tbCustom7.Size = New System.Drawing.Size(80, 13)
        Me.tbCustom7.TabIndex = 97
        Me.tbCustom7.Text = "Custom7"
        Me.tbCustom7.WordWrap = False
        '
        'tbCustom6
        '
        Me.tbCustom6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbCustom6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbCustom6.ForeColor = System.Drawing.Color.White
        Me.tbCustom6.Location = New System.Drawing.Point(146, 225)
        Me.tbCustom6.Name = "tbCustom6"
        Me.tbCustom6.ReadOnly = True
        Me.tbCustom6.Size = New System.Drawing.Size(80, 13)
        Me.tbCustom6.TabIndex = 96
        Me.tbCustom6.Text = "Custom6"
        Me.tbCustom6.WordWrap = False
        '
        'tbCustom5
        '
        Me.tbCustom5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbCustom5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbCustom5.ForeColor = System.Drawing.Color.White
        Me.tbCustom5.Location = New System.Drawing.Point(31, 225)
        Me.tbCustom5.Name = "tbCustom5"
        Me.tbCustom5.ReadOnly = True
        Me.tbCustom5.Size = New System.Drawing.Size(80, 13)
        Me.tbCustom5.TabIndex = 95
        Me.tbCustom5.Text = "Custom5"
        Me.tbCustom5.WordWrap = False
        '
        'tbCustom4
        '
        Me.tbCustom4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbCustom4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbCustom4.ForeColor = System.Drawing.Color.White
        Me.tbCustom4.Location = New System.Drawing.Point(377, 201)
        Me.tbCustom4.Name = "tbCustom4"
        Me.tbCustom4.ReadOnly = True
        Me.tbCustom4.Size = New System.Drawing.Size(70, 13)
        Me.tbCustom4.TabIndex = 94
        Me.tbCustom4.Text = "Custom4"
        Me.tbCustom4.WordWrap = False
        '
        'tbCustom3
        '
        Me.tbCustom3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbCustom3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbCustom3.ForeColor = System.Drawing.Color.White
        Me.tbCustom3.Location = New System.Drawing.Point(261, 201)
        Me.tbCustom3.Name = "tbCustom3"
        Me.tbCustom3.ReadOnly = True
        Me.tbCustom3.Size = New System.Drawing.Size(80, 13)
        Me.tbCustom3.TabIndex = 93
        Me.tbCustom3.Text = "Custom3"
        Me.tbCustom3.WordWrap = False
        '
        'tbCustom2
        '
        Me.tbCustom2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbCustom2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbCustom2.ForeColor = System.Drawing.Color.White
        Me.tbCustom2.Location = New System.Drawing.Point(146, 201)
        Me.tbCustom2.Name = "tbCustom2"
        Me.tbCustom2.ReadOnly = True
        Me.tbCustom2.Size = New System.Drawing.Size(80, 13)
        Me.tbCustom2.TabIndex = 92
        Me.tbCustom2.Text = "Custom2"
        Me.tbCustom2.WordWrap = False
        '
        'tbCustom1
        '
        Me.tbCustom1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tbCustom1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbCustom1.ForeColor = System.Drawing.Color.White
        Me.tbCustom1.Location = New System.Drawing.Point(31, 201)
        Me.tbCustom1.Name = "tbCustom1"
        Me.tbCustom1.ReadOnly = True
        Me.tbCustom1.Size = New System.Drawing.Size(80, 13)
        Me.tbCustom1.TabIndex = 91
        Me.tbCustom1.Text = "Custom1"
        Me.tbCustom1.WordWrap = False
        '
        'os_ReverseX
        '
        Me.os_ReverseX.Location = New System.Drawing.Point(102, 57)
        Me.os_ReverseX.Name = "os_ReverseX"
        Me.os_ReverseX.OnColour = System.Drawing.Color.LightGray
        Me.os_ReverseX.OnRingColour = System.Drawing.Color.DarkOrange
        Me.os_ReverseX.Size = New System.Drawing.Size(26, 16)
        Me.os_ReverseX.SwitchOn = True
        Me.os_ReverseX.TabIndex = 99
        Me.os_ReverseX.TabStop = False
        '
        'os_ReverseY
        '
        Me.os_ReverseY.Location = New System.Drawing.Point(279, 54)
        Me.os_ReverseY.Name = "os_ReverseY"
        Me.os_ReverseY.OnColour = System.Drawing.Color.LightGray
        Me.os_ReverseY.OnRingColour = System.Drawing.Color.DarkOrange
        Me.os_ReverseY.Size = New System.Drawing.Size(26, 16)
        Me.os_ReverseY.SwitchOn = False
        Me.os_ReverseY.TabIndex = 100
        Me.os_ReverseY.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(202, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 13)
        Me.Label9.TabIndex = 101
        Me.Label9.Text = "Vertical Flip"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(12, 57)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 13)
        Me.Label10.TabIndex = 102
        Me.Label10.Text = "Horizontal Flip"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrameFormat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(455, 380)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.os_ReverseY)
        Me.Controls.Add(Me.os_ReverseX)
        Me.Controls.Add(Me.tbCustom8)
        Me.Controls.Add(Me.tbCustom7)
        Me.Controls.Add(Me.tbCustom6)
        Me.Controls.Add(Me.tbCustom5)
        Me.Controls.Add(Me.tbCustom4)
        Me.Controls.Add(Me.tbCustom3)
        Me.Controls.Add(Me.tbCustom2)
        Me.Controls.Add(Me.tbCustom1)
        Me.Controls.Add(Me.RB_UHD2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.buCentreHeight)
        Me.Controls.Add(Me.buCentreWidth)
        Me.Controls.Add(Me.NudCustHeight)
        Me.Controls.Add(Me.NudCustWidth)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RB_Cust8)
        Me.Controls.Add(Me.RB_Cust7)
        Me.Controls.Add(Me.RB_Cust6)
        Me.Controls.Add(Me.RB_Cust5)
        Me.Controls.Add(Me.RB_Cust4)
        Me.Controls.Add(Me.RB_Cust3)
        Me.Controls.Add(Me.RB_Cust2)
        Me.Controls.Add(Me.RB_Cust1)
        Me.Controls.Add(Me.RB_16)
        Me.Controls.Add(Me.NudVertOffset)
        Me.Controls.Add(Me.NudHorizOffset)
        Me.Controls.Add(Me.NudHeightOverScan)
        Me.Controls.Add(Me.NudWidthOverScan)
        Me.Controls.Add(Me.RB_UHD1)
        Me.Controls.Add(Me.RB_HD2)
        Me.Controls.Add(Me.RB_HD1)
        Me.Controls.Add(Me.RB_FullSensor)
        Me.Controls.Add(Me.RB_16x9)
        Me.Controls.Add(Me.RB_Sup16)
        Me.Controls.Add(Me.RB_95)
        Me.Controls.Add(Me.RB_Sup8)
        Me.Controls.Add(Me.RB_Sing8)
        Me.Controls.Add(Me.RB_Reg8)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LabCaptureSize)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Lab_SensorSize)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrameFormat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.NudVertOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudHorizOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudHeightOverScan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudWidthOverScan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudCustWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudCustHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.os_ReverseX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.os_ReverseY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lab_SensorSize As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabCaptureSize As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents NudVertOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents NudHorizOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents NudHeightOverScan As System.Windows.Forms.NumericUpDown
    Friend WithEvents NudWidthOverScan As System.Windows.Forms.NumericUpDown
    Friend WithEvents RB_UHD1 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_HD2 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_HD1 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_FullSensor As System.Windows.Forms.RadioButton
    Friend WithEvents RB_16x9 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Sup16 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_95 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Sup8 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Sing8 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Reg8 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_16 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Cust1 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Cust2 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Cust3 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Cust4 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Cust8 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Cust7 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Cust6 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Cust5 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NudCustWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents NudCustHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents buCentreWidth As System.Windows.Forms.Button
    Friend WithEvents buCentreHeight As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents RB_UHD2 As System.Windows.Forms.RadioButton
    Friend WithEvents tbCustom1 As WindowsApplication1.EnterTextBox
    Friend WithEvents tbCustom2 As WindowsApplication1.EnterTextBox
    Friend WithEvents tbCustom3 As WindowsApplication1.EnterTextBox
    Friend WithEvents tbCustom4 As WindowsApplication1.EnterTextBox
    Friend WithEvents tbCustom5 As WindowsApplication1.EnterTextBox
    Friend WithEvents tbCustom6 As WindowsApplication1.EnterTextBox
    Friend WithEvents tbCustom7 As WindowsApplication1.EnterTextBox
    Friend WithEvents tbCustom8 As WindowsApplication1.EnterTextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents os_ReverseX As WindowsApplication1.OptionSwitch
    Friend WithEvents os_ReverseY As WindowsApplication1.OptionSwitch
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
