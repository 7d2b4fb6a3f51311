Partial Class USBcamForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(USBcamForm))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Mag0120 = New System.Windows.Forms.ToolStripButton()
        Me.Mag025 = New System.Windows.Forms.ToolStripButton()
        Me.Mag050 = New System.Windows.Forms.ToolStripButton()
        Me.Mag075 = New System.Windows.Forms.ToolStripButton()
        Me.Mag100 = New System.Windows.Forms.ToolStripButton()
        Me.Mag125 = New System.Windows.Forms.ToolStripButton()
        Me.Mag150 = New System.Windows.Forms.ToolStripButton()
        Me.Mag200 = New System.Windows.Forms.ToolStripButton()
        Me.Mag250 = New System.Windows.Forms.ToolStripButton()
        Me.Mag300 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ROI = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ShowROIoption = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButKOT = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.ToolStripLabel()
        Me.paCamera = New System.Windows.Forms.Panel()
        Me.laScramble = New System.Windows.Forms.Label()
        Me.DebugPicture1 = New System.Windows.Forms.PictureBox()
        Me.AxActiveUSB1 = New AxACTIVEUSBLib.AxActiveUSB()
        Me.Fab1 = New WindowsApplication1.FAB()
        Me.PicCamDisplay = New System.Windows.Forms.PictureBox()
        Me.paPictorMenuBar = New System.Windows.Forms.Panel()
        Me.laDebug = New System.Windows.Forms.Label()
        Me.HsXtrim = New System.Windows.Forms.HScrollBar()
        Me.BuFormat = New System.Windows.Forms.Button()
        Me.buMagUp = New System.Windows.Forms.Button()
        Me.buMagDwn = New System.Windows.Forms.Button()
        Me.laMag = New System.Windows.Forms.Label()
        Me.cbKOT = New System.Windows.Forms.CheckBox()
        Me.cbROI = New System.Windows.Forms.CheckBox()
        Me.PaXedgeAdjust = New System.Windows.Forms.Panel()
        Me.HsMiddle = New System.Windows.Forms.HScrollBar()
        Me.HsLeftEdge = New System.Windows.Forms.HScrollBar()
        Me.HsRightEdge = New System.Windows.Forms.HScrollBar()
        Me.BuFormatSet = New System.Windows.Forms.Button()
        Me.LaXedgeSetRes = New System.Windows.Forms.Label()
        Me.VsYtrim = New System.Windows.Forms.VScrollBar()
        Me.DirectorySearcher1 = New System.DirectoryServices.DirectorySearcher()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.paCamera.SuspendLayout()
        CType(Me.DebugPicture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxActiveUSB1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fab1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicCamDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.paPictorMenuBar.SuspendLayout()
        Me.PaXedgeAdjust.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.LightGray
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mag0120, Me.Mag025, Me.Mag050, Me.Mag075, Me.Mag100, Me.Mag125, Me.Mag150, Me.Mag200, Me.Mag250, Me.Mag300, Me.ToolStripButton10, Me.ROI, Me.ButKOT, Me.Label1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.Size = New System.Drawing.Size(982, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.ToolStrip1.Visible = False
        '
        'Mag0120
        '
        Me.Mag0120.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Mag0120.Image = CType(resources.GetObject("Mag0120.Image"), System.Drawing.Image)
        Me.Mag0120.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Mag0120.Name = "Mag0120"
        Me.Mag0120.Size = New System.Drawing.Size(37, 22)
        Me.Mag0120.Text = "x0.12"
        '
        'Mag025
        '
        Me.Mag025.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Mag025.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Mag025.Name = "Mag025"
        Me.Mag025.Size = New System.Drawing.Size(37, 22)
        Me.Mag025.Text = "x0.25"
        '
        'Mag050
        '
        Me.Mag050.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Mag050.Image = CType(resources.GetObject("Mag050.Image"), System.Drawing.Image)
        Me.Mag050.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Mag050.Name = "Mag050"
        Me.Mag050.Size = New System.Drawing.Size(37, 22)
        Me.Mag050.Text = "x0.50"
        '
        'Mag075
        '
        Me.Mag075.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Mag075.Image = CType(resources.GetObject("Mag075.Image"), System.Drawing.Image)
        Me.Mag075.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Mag075.Name = "Mag075"
        Me.Mag075.Size = New System.Drawing.Size(37, 22)
        Me.Mag075.Text = "x0.75"
        Me.Mag075.ToolTipText = "x0.75"
        '
        'Mag100
        '
        Me.Mag100.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Mag100.Image = CType(resources.GetObject("Mag100.Image"), System.Drawing.Image)
        Me.Mag100.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Mag100.Name = "Mag100"
        Me.Mag100.Size = New System.Drawing.Size(37, 22)
        Me.Mag100.Text = "x1.00"
        '
        'Mag125
        '
        Me.Mag125.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Mag125.Image = CType(resources.GetObject("Mag125.Image"), System.Drawing.Image)
        Me.Mag125.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Mag125.Name = "Mag125"
        Me.Mag125.Size = New System.Drawing.Size(37, 22)
        Me.Mag125.Text = "x1.25"
        '
        'Mag150
        '
        Me.Mag150.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Mag150.Image = CType(resources.GetObject("Mag150.Image"), System.Drawing.Image)
        Me.Mag150.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Mag150.Name = "Mag150"
        Me.Mag150.Size = New System.Drawing.Size(37, 22)
        Me.Mag150.Text = "x1.50"
        '
        'Mag200
        '
        Me.Mag200.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Mag200.Image = CType(resources.GetObject("Mag200.Image"), System.Drawing.Image)
        Me.Mag200.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Mag200.Name = "Mag200"
        Me.Mag200.Size = New System.Drawing.Size(37, 22)
        Me.Mag200.Text = "x2.00"
        '
        'Mag250
        '
        Me.Mag250.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Mag250.Image = CType(resources.GetObject("Mag250.Image"), System.Drawing.Image)
        Me.Mag250.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Mag250.Name = "Mag250"
        Me.Mag250.Size = New System.Drawing.Size(37, 22)
        Me.Mag250.Text = "x2.50"
        '
        'Mag300
        '
        Me.Mag300.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Mag300.Image = CType(resources.GetObject("Mag300.Image"), System.Drawing.Image)
        Me.Mag300.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Mag300.Name = "Mag300"
        Me.Mag300.Size = New System.Drawing.Size(37, 22)
        Me.Mag300.Text = "x3.00"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(62, 22)
        Me.ToolStripButton10.Text = "Custom..."
        '
        'ROI
        '
        Me.ROI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ROI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowROIoption})
        Me.ROI.Image = CType(resources.GetObject("ROI.Image"), System.Drawing.Image)
        Me.ROI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ROI.Name = "ROI"
        Me.ROI.Size = New System.Drawing.Size(48, 22)
        Me.ROI.Text = "ROI..."
        '
        'ShowROIoption
        '
        Me.ShowROIoption.Name = "ShowROIoption"
        Me.ShowROIoption.Size = New System.Drawing.Size(125, 22)
        Me.ShowROIoption.Text = "Show ROI"
        '
        'ButKOT
        '
        Me.ButKOT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ButKOT.Image = CType(resources.GetObject("ButKOT.Image"), System.Drawing.Image)
        Me.ButKOT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButKOT.Name = "ButKOT"
        Me.ButKOT.Size = New System.Drawing.Size(80, 22)
        Me.ButKOT.Text = "Keep On Top"
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 22)
        Me.Label1.Text = "0.00"
        Me.Label1.Visible = False
        '
        'paCamera
        '
        Me.paCamera.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.paCamera.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paCamera.Controls.Add(Me.DebugPicture1)
        Me.paCamera.Controls.Add(Me.AxActiveUSB1)
        Me.paCamera.Controls.Add(Me.Fab1)
        Me.paCamera.Controls.Add(Me.PicCamDisplay)
        Me.paCamera.Cursor = System.Windows.Forms.Cursors.Default
        Me.paCamera.Location = New System.Drawing.Point(25, 25)
        Me.paCamera.Margin = New System.Windows.Forms.Padding(0)
        Me.paCamera.Name = "paCamera"
        Me.paCamera.Size = New System.Drawing.Size(480, 270)
        Me.paCamera.TabIndex = 101
        '
        'laScramble
        '
        Me.laScramble.AutoSize = True
        Me.laScramble.Font = New System.Drawing.Font("Arial", 200.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laScramble.Location = New System.Drawing.Point(0, 200)
        Me.laScramble.Name = "laScramble"
        Me.laScramble.Size = New System.Drawing.Size(3785, 299)
        Me.laScramble.TabIndex = 126
        Me.laScramble.Text = "VALID DONGLE NOT FOUND"
        Me.laScramble.Visible = False
        '
        'DebugPicture1
        '
        Me.DebugPicture1.ErrorImage = Nothing
        Me.DebugPicture1.InitialImage = Nothing
        Me.DebugPicture1.Location = New System.Drawing.Point(358, 50)
        Me.DebugPicture1.Name = "DebugPicture1"
        Me.DebugPicture1.Size = New System.Drawing.Size(100, 192)
        Me.DebugPicture1.TabIndex = 101
        Me.DebugPicture1.TabStop = False
        Me.DebugPicture1.Visible = False
        '
        'AxActiveUSB1
        '
        Me.AxActiveUSB1.Location = New System.Drawing.Point(336, 50)
        Me.AxActiveUSB1.Name = "AxActiveUSB1"
        Me.AxActiveUSB1.OcxState = CType(resources.GetObject("AxActiveUSB1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxActiveUSB1.Size = New System.Drawing.Size(192, 192)
        Me.AxActiveUSB1.TabIndex = 100
        '
        'Fab1
        '
        Me.Fab1.BackColor = System.Drawing.Color.Transparent
        Me.Fab1.BarBorderColour = System.Drawing.Color.Yellow
        Me.Fab1.BarColour = System.Drawing.Color.Yellow
        Me.Fab1.Location = New System.Drawing.Point(1, 1)
        Me.Fab1.LocX = 1
        Me.Fab1.LocY = 1
        Me.Fab1.Name = "Fab1"
        Me.Fab1.Size = New System.Drawing.Size(300, 25)
        Me.Fab1.TabIndex = 99
        Me.Fab1.TabStop = False
        Me.Fab1.Value = 396.0R
        Me.Fab1.ValueMax = 400.0R
        Me.Fab1.Visible = False
        '
        'PicCamDisplay
        '
        Me.PicCamDisplay.ErrorImage = Nothing
        Me.PicCamDisplay.Image = My.Resources.Resources.EdgeTestImage3
        Me.PicCamDisplay.InitialImage = My.Resources.Resources.EdgeTestImage2
        Me.PicCamDisplay.Location = New System.Drawing.Point(0, 32)
        Me.PicCamDisplay.Name = "PicCamDisplay"
        Me.PicCamDisplay.Size = New System.Drawing.Size(330, 210)
        Me.PicCamDisplay.TabIndex = 98
        Me.PicCamDisplay.TabStop = False
        Me.PicCamDisplay.Visible = False
        '
        'paPictorMenuBar
        '
        Me.paPictorMenuBar.Controls.Add(Me.laDebug)
        Me.paPictorMenuBar.Controls.Add(Me.HsXtrim)
        Me.paPictorMenuBar.Controls.Add(Me.BuFormat)
        Me.paPictorMenuBar.Controls.Add(Me.buMagUp)
        Me.paPictorMenuBar.Controls.Add(Me.buMagDwn)
        Me.paPictorMenuBar.Controls.Add(Me.laMag)
        Me.paPictorMenuBar.Controls.Add(Me.cbKOT)
        Me.paPictorMenuBar.Controls.Add(Me.cbROI)
        Me.paPictorMenuBar.Location = New System.Drawing.Point(25, 0)
        Me.paPictorMenuBar.Name = "paPictorMenuBar"
        Me.paPictorMenuBar.Size = New System.Drawing.Size(481, 25)
        Me.paPictorMenuBar.TabIndex = 112
        '
        'laDebug
        '
        Me.laDebug.AutoSize = True
        Me.laDebug.ForeColor = System.Drawing.Color.Red
        Me.laDebug.Location = New System.Drawing.Point(326, 4)
        Me.laDebug.Name = "laDebug"
        Me.laDebug.Size = New System.Drawing.Size(55, 13)
        Me.laDebug.TabIndex = 125
        Me.laDebug.Text = "00000000"
        Me.laDebug.Visible = False
        '
        'HsXtrim
        '
        Me.HsXtrim.LargeChange = 1
        Me.HsXtrim.Location = New System.Drawing.Point(196, 4)
        Me.HsXtrim.Maximum = 24
        Me.HsXtrim.Name = "HsXtrim"
        Me.HsXtrim.Size = New System.Drawing.Size(120, 17)
        Me.HsXtrim.TabIndex = 124
        Me.HsXtrim.Value = 12
        '
        'BuFormat
        '
        Me.BuFormat.Image = My.Resources.Resources.Format1
        Me.BuFormat.Location = New System.Drawing.Point(4, 2)
        Me.BuFormat.Name = "BuFormat"
        Me.BuFormat.Size = New System.Drawing.Size(56, 21)
        Me.BuFormat.TabIndex = 123
        Me.ToolTip1.SetToolTip(Me.BuFormat, "Set horizontal resolution and cropping")
        Me.BuFormat.UseVisualStyleBackColor = True
        '
        'buMagUp
        '
        Me.buMagUp.Location = New System.Drawing.Point(115, 2)
        Me.buMagUp.Name = "buMagUp"
        Me.buMagUp.Size = New System.Drawing.Size(20, 20)
        Me.buMagUp.TabIndex = 120
        Me.buMagUp.Text = "+"
        Me.ToolTip1.SetToolTip(Me.buMagUp, "Increase window size")
        Me.buMagUp.UseVisualStyleBackColor = True
        '
        'buMagDwn
        '
        Me.buMagDwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buMagDwn.Location = New System.Drawing.Point(68, 2)
        Me.buMagDwn.Name = "buMagDwn"
        Me.buMagDwn.Size = New System.Drawing.Size(20, 20)
        Me.buMagDwn.TabIndex = 119
        Me.buMagDwn.Text = "-"
        Me.ToolTip1.SetToolTip(Me.buMagDwn, "Decrease window size")
        Me.buMagDwn.UseVisualStyleBackColor = True
        '
        'laMag
        '
        Me.laMag.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.laMag.ForeColor = System.Drawing.Color.White
        Me.laMag.Location = New System.Drawing.Point(89, 6)
        Me.laMag.Name = "laMag"
        Me.laMag.Size = New System.Drawing.Size(24, 12)
        Me.laMag.TabIndex = 118
        Me.laMag.Text = "0.25"
        Me.laMag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbKOT
        '
        Me.cbKOT.Appearance = System.Windows.Forms.Appearance.Button
        Me.cbKOT.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbKOT.Image = My.Resources.Resources.Pin2
        Me.cbKOT.Location = New System.Drawing.Point(443, 2)
        Me.cbKOT.Name = "cbKOT"
        Me.cbKOT.Size = New System.Drawing.Size(34, 20)
        Me.cbKOT.TabIndex = 117
        Me.cbKOT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cbKOT, "Keep Window On Top")
        Me.cbKOT.UseVisualStyleBackColor = True
        '
        'cbROI
        '
        Me.cbROI.Appearance = System.Windows.Forms.Appearance.Button
        Me.cbROI.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbROI.Image = My.Resources.Resources.histo3
        Me.cbROI.Location = New System.Drawing.Point(406, 2)
        Me.cbROI.Name = "cbROI"
        Me.cbROI.Size = New System.Drawing.Size(34, 20)
        Me.cbROI.TabIndex = 116
        Me.cbROI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cbROI, "Set Region of Interest for  Histogram and AutoLevels")
        Me.cbROI.UseVisualStyleBackColor = True
        '
        'PaXedgeAdjust
        '
        Me.PaXedgeAdjust.Controls.Add(Me.HsMiddle)
        Me.PaXedgeAdjust.Controls.Add(Me.HsLeftEdge)
        Me.PaXedgeAdjust.Controls.Add(Me.HsRightEdge)
        Me.PaXedgeAdjust.Controls.Add(Me.BuFormatSet)
        Me.PaXedgeAdjust.Controls.Add(Me.LaXedgeSetRes)
        Me.PaXedgeAdjust.Location = New System.Drawing.Point(4, 21)
        Me.PaXedgeAdjust.Name = "PaXedgeAdjust"
        Me.PaXedgeAdjust.Size = New System.Drawing.Size(480, 25)
        Me.PaXedgeAdjust.TabIndex = 124
        Me.PaXedgeAdjust.Visible = False
        '
        'HsMiddle
        '
        Me.HsMiddle.LargeChange = 1
        Me.HsMiddle.Location = New System.Drawing.Point(180, 0)
        Me.HsMiddle.Maximum = 132
        Me.HsMiddle.Name = "HsMiddle"
        Me.HsMiddle.Size = New System.Drawing.Size(120, 25)
        Me.HsMiddle.TabIndex = 126
        Me.HsMiddle.Value = 66
        '
        'HsLeftEdge
        '
        Me.HsLeftEdge.Dock = System.Windows.Forms.DockStyle.Left
        Me.HsLeftEdge.LargeChange = 1
        Me.HsLeftEdge.Location = New System.Drawing.Point(0, 0)
        Me.HsLeftEdge.Maximum = 87
        Me.HsLeftEdge.Name = "HsLeftEdge"
        Me.HsLeftEdge.Size = New System.Drawing.Size(130, 25)
        Me.HsLeftEdge.TabIndex = 125
        Me.HsLeftEdge.Value = 6
        '
        'HsRightEdge
        '
        Me.HsRightEdge.Dock = System.Windows.Forms.DockStyle.Right
        Me.HsRightEdge.LargeChange = 1
        Me.HsRightEdge.Location = New System.Drawing.Point(350, 0)
        Me.HsRightEdge.Maximum = 43
        Me.HsRightEdge.Name = "HsRightEdge"
        Me.HsRightEdge.Size = New System.Drawing.Size(130, 25)
        Me.HsRightEdge.TabIndex = 124
        Me.HsRightEdge.Value = 36
        '
        'BuFormatSet
        '
        Me.BuFormatSet.Location = New System.Drawing.Point(311, 2)
        Me.BuFormatSet.Name = "BuFormatSet"
        Me.BuFormatSet.Size = New System.Drawing.Size(34, 21)
        Me.BuFormatSet.TabIndex = 123
        Me.BuFormatSet.Text = "Ok"
        Me.BuFormatSet.UseVisualStyleBackColor = True
        '
        'LaXedgeSetRes
        '
        Me.LaXedgeSetRes.AutoSize = True
        Me.LaXedgeSetRes.ForeColor = System.Drawing.Color.White
        Me.LaXedgeSetRes.Location = New System.Drawing.Point(134, 6)
        Me.LaXedgeSetRes.Name = "LaXedgeSetRes"
        Me.LaXedgeSetRes.Size = New System.Drawing.Size(31, 13)
        Me.LaXedgeSetRes.TabIndex = 105
        Me.LaXedgeSetRes.Text = "1920"
        Me.LaXedgeSetRes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VsYtrim
        '
        Me.VsYtrim.LargeChange = 1
        Me.VsYtrim.Location = New System.Drawing.Point(4, 116)
        Me.VsYtrim.Maximum = 500
        Me.VsYtrim.Name = "VsYtrim"
        Me.VsYtrim.Size = New System.Drawing.Size(17, 120)
        Me.VsYtrim.TabIndex = 125
        Me.VsYtrim.Value = 250
        '
        'DirectorySearcher1
        '
        Me.DirectorySearcher1.ClientTimeout = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerPageTimeLimit = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerTimeLimit = System.TimeSpan.Parse("-00:00:01")
        '
        'USBcamForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(506, 296)
        Me.Controls.Add(Me.laScramble)
        Me.Controls.Add(Me.VsYtrim)
        Me.Controls.Add(Me.PaXedgeAdjust)
        Me.Controls.Add(Me.paPictorMenuBar)
        Me.Controls.Add(Me.paCamera)
        Me.Controls.Add(Me.ToolStrip1)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "ADCLocation", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = My.MySettings.Default.ADCLocation
        Me.Name = "USBcamForm"
        Me.Text = "USBcamForm"
        Me.TopMost = True
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.paCamera.ResumeLayout(False)
        CType(Me.DebugPicture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxActiveUSB1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fab1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicCamDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.paPictorMenuBar.ResumeLayout(False)
        Me.paPictorMenuBar.PerformLayout()
        Me.PaXedgeAdjust.ResumeLayout(False)
        Me.PaXedgeAdjust.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Mag025 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Mag050 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Mag075 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Mag100 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Mag125 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Mag150 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Mag200 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Mag250 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Mag300 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
End Class
