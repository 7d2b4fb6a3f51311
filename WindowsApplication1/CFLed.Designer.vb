Partial Class CFLed
    Inherits System.Windows.Forms.Form

    Friend WithEvents buCMprofile1 As System.Windows.Forms.Button
    Friend WithEvents RecTim As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSplitButton3 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripComboBox3 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TmrUnload As System.Windows.Forms.Timer
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Tim300ms As System.Windows.Forms.Timer
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents GBPCtimer As System.Windows.Forms.Timer
    Friend WithEvents laGBPC As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip4 As System.Windows.Forms.StatusStrip
    Friend WithEvents TSSLaTimeCode As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSSLaFeetMeters As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSSLaFeetMeter As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel10 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSSLaFilmType As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSSLaFramesRecorded As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel11 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSSLaDebug1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel12 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TSSLaEmbFrmCnt As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SSTLaMissingFrames As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TsLabPerf As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RenameTimer As System.Windows.Forms.Timer
    Friend WithEvents EndSaveTimer As System.Windows.Forms.Timer
    Friend WithEvents NUDcores As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents FormUpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents PaDiag As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents LaTakTorque As System.Windows.Forms.Label
    Friend WithEvents NudTakTorque As System.Windows.Forms.NumericUpDown
    Friend WithEvents laTakupStrainGauge As System.Windows.Forms.Label
    Friend WithEvents laTakeupMotor As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents LaSupTorque As System.Windows.Forms.Label
    Friend WithEvents NudSupTorque As System.Windows.Forms.NumericUpDown
    Friend WithEvents laSupplyStrainGauge As System.Windows.Forms.Label
    Friend WithEvents laSupplyMotor As System.Windows.Forms.Label
    Friend WithEvents PaDiagnostics As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ILtransportbuttons As System.Windows.Forms.ImageList
    Friend WithEvents RcMasterLED As WindowsApplication1.RotaryControl2
    Friend WithEvents RcBlueLED As WindowsApplication1.RotaryControl2
    Friend WithEvents RcGreenLED As WindowsApplication1.RotaryControl2
    Friend WithEvents RcRedLED As WindowsApplication1.RotaryControl2
    Friend WithEvents RcGammaMaster As WindowsApplication1.RotaryControl2

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PaDiagnostics = New System.Windows.Forms.Panel()
        Me.PaDiag = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.NudSupTorque = New System.Windows.Forms.NumericUpDown()
        Me.LaSupTorque = New System.Windows.Forms.Label()
        Me.laSupplyStrainGauge = New System.Windows.Forms.Label()
        Me.laSupplyMotor = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.NudTakTorque = New System.Windows.Forms.NumericUpDown()
        Me.LaTakTorque = New System.Windows.Forms.Label()
        Me.laTakupStrainGauge = New System.Windows.Forms.Label()
        Me.laTakeupMotor = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.LaCapstPercent = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.LaDir = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.LaSS = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.LaTransportState = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.LaSGs0 = New System.Windows.Forms.Label()
        Me.LaSGs300 = New System.Windows.Forms.Label()
        Me.LaSGs800 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.LaSGt0 = New System.Windows.Forms.Label()
        Me.LaSGt300 = New System.Windows.Forms.Label()
        Me.LaSGt800 = New System.Windows.Forms.Label()
        Me.LaCapstanPWM = New System.Windows.Forms.Label()
        Me.LaSupplyTrim = New System.Windows.Forms.Label()
        Me.LaTakeupTrim = New System.Windows.Forms.Label()
        Me.LaSupplyTargetTorque = New System.Windows.Forms.Label()
        Me.LaTakeupTargetTorque = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.LaSGsLiveRead = New System.Windows.Forms.Label()
        Me.LaSGtLiveRead = New System.Windows.Forms.Label()
        Me.laSupplyStrainGaugeN = New System.Windows.Forms.Label()
        Me.laTakupStrainGaugeN = New System.Windows.Forms.Label()
        Me.paLEDDiag = New System.Windows.Forms.Panel()
        Me.chkRedOn = New System.Windows.Forms.CheckBox()
        Me.chkGreenOn = New System.Windows.Forms.CheckBox()
        Me.chkBlueOn = New System.Windows.Forms.CheckBox()
        Me.chRGBlock = New System.Windows.Forms.CheckBox()
        Me.chMonoRGBlock = New System.Windows.Forms.CheckBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.LaRedSense = New System.Windows.Forms.Label()
        Me.LaGreenSense = New System.Windows.Forms.Label()
        Me.LaBlueSense = New System.Windows.Forms.Label()
        Me.LaRedPot = New System.Windows.Forms.Label()
        Me.LaGreenPot = New System.Windows.Forms.Label()
        Me.LaBluePot = New System.Windows.Forms.Label()
        Me.LaDAC6 = New System.Windows.Forms.Label()
        Me.LaTrigPk = New System.Windows.Forms.Label()
        Me.LaTrigNow = New System.Windows.Forms.Label()
        Me.PbTriggerLevel = New System.Windows.Forms.ProgressBar()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.HsSliceLevel = New System.Windows.Forms.HScrollBar()
        Me.LaSliceLevel = New System.Windows.Forms.Label()
        Me.PaAudioDiag = New System.Windows.Forms.Panel()
        Me.paAudioLog = New System.Windows.Forms.Panel()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.rbVerbose1 = New System.Windows.Forms.RadioButton()
        Me.rbVerbose2 = New System.Windows.Forms.RadioButton()
        Me.rbVerbose3 = New System.Windows.Forms.RadioButton()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.laCorrectorStatus = New System.Windows.Forms.Label()
        Me.laValidity = New System.Windows.Forms.Label()
        Me.paPictorMiscDiag = New System.Windows.Forms.Panel()
        Me.cbFindSprocket = New System.Windows.Forms.CheckBox()
        Me.cbShowAreas = New System.Windows.Forms.CheckBox()
        Me.cbDoCrop = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.cbCuda = New System.Windows.Forms.CheckBox()
        Me.cbAllowDelaySave = New System.Windows.Forms.CheckBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.hsPixelSlice = New System.Windows.Forms.HScrollBar()
        Me.laPixelSlice = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CbSendDAQ = New System.Windows.Forms.CheckBox()
        Me.LaErrorState = New System.Windows.Forms.Label()
        Me.LaSpeedFlag = New System.Windows.Forms.Label()
        Me.LaState = New System.Windows.Forms.Label()
        Me.laISP = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.NUDcores = New System.Windows.Forms.NumericUpDown()
        Me.LaCores = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.LaMLMfps = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.laDetectedVersion = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.laGBPC = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.PbC2DUSBactive = New System.Windows.Forms.ProgressBar()
        Me.buSprktSaveToNVM = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.panVectParade = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.RgbParadeClass1 = New WindowsApplication1.RGBParadeClass()
        Me.VectorScopeClass1 = New WindowsApplication1.VectorScopeClass()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.hsParadeGamma = New System.Windows.Forms.HScrollBar()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.hsVectorScale = New System.Windows.Forms.HScrollBar()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.HScrollBar2 = New System.Windows.Forms.HScrollBar()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.HScrollBar3 = New System.Windows.Forms.HScrollBar()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.HScrollBar4 = New System.Windows.Forms.HScrollBar()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.HScrollBar7 = New System.Windows.Forms.HScrollBar()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.HScrollBar8 = New System.Windows.Forms.HScrollBar()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.picLUTgraph = New System.Windows.Forms.PictureBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.CmControl1 = New WindowsApplication1.CMControl()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkSetColour = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.buCMprofile1 = New System.Windows.Forms.Button()
        Me.buCMreset = New System.Windows.Forms.Button()
        Me.PaTransport = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FilmReelSupply = New WindowsApplication1.FilmReel()
        Me.FilmReelTakeup = New WindowsApplication1.FilmReel()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.RcFPS = New WindowsApplication1.RotaryControl2()
        Me.ObFrwd = New WindowsApplication1.OvalButton()
        Me.ObRevPlay = New WindowsApplication1.OvalButton()
        Me.ObStop = New WindowsApplication1.OvalButton()
        Me.ObPause = New WindowsApplication1.OvalButton()
        Me.ObFwdPlay = New WindowsApplication1.OvalButton()
        Me.ObFfwd = New WindowsApplication1.OvalButton()
        Me.ObRecord = New WindowsApplication1.OvalButton()
        Me.LaRecordAudio = New System.Windows.Forms.Label()
        Me.OsRecordAudio = New WindowsApplication1.OptionSwitch()
        Me.ObR8 = New WindowsApplication1.OvalButton()
        Me.ObS8 = New WindowsApplication1.OvalButton()
        Me.Ob95 = New WindowsApplication1.OvalButton()
        Me.Ob16 = New WindowsApplication1.OvalButton()
        Me.LaR2R = New System.Windows.Forms.Label()
        Me.OsAllowR2R = New WindowsApplication1.OptionSwitch()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.HsCaptsanTrim = New System.Windows.Forms.HScrollBar()
        Me.LaCapTrim = New System.Windows.Forms.Label()
        Me.BuTransportMenu = New System.Windows.Forms.Button()
        Me.PaSaveOptions = New System.Windows.Forms.Panel()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TbDirectory = New System.Windows.Forms.TextBox()
        Me.ObDirectory = New WindowsApplication1.OvalButton()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TbFilename = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.LaFileIndex = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.CbFileSuffix = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.CbFPSstamp = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.BuSaveMenu = New System.Windows.Forms.Button()
        Me.PaPictorAudioControls = New System.Windows.Forms.Panel()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.RcRecLevelLeft = New WindowsApplication1.RotaryControl3()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.RcRecLevelRight = New WindowsApplication1.RotaryControl3()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.RcRecordMode = New WindowsApplication1.RotaryControl3()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.RcDelay = New WindowsApplication1.RotaryControl3()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RcRedLED = New WindowsApplication1.RotaryControl2()
        Me.RcGreenLED = New WindowsApplication1.RotaryControl2()
        Me.RcBlueLED = New WindowsApplication1.RotaryControl2()
        Me.RcMasterLED = New WindowsApplication1.RotaryControl2()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.OsAutoExposure = New WindowsApplication1.OptionSwitch()
        Me.BuLEDmenu = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RcGammaRed = New WindowsApplication1.RotaryControl2()
        Me.RcGammaGreen = New WindowsApplication1.RotaryControl2()
        Me.RcGammaBlue = New WindowsApplication1.RotaryControl2()
        Me.RcGammaMaster = New WindowsApplication1.RotaryControl2()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.OsBlackLevelStretch = New WindowsApplication1.OptionSwitch()
        Me.BuGammaMenu = New System.Windows.Forms.Button()
        Me.paPictorMinorControls = New System.Windows.Forms.Panel()
        Me.RcTension = New WindowsApplication1.RotaryControl3()
        Me.RcFocusAid = New WindowsApplication1.RotaryControl3()
        Me.RcPreview = New WindowsApplication1.RotaryControl3()
        Me.rcSprocketFrameShift = New WindowsApplication1.RotaryControl3()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.obStabVertical = New WindowsApplication1.OvalButton()
        Me.obStabHorizontal = New WindowsApplication1.OvalButton()
        Me.buStabilisationMenu = New System.Windows.Forms.Button()
        Me.laSteadyFrame = New System.Windows.Forms.Label()
        Me.PaHisto = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.HcHistogram = New WindowsApplication1.HistoClass()
        Me.cbALAverage = New System.Windows.Forms.CheckBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.OsLog = New WindowsApplication1.OptionSwitch()
        Me.ButHistoMenu = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.OsFocusCentre = New WindowsApplication1.OptionSwitch()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.OsShowFocusBox = New WindowsApplication1.OptionSwitch()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.OsShowFocusPicture = New WindowsApplication1.OptionSwitch()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.OsRGB_Lock = New WindowsApplication1.OptionSwitch()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.OptionSwitch2 = New WindowsApplication1.OptionSwitch()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.OsRoberts = New WindowsApplication1.OptionSwitch()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSplitButton3 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripComboBox3 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusStrip3 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Capframecount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.trigframecount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Framedrop = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip4 = New System.Windows.Forms.StatusStrip()
        Me.TSSLaTimeCode = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSLaFeetMeters = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSLaFeetMeter = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel10 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSLaFilmType = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel11 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSLaFramesRecorded = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel12 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSLaEmbFrmCnt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SSTLaMissingFrames = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSSLaDebug1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TsLabPerf = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TsC2Dversion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsLabLicenceDays = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsCamFPS = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TsStatuslabelInfoButton = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.NoIdleTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tiWake = New System.Windows.Forms.Timer(Me.components)
        Me.RecTim = New System.Windows.Forms.Timer(Me.components)
        Me.TmrUnload = New System.Windows.Forms.Timer(Me.components)
        Me.Tim300ms = New System.Windows.Forms.Timer(Me.components)
        Me.GBPCtimer = New System.Windows.Forms.Timer(Me.components)
        Me.RenameTimer = New System.Windows.Forms.Timer(Me.components)
        Me.EndSaveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FormUpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.DelayTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TimAudioRotaryDelay = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ILtransportbuttons = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Process1 = New System.Diagnostics.Process()
        Me.PaDiagnostics.SuspendLayout()
        Me.PaDiag.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.NudSupTorque, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.NudTakTorque, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.paLEDDiag.SuspendLayout()
        Me.PaAudioDiag.SuspendLayout()
        Me.paAudioLog.SuspendLayout()
        Me.paPictorMiscDiag.SuspendLayout()
        CType(Me.NUDcores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panVectParade.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.picLUTgraph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.PaTransport.SuspendLayout()
        CType(Me.OsRecordAudio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OsAllowR2R, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PaSaveOptions.SuspendLayout()
        Me.PaPictorAudioControls.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.OsAutoExposure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.OsBlackLevelStretch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.paPictorMinorControls.SuspendLayout()
        Me.PaHisto.SuspendLayout()
        CType(Me.OsLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.OsFocusCentre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OsShowFocusBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OsShowFocusPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OsRGB_Lock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OptionSwitch2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.OsRoberts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip3.SuspendLayout()
        Me.StatusStrip4.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PaDiagnostics
        '
        Me.PaDiagnostics.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.PaDiagnostics.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PaDiagnostics.Controls.Add(Me.PaDiag)
        Me.PaDiagnostics.Controls.Add(Me.Panel8)
        Me.PaDiagnostics.Controls.Add(Me.paLEDDiag)
        Me.PaDiagnostics.Controls.Add(Me.PaAudioDiag)
        Me.PaDiagnostics.Controls.Add(Me.paPictorMiscDiag)
        Me.PaDiagnostics.Location = New System.Drawing.Point(4, 29)
        Me.PaDiagnostics.Name = "PaDiagnostics"
        Me.PaDiagnostics.Size = New System.Drawing.Size(1252, 412)
        Me.PaDiagnostics.TabIndex = 0
        Me.PaDiagnostics.Visible = False
        '
        'PaDiag
        '
        Me.PaDiag.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.PaDiag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PaDiag.Controls.Add(Me.GroupBox4)
        Me.PaDiag.Controls.Add(Me.GroupBox5)
        Me.PaDiag.Controls.Add(Me.GroupBox1)
        Me.PaDiag.Controls.Add(Me.LaCapstanPWM)
        Me.PaDiag.Controls.Add(Me.LaSupplyTrim)
        Me.PaDiag.Controls.Add(Me.LaTakeupTrim)
        Me.PaDiag.Controls.Add(Me.LaSupplyTargetTorque)
        Me.PaDiag.Controls.Add(Me.LaTakeupTargetTorque)
        Me.PaDiag.Location = New System.Drawing.Point(4, 4)
        Me.PaDiag.Name = "PaDiag"
        Me.PaDiag.Size = New System.Drawing.Size(420, 330)
        Me.PaDiag.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.NudSupTorque)
        Me.GroupBox4.Controls.Add(Me.LaSupTorque)
        Me.GroupBox4.Controls.Add(Me.laSupplyStrainGauge)
        Me.GroupBox4.Controls.Add(Me.laSupplyMotor)
        Me.GroupBox4.ForeColor = System.Drawing.Color.White
        Me.GroupBox4.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(200, 98)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.Text = "Supply reel"
        '
        'NudSupTorque
        '
        Me.NudSupTorque.Location = New System.Drawing.Point(10, 20)
        Me.NudSupTorque.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.NudSupTorque.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NudSupTorque.Name = "NudSupTorque"
        Me.NudSupTorque.Size = New System.Drawing.Size(56, 20)
        Me.NudSupTorque.TabIndex = 0
        Me.NudSupTorque.Value = New Decimal(New Integer() {35, 0, 0, 0})
        Me.ToolTip1.SetToolTip(Me.NudSupTorque, "Supply torque set point (tenths)")
        '
        'LaSupTorque
        '
        Me.LaSupTorque.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaSupTorque.ForeColor = System.Drawing.Color.White
        Me.LaSupTorque.Location = New System.Drawing.Point(74, 21)
        Me.LaSupTorque.Name = "LaSupTorque"
        Me.LaSupTorque.Size = New System.Drawing.Size(60, 18)
        Me.LaSupTorque.TabIndex = 1
        Me.LaSupTorque.Text = "0"
        Me.LaSupTorque.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.LaSupTorque, "Supply target in strain-gauge counts")
        '
        'laSupplyStrainGauge
        '
        Me.laSupplyStrainGauge.AutoSize = True
        Me.laSupplyStrainGauge.ForeColor = System.Drawing.Color.White
        Me.laSupplyStrainGauge.Location = New System.Drawing.Point(10, 50)
        Me.laSupplyStrainGauge.Name = "laSupplyStrainGauge"
        Me.laSupplyStrainGauge.Size = New System.Drawing.Size(88, 13)
        Me.laSupplyStrainGauge.TabIndex = 2
        Me.laSupplyStrainGauge.Text = "Strain gauge: 0"
        '
        'laSupplyMotor
        '
        Me.laSupplyMotor.AutoSize = True
        Me.laSupplyMotor.ForeColor = System.Drawing.Color.White
        Me.laSupplyMotor.Location = New System.Drawing.Point(10, 72)
        Me.laSupplyMotor.Name = "laSupplyMotor"
        Me.laSupplyMotor.Size = New System.Drawing.Size(48, 13)
        Me.laSupplyMotor.TabIndex = 3
        Me.laSupplyMotor.Text = "Motor: 0"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.NudTakTorque)
        Me.GroupBox5.Controls.Add(Me.LaTakTorque)
        Me.GroupBox5.Controls.Add(Me.laTakupStrainGauge)
        Me.GroupBox5.Controls.Add(Me.laTakeupMotor)
        Me.GroupBox5.ForeColor = System.Drawing.Color.White
        Me.GroupBox5.Location = New System.Drawing.Point(212, 4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(200, 98)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.Text = "Take-up reel"
        '
        'NudTakTorque
        '
        Me.NudTakTorque.Location = New System.Drawing.Point(10, 20)
        Me.NudTakTorque.Maximum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.NudTakTorque.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NudTakTorque.Name = "NudTakTorque"
        Me.NudTakTorque.Size = New System.Drawing.Size(56, 20)
        Me.NudTakTorque.TabIndex = 0
        Me.NudTakTorque.Value = New Decimal(New Integer() {35, 0, 0, 0})
        Me.ToolTip1.SetToolTip(Me.NudTakTorque, "Take-up torque set point (tenths)")
        '
        'LaTakTorque
        '
        Me.LaTakTorque.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaTakTorque.ForeColor = System.Drawing.Color.White
        Me.LaTakTorque.Location = New System.Drawing.Point(74, 21)
        Me.LaTakTorque.Name = "LaTakTorque"
        Me.LaTakTorque.Size = New System.Drawing.Size(60, 18)
        Me.LaTakTorque.TabIndex = 1
        Me.LaTakTorque.Text = "0"
        Me.LaTakTorque.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.LaTakTorque, "Take-up target in strain-gauge counts")
        '
        'laTakupStrainGauge
        '
        Me.laTakupStrainGauge.AutoSize = True
        Me.laTakupStrainGauge.ForeColor = System.Drawing.Color.White
        Me.laTakupStrainGauge.Location = New System.Drawing.Point(10, 50)
        Me.laTakupStrainGauge.Name = "laTakupStrainGauge"
        Me.laTakupStrainGauge.Size = New System.Drawing.Size(88, 13)
        Me.laTakupStrainGauge.TabIndex = 2
        Me.laTakupStrainGauge.Text = "Strain gauge: 0"
        '
        'laTakeupMotor
        '
        Me.laTakeupMotor.AutoSize = True
        Me.laTakeupMotor.ForeColor = System.Drawing.Color.White
        Me.laTakeupMotor.Location = New System.Drawing.Point(10, 72)
        Me.laTakeupMotor.Name = "laTakeupMotor"
        Me.laTakeupMotor.Size = New System.Drawing.Size(48, 13)
        Me.laTakeupMotor.TabIndex = 3
        Me.laTakeupMotor.Text = "Motor: 0"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.LaCapstPercent)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.LaDir)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.LaSS)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.LaTransportState)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.LaSGs0)
        Me.GroupBox1.Controls.Add(Me.LaSGs300)
        Me.GroupBox1.Controls.Add(Me.LaSGs800)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.LaSGt0)
        Me.GroupBox1.Controls.Add(Me.LaSGt300)
        Me.GroupBox1.Controls.Add(Me.LaSGt800)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(6, 108)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(406, 140)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.Text = "Capstan and strain-gauge calibration"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.Color.White
        Me.Label36.Location = New System.Drawing.Point(10, 22)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(60, 13)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Capstan %:"
        '
        'LaCapstPercent
        '
        Me.LaCapstPercent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaCapstPercent.ForeColor = System.Drawing.Color.White
        Me.LaCapstPercent.Location = New System.Drawing.Point(100, 19)
        Me.LaCapstPercent.Name = "LaCapstPercent"
        Me.LaCapstPercent.Size = New System.Drawing.Size(60, 18)
        Me.LaCapstPercent.TabIndex = 1
        Me.LaCapstPercent.Text = "0"
        Me.LaCapstPercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.White
        Me.Label37.Location = New System.Drawing.Point(200, 22)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(60, 13)
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "Direction:"
        '
        'LaDir
        '
        Me.LaDir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaDir.ForeColor = System.Drawing.Color.White
        Me.LaDir.Location = New System.Drawing.Point(290, 19)
        Me.LaDir.Name = "LaDir"
        Me.LaDir.Size = New System.Drawing.Size(60, 18)
        Me.LaDir.TabIndex = 3
        Me.LaDir.Text = "-"
        Me.LaDir.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(10, 48)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(65, 13)
        Me.Label38.TabIndex = 4
        Me.Label38.Text = "Start/stop:"
        '
        'LaSS
        '
        Me.LaSS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaSS.ForeColor = System.Drawing.Color.White
        Me.LaSS.Location = New System.Drawing.Point(100, 45)
        Me.LaSS.Name = "LaSS"
        Me.LaSS.Size = New System.Drawing.Size(60, 18)
        Me.LaSS.TabIndex = 5
        Me.LaSS.Text = "-"
        Me.LaSS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(200, 48)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(37, 13)
        Me.Label39.TabIndex = 6
        Me.Label39.Text = "State:"
        '
        'LaTransportState
        '
        Me.LaTransportState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaTransportState.ForeColor = System.Drawing.Color.White
        Me.LaTransportState.Location = New System.Drawing.Point(290, 45)
        Me.LaTransportState.Name = "LaTransportState"
        Me.LaTransportState.Size = New System.Drawing.Size(100, 18)
        Me.LaTransportState.TabIndex = 7
        Me.LaTransportState.Text = "-"
        Me.LaTransportState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.ForeColor = System.Drawing.Color.White
        Me.Label40.Location = New System.Drawing.Point(10, 82)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(88, 13)
        Me.Label40.TabIndex = 8
        Me.Label40.Text = "Supply 0/3/8 N:"
        '
        'LaSGs0
        '
        Me.LaSGs0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaSGs0.ForeColor = System.Drawing.Color.White
        Me.LaSGs0.Location = New System.Drawing.Point(130, 79)
        Me.LaSGs0.Name = "LaSGs0"
        Me.LaSGs0.Size = New System.Drawing.Size(60, 18)
        Me.LaSGs0.TabIndex = 9
        Me.LaSGs0.Text = "0"
        Me.LaSGs0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LaSGs300
        '
        Me.LaSGs300.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaSGs300.ForeColor = System.Drawing.Color.White
        Me.LaSGs300.Location = New System.Drawing.Point(200, 79)
        Me.LaSGs300.Name = "LaSGs300"
        Me.LaSGs300.Size = New System.Drawing.Size(60, 18)
        Me.LaSGs300.TabIndex = 10
        Me.LaSGs300.Text = "0"
        Me.LaSGs300.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LaSGs800
        '
        Me.LaSGs800.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaSGs800.ForeColor = System.Drawing.Color.White
        Me.LaSGs800.Location = New System.Drawing.Point(270, 79)
        Me.LaSGs800.Name = "LaSGs800"
        Me.LaSGs800.Size = New System.Drawing.Size(60, 18)
        Me.LaSGs800.TabIndex = 11
        Me.LaSGs800.Text = "0"
        Me.LaSGs800.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.ForeColor = System.Drawing.Color.White
        Me.Label41.Location = New System.Drawing.Point(10, 108)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(93, 13)
        Me.Label41.TabIndex = 12
        Me.Label41.Text = "Take-up 0/3/8 N:"
        '
        'LaSGt0
        '
        Me.LaSGt0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaSGt0.ForeColor = System.Drawing.Color.White
        Me.LaSGt0.Location = New System.Drawing.Point(130, 105)
        Me.LaSGt0.Name = "LaSGt0"
        Me.LaSGt0.Size = New System.Drawing.Size(60, 18)
        Me.LaSGt0.TabIndex = 13
        Me.LaSGt0.Text = "0"
        Me.LaSGt0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LaSGt300
        '
        Me.LaSGt300.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaSGt300.ForeColor = System.Drawing.Color.White
        Me.LaSGt300.Location = New System.Drawing.Point(200, 105)
        Me.LaSGt300.Name = "LaSGt300"
        Me.LaSGt300.Size = New System.Drawing.Size(60, 18)
        Me.LaSGt300.TabIndex = 14
        Me.LaSGt300.Text = "0"
        Me.LaSGt300.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LaSGt800
        '
        Me.LaSGt800.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaSGt800.ForeColor = System.Drawing.Color.White
        Me.LaSGt800.Location = New System.Drawing.Point(270, 105)
        Me.LaSGt800.Name = "LaSGt800"
        Me.LaSGt800.Size = New System.Drawing.Size(60, 18)
        Me.LaSGt800.TabIndex = 15
        Me.LaSGt800.Text = "0"
        Me.LaSGt800.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LaCapstanPWM
        '
        Me.LaCapstanPWM.AutoSize = True
        Me.LaCapstanPWM.ForeColor = System.Drawing.Color.White
        Me.LaCapstanPWM.Location = New System.Drawing.Point(10, 258)
        Me.LaCapstanPWM.Name = "LaCapstanPWM"
        Me.LaCapstanPWM.Size = New System.Drawing.Size(82, 13)
        Me.LaCapstanPWM.TabIndex = 3
        Me.LaCapstanPWM.Text = "Capstan PWM: 0"
        '
        'LaSupplyTrim
        '
        Me.LaSupplyTrim.AutoSize = True
        Me.LaSupplyTrim.ForeColor = System.Drawing.Color.White
        Me.LaSupplyTrim.Location = New System.Drawing.Point(10, 280)
        Me.LaSupplyTrim.Name = "LaSupplyTrim"
        Me.LaSupplyTrim.Size = New System.Drawing.Size(82, 13)
        Me.LaSupplyTrim.TabIndex = 4
        Me.LaSupplyTrim.Text = "Supply trim: 0"
        '
        'LaTakeupTrim
        '
        Me.LaTakeupTrim.AutoSize = True
        Me.LaTakeupTrim.ForeColor = System.Drawing.Color.White
        Me.LaTakeupTrim.Location = New System.Drawing.Point(218, 280)
        Me.LaTakeupTrim.Name = "LaTakeupTrim"
        Me.LaTakeupTrim.Size = New System.Drawing.Size(88, 13)
        Me.LaTakeupTrim.TabIndex = 5
        Me.LaTakeupTrim.Text = "Take-up trim: 0"
        '
        'LaSupplyTargetTorque
        '
        Me.LaSupplyTargetTorque.AutoSize = True
        Me.LaSupplyTargetTorque.ForeColor = System.Drawing.Color.White
        Me.LaSupplyTargetTorque.Location = New System.Drawing.Point(10, 302)
        Me.LaSupplyTargetTorque.Name = "LaSupplyTargetTorque"
        Me.LaSupplyTargetTorque.Size = New System.Drawing.Size(93, 13)
        Me.LaSupplyTargetTorque.TabIndex = 6
        Me.LaSupplyTargetTorque.Text = "Supply target: 0"
        '
        'LaTakeupTargetTorque
        '
        Me.LaTakeupTargetTorque.AutoSize = True
        Me.LaTakeupTargetTorque.ForeColor = System.Drawing.Color.White
        Me.LaTakeupTargetTorque.Location = New System.Drawing.Point(218, 302)
        Me.LaTakeupTargetTorque.Name = "LaTakeupTargetTorque"
        Me.LaTakeupTargetTorque.Size = New System.Drawing.Size(99, 13)
        Me.LaTakeupTargetTorque.TabIndex = 7
        Me.LaTakeupTargetTorque.Text = "Take-up target: 0"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.LaSGsLiveRead)
        Me.Panel8.Controls.Add(Me.LaSGtLiveRead)
        Me.Panel8.Controls.Add(Me.laSupplyStrainGaugeN)
        Me.Panel8.Controls.Add(Me.laTakupStrainGaugeN)
        Me.Panel8.Location = New System.Drawing.Point(4, 338)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(420, 66)
        Me.Panel8.TabIndex = 1
        '
        'LaSGsLiveRead
        '
        Me.LaSGsLiveRead.AutoSize = True
        Me.LaSGsLiveRead.ForeColor = System.Drawing.Color.White
        Me.LaSGsLiveRead.Location = New System.Drawing.Point(10, 8)
        Me.LaSGsLiveRead.Name = "LaSGsLiveRead"
        Me.LaSGsLiveRead.Size = New System.Drawing.Size(116, 13)
        Me.LaSGsLiveRead.TabIndex = 0
        Me.LaSGsLiveRead.Text = "Supply gauge live: 0"
        '
        'LaSGtLiveRead
        '
        Me.LaSGtLiveRead.AutoSize = True
        Me.LaSGtLiveRead.ForeColor = System.Drawing.Color.White
        Me.LaSGtLiveRead.Location = New System.Drawing.Point(218, 8)
        Me.LaSGtLiveRead.Name = "LaSGtLiveRead"
        Me.LaSGtLiveRead.Size = New System.Drawing.Size(121, 13)
        Me.LaSGtLiveRead.TabIndex = 1
        Me.LaSGtLiveRead.Text = "Take-up gauge live: 0"
        '
        'laSupplyStrainGaugeN
        '
        Me.laSupplyStrainGaugeN.AutoSize = True
        Me.laSupplyStrainGaugeN.ForeColor = System.Drawing.Color.White
        Me.laSupplyStrainGaugeN.Location = New System.Drawing.Point(10, 36)
        Me.laSupplyStrainGaugeN.Name = "laSupplyStrainGaugeN"
        Me.laSupplyStrainGaugeN.Size = New System.Drawing.Size(65, 13)
        Me.laSupplyStrainGaugeN.TabIndex = 2
        Me.laSupplyStrainGaugeN.Text = "Supply N: 0"
        '
        'laTakupStrainGaugeN
        '
        Me.laTakupStrainGaugeN.AutoSize = True
        Me.laTakupStrainGaugeN.ForeColor = System.Drawing.Color.White
        Me.laTakupStrainGaugeN.Location = New System.Drawing.Point(218, 36)
        Me.laTakupStrainGaugeN.Name = "laTakupStrainGaugeN"
        Me.laTakupStrainGaugeN.Size = New System.Drawing.Size(71, 13)
        Me.laTakupStrainGaugeN.TabIndex = 3
        Me.laTakupStrainGaugeN.Text = "Take-up N: 0"
        '
        'paLEDDiag
        '
        Me.paLEDDiag.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.paLEDDiag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paLEDDiag.Controls.Add(Me.chkRedOn)
        Me.paLEDDiag.Controls.Add(Me.chkGreenOn)
        Me.paLEDDiag.Controls.Add(Me.chkBlueOn)
        Me.paLEDDiag.Controls.Add(Me.chRGBlock)
        Me.paLEDDiag.Controls.Add(Me.chMonoRGBlock)
        Me.paLEDDiag.Controls.Add(Me.Button7)
        Me.paLEDDiag.Controls.Add(Me.Button8)
        Me.paLEDDiag.Controls.Add(Me.LaRedSense)
        Me.paLEDDiag.Controls.Add(Me.LaGreenSense)
        Me.paLEDDiag.Controls.Add(Me.LaBlueSense)
        Me.paLEDDiag.Controls.Add(Me.LaRedPot)
        Me.paLEDDiag.Controls.Add(Me.LaGreenPot)
        Me.paLEDDiag.Controls.Add(Me.LaBluePot)
        Me.paLEDDiag.Controls.Add(Me.LaDAC6)
        Me.paLEDDiag.Controls.Add(Me.LaTrigPk)
        Me.paLEDDiag.Controls.Add(Me.LaTrigNow)
        Me.paLEDDiag.Controls.Add(Me.PbTriggerLevel)
        Me.paLEDDiag.Controls.Add(Me.Label22)
        Me.paLEDDiag.Controls.Add(Me.HsSliceLevel)
        Me.paLEDDiag.Controls.Add(Me.LaSliceLevel)
        Me.paLEDDiag.Location = New System.Drawing.Point(428, 4)
        Me.paLEDDiag.Name = "paLEDDiag"
        Me.paLEDDiag.Size = New System.Drawing.Size(300, 400)
        Me.paLEDDiag.TabIndex = 2
        '
        'chkRedOn
        '
        Me.chkRedOn.AutoSize = True
        Me.chkRedOn.Checked = True
        Me.chkRedOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRedOn.ForeColor = System.Drawing.Color.White
        Me.chkRedOn.Location = New System.Drawing.Point(10, 8)
        Me.chkRedOn.Name = "chkRedOn"
        Me.chkRedOn.Size = New System.Drawing.Size(55, 17)
        Me.chkRedOn.TabIndex = 0
        Me.chkRedOn.Text = "Red on"
        Me.chkRedOn.UseVisualStyleBackColor = True
        '
        'chkGreenOn
        '
        Me.chkGreenOn.AutoSize = True
        Me.chkGreenOn.Checked = True
        Me.chkGreenOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGreenOn.ForeColor = System.Drawing.Color.White
        Me.chkGreenOn.Location = New System.Drawing.Point(100, 8)
        Me.chkGreenOn.Name = "chkGreenOn"
        Me.chkGreenOn.Size = New System.Drawing.Size(66, 17)
        Me.chkGreenOn.TabIndex = 1
        Me.chkGreenOn.Text = "Green on"
        Me.chkGreenOn.UseVisualStyleBackColor = True
        '
        'chkBlueOn
        '
        Me.chkBlueOn.AutoSize = True
        Me.chkBlueOn.Checked = True
        Me.chkBlueOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBlueOn.ForeColor = System.Drawing.Color.White
        Me.chkBlueOn.Location = New System.Drawing.Point(200, 8)
        Me.chkBlueOn.Name = "chkBlueOn"
        Me.chkBlueOn.Size = New System.Drawing.Size(61, 17)
        Me.chkBlueOn.TabIndex = 2
        Me.chkBlueOn.Text = "Blue on"
        Me.chkBlueOn.UseVisualStyleBackColor = True
        '
        'chRGBlock
        '
        Me.chRGBlock.AutoSize = True
        Me.chRGBlock.ForeColor = System.Drawing.Color.White
        Me.chRGBlock.Location = New System.Drawing.Point(10, 34)
        Me.chRGBlock.Name = "chRGBlock"
        Me.chRGBlock.Size = New System.Drawing.Size(66, 17)
        Me.chRGBlock.TabIndex = 3
        Me.chRGBlock.Text = "RGB lock"
        Me.chRGBlock.UseVisualStyleBackColor = True
        '
        'chMonoRGBlock
        '
        Me.chMonoRGBlock.AutoSize = True
        Me.chMonoRGBlock.ForeColor = System.Drawing.Color.White
        Me.chMonoRGBlock.Location = New System.Drawing.Point(100, 34)
        Me.chMonoRGBlock.Name = "chMonoRGBlock"
        Me.chMonoRGBlock.Size = New System.Drawing.Size(94, 17)
        Me.chMonoRGBlock.TabIndex = 4
        Me.chMonoRGBlock.Text = "Mono RGB lock"
        Me.chMonoRGBlock.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Location = New System.Drawing.Point(10, 62)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(130, 26)
        Me.Button7.TabIndex = 5
        Me.Button7.Text = "Read LED ADCs on"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.SystemColors.Control
        Me.Button8.ForeColor = System.Drawing.Color.Black
        Me.Button8.Location = New System.Drawing.Point(150, 62)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(130, 26)
        Me.Button8.TabIndex = 6
        Me.Button8.Text = "Read LED ADCs off"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'LaRedSense
        '
        Me.LaRedSense.AutoSize = True
        Me.LaRedSense.ForeColor = System.Drawing.Color.White
        Me.LaRedSense.Location = New System.Drawing.Point(10, 100)
        Me.LaRedSense.Name = "LaRedSense"
        Me.LaRedSense.Size = New System.Drawing.Size(71, 13)
        Me.LaRedSense.TabIndex = 7
        Me.LaRedSense.Text = "Red sense: 0"
        '
        'LaGreenSense
        '
        Me.LaGreenSense.AutoSize = True
        Me.LaGreenSense.ForeColor = System.Drawing.Color.White
        Me.LaGreenSense.Location = New System.Drawing.Point(10, 122)
        Me.LaGreenSense.Name = "LaGreenSense"
        Me.LaGreenSense.Size = New System.Drawing.Size(82, 13)
        Me.LaGreenSense.TabIndex = 8
        Me.LaGreenSense.Text = "Green sense: 0"
        '
        'LaBlueSense
        '
        Me.LaBlueSense.AutoSize = True
        Me.LaBlueSense.ForeColor = System.Drawing.Color.White
        Me.LaBlueSense.Location = New System.Drawing.Point(10, 144)
        Me.LaBlueSense.Name = "LaBlueSense"
        Me.LaBlueSense.Size = New System.Drawing.Size(76, 13)
        Me.LaBlueSense.TabIndex = 9
        Me.LaBlueSense.Text = "Blue sense: 0"
        '
        'LaRedPot
        '
        Me.LaRedPot.AutoSize = True
        Me.LaRedPot.ForeColor = System.Drawing.Color.White
        Me.LaRedPot.Location = New System.Drawing.Point(150, 100)
        Me.LaRedPot.Name = "LaRedPot"
        Me.LaRedPot.Size = New System.Drawing.Size(60, 13)
        Me.LaRedPot.TabIndex = 10
        Me.LaRedPot.Text = "Red pot: 0"
        '
        'LaGreenPot
        '
        Me.LaGreenPot.AutoSize = True
        Me.LaGreenPot.ForeColor = System.Drawing.Color.White
        Me.LaGreenPot.Location = New System.Drawing.Point(150, 122)
        Me.LaGreenPot.Name = "LaGreenPot"
        Me.LaGreenPot.Size = New System.Drawing.Size(71, 13)
        Me.LaGreenPot.TabIndex = 11
        Me.LaGreenPot.Text = "Green pot: 0"
        '
        'LaBluePot
        '
        Me.LaBluePot.AutoSize = True
        Me.LaBluePot.ForeColor = System.Drawing.Color.White
        Me.LaBluePot.Location = New System.Drawing.Point(150, 144)
        Me.LaBluePot.Name = "LaBluePot"
        Me.LaBluePot.Size = New System.Drawing.Size(65, 13)
        Me.LaBluePot.TabIndex = 12
        Me.LaBluePot.Text = "Blue pot: 0"
        '
        'LaDAC6
        '
        Me.LaDAC6.AutoSize = True
        Me.LaDAC6.ForeColor = System.Drawing.Color.White
        Me.LaDAC6.Location = New System.Drawing.Point(10, 174)
        Me.LaDAC6.Name = "LaDAC6"
        Me.LaDAC6.Size = New System.Drawing.Size(43, 13)
        Me.LaDAC6.TabIndex = 13
        Me.LaDAC6.Text = "DAC6: 0"
        '
        'LaTrigPk
        '
        Me.LaTrigPk.AutoSize = True
        Me.LaTrigPk.ForeColor = System.Drawing.Color.White
        Me.LaTrigPk.Location = New System.Drawing.Point(10, 196)
        Me.LaTrigPk.Name = "LaTrigPk"
        Me.LaTrigPk.Size = New System.Drawing.Size(88, 13)
        Me.LaTrigPk.TabIndex = 14
        Me.LaTrigPk.Text = "Trigger peak: 0"
        '
        'LaTrigNow
        '
        Me.LaTrigNow.AutoSize = True
        Me.LaTrigNow.ForeColor = System.Drawing.Color.White
        Me.LaTrigNow.Location = New System.Drawing.Point(150, 196)
        Me.LaTrigNow.Name = "LaTrigNow"
        Me.LaTrigNow.Size = New System.Drawing.Size(82, 13)
        Me.LaTrigNow.TabIndex = 15
        Me.LaTrigNow.Text = "Trigger now: 0"
        '
        'PbTriggerLevel
        '
        Me.PbTriggerLevel.Location = New System.Drawing.Point(10, 218)
        Me.PbTriggerLevel.Maximum = 1023
        Me.PbTriggerLevel.Name = "PbTriggerLevel"
        Me.PbTriggerLevel.Size = New System.Drawing.Size(276, 14)
        Me.PbTriggerLevel.TabIndex = 16
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(10, 246)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(71, 13)
        Me.Label22.TabIndex = 17
        Me.Label22.Text = "Laser slice:"
        '
        'HsSliceLevel
        '
        Me.HsSliceLevel.LargeChange = 10
        Me.HsSliceLevel.Location = New System.Drawing.Point(80, 244)
        Me.HsSliceLevel.Maximum = 509
        Me.HsSliceLevel.Minimum = 0
        Me.HsSliceLevel.Name = "HsSliceLevel"
        Me.HsSliceLevel.Size = New System.Drawing.Size(150, 17)
        Me.HsSliceLevel.SmallChange = 1
        Me.HsSliceLevel.TabIndex = 18
        Me.HsSliceLevel.Value = 200
        '
        'LaSliceLevel
        '
        Me.LaSliceLevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaSliceLevel.ForeColor = System.Drawing.Color.White
        Me.LaSliceLevel.Location = New System.Drawing.Point(236, 243)
        Me.LaSliceLevel.Name = "LaSliceLevel"
        Me.LaSliceLevel.Size = New System.Drawing.Size(50, 18)
        Me.LaSliceLevel.TabIndex = 19
        Me.LaSliceLevel.Text = "200"
        Me.LaSliceLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PaAudioDiag
        '
        Me.PaAudioDiag.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.PaAudioDiag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PaAudioDiag.Controls.Add(Me.paAudioLog)
        Me.PaAudioDiag.Controls.Add(Me.laCorrectorStatus)
        Me.PaAudioDiag.Controls.Add(Me.laValidity)
        Me.PaAudioDiag.Location = New System.Drawing.Point(732, 4)
        Me.PaAudioDiag.Name = "PaAudioDiag"
        Me.PaAudioDiag.Size = New System.Drawing.Size(514, 96)
        Me.PaAudioDiag.TabIndex = 3
        '
        'paAudioLog
        '
        Me.paAudioLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.paAudioLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paAudioLog.Controls.Add(Me.Label66)
        Me.paAudioLog.Controls.Add(Me.rbVerbose1)
        Me.paAudioLog.Controls.Add(Me.rbVerbose2)
        Me.paAudioLog.Controls.Add(Me.rbVerbose3)
        Me.paAudioLog.Controls.Add(Me.Label64)
        Me.paAudioLog.Location = New System.Drawing.Point(6, 6)
        Me.paAudioLog.Name = "paAudioLog"
        Me.paAudioLog.Size = New System.Drawing.Size(300, 82)
        Me.paAudioLog.TabIndex = 0
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.ForeColor = System.Drawing.Color.White
        Me.Label66.Location = New System.Drawing.Point(6, 6)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(76, 13)
        Me.Label66.TabIndex = 0
        Me.Label66.Text = "Corrector log"
        '
        'rbVerbose1
        '
        Me.rbVerbose1.AutoSize = True
        Me.rbVerbose1.Checked = True
        Me.rbVerbose1.ForeColor = System.Drawing.Color.White
        Me.rbVerbose1.Location = New System.Drawing.Point(6, 26)
        Me.rbVerbose1.Name = "rbVerbose1"
        Me.rbVerbose1.Size = New System.Drawing.Size(83, 17)
        Me.rbVerbose1.TabIndex = 1
        Me.rbVerbose1.TabStop = True
        Me.rbVerbose1.Text = "Errors only"
        Me.rbVerbose1.UseVisualStyleBackColor = True
        '
        'rbVerbose2
        '
        Me.rbVerbose2.AutoSize = True
        Me.rbVerbose2.ForeColor = System.Drawing.Color.White
        Me.rbVerbose2.Location = New System.Drawing.Point(100, 26)
        Me.rbVerbose2.Name = "rbVerbose2"
        Me.rbVerbose2.Size = New System.Drawing.Size(55, 17)
        Me.rbVerbose2.TabIndex = 2
        Me.rbVerbose2.Text = "Normal"
        Me.rbVerbose2.UseVisualStyleBackColor = True
        '
        'rbVerbose3
        '
        Me.rbVerbose3.AutoSize = True
        Me.rbVerbose3.ForeColor = System.Drawing.Color.White
        Me.rbVerbose3.Location = New System.Drawing.Point(190, 26)
        Me.rbVerbose3.Name = "rbVerbose3"
        Me.rbVerbose3.Size = New System.Drawing.Size(61, 17)
        Me.rbVerbose3.TabIndex = 3
        Me.rbVerbose3.Text = "Verbose"
        Me.rbVerbose3.UseVisualStyleBackColor = True
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.ForeColor = System.Drawing.Color.White
        Me.Label64.Location = New System.Drawing.Point(6, 56)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(216, 13)
        Me.Label64.TabIndex = 4
        Me.Label64.Text = "Log level of the sound-track corrector"
        '
        'laCorrectorStatus
        '
        Me.laCorrectorStatus.AutoSize = True
        Me.laCorrectorStatus.ForeColor = System.Drawing.Color.White
        Me.laCorrectorStatus.Location = New System.Drawing.Point(316, 12)
        Me.laCorrectorStatus.Name = "laCorrectorStatus"
        Me.laCorrectorStatus.Size = New System.Drawing.Size(127, 13)
        Me.laCorrectorStatus.TabIndex = 1
        Me.laCorrectorStatus.Text = "Corrector: not started"
        '
        'laValidity
        '
        Me.laValidity.AutoSize = True
        Me.laValidity.ForeColor = System.Drawing.Color.White
        Me.laValidity.Location = New System.Drawing.Point(316, 40)
        Me.laValidity.Name = "laValidity"
        Me.laValidity.Size = New System.Drawing.Size(116, 13)
        Me.laValidity.TabIndex = 2
        Me.laValidity.Text = "Sprocket validity: -"
        '
        'paPictorMiscDiag
        '
        Me.paPictorMiscDiag.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.paPictorMiscDiag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paPictorMiscDiag.Controls.Add(Me.cbFindSprocket)
        Me.paPictorMiscDiag.Controls.Add(Me.cbShowAreas)
        Me.paPictorMiscDiag.Controls.Add(Me.cbDoCrop)
        Me.paPictorMiscDiag.Controls.Add(Me.CheckBox1)
        Me.paPictorMiscDiag.Controls.Add(Me.cbCuda)
        Me.paPictorMiscDiag.Controls.Add(Me.cbAllowDelaySave)
        Me.paPictorMiscDiag.Controls.Add(Me.Label75)
        Me.paPictorMiscDiag.Controls.Add(Me.hsPixelSlice)
        Me.paPictorMiscDiag.Controls.Add(Me.laPixelSlice)
        Me.paPictorMiscDiag.Controls.Add(Me.Label63)
        Me.paPictorMiscDiag.Controls.Add(Me.ComboBox1)
        Me.paPictorMiscDiag.Controls.Add(Me.CbSendDAQ)
        Me.paPictorMiscDiag.Controls.Add(Me.LaErrorState)
        Me.paPictorMiscDiag.Controls.Add(Me.LaSpeedFlag)
        Me.paPictorMiscDiag.Controls.Add(Me.LaState)
        Me.paPictorMiscDiag.Controls.Add(Me.laISP)
        Me.paPictorMiscDiag.Controls.Add(Me.Label23)
        Me.paPictorMiscDiag.Controls.Add(Me.NUDcores)
        Me.paPictorMiscDiag.Controls.Add(Me.LaCores)
        Me.paPictorMiscDiag.Controls.Add(Me.Label47)
        Me.paPictorMiscDiag.Controls.Add(Me.LaMLMfps)
        Me.paPictorMiscDiag.Controls.Add(Me.Label51)
        Me.paPictorMiscDiag.Controls.Add(Me.laDetectedVersion)
        Me.paPictorMiscDiag.Controls.Add(Me.Label21)
        Me.paPictorMiscDiag.Controls.Add(Me.laGBPC)
        Me.paPictorMiscDiag.Controls.Add(Me.Label33)
        Me.paPictorMiscDiag.Controls.Add(Me.PbC2DUSBactive)
        Me.paPictorMiscDiag.Controls.Add(Me.buSprktSaveToNVM)
        Me.paPictorMiscDiag.Controls.Add(Me.Button3)
        Me.paPictorMiscDiag.Controls.Add(Me.CheckBox4)
        Me.paPictorMiscDiag.Controls.Add(Me.CheckBox5)
        Me.paPictorMiscDiag.Controls.Add(Me.CheckBox7)
        Me.paPictorMiscDiag.Location = New System.Drawing.Point(732, 104)
        Me.paPictorMiscDiag.Name = "paPictorMiscDiag"
        Me.paPictorMiscDiag.Size = New System.Drawing.Size(514, 300)
        Me.paPictorMiscDiag.TabIndex = 4
        '
        'cbFindSprocket
        '
        Me.cbFindSprocket.AutoSize = True
        Me.cbFindSprocket.Checked = True
        Me.cbFindSprocket.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbFindSprocket.ForeColor = System.Drawing.Color.White
        Me.cbFindSprocket.Location = New System.Drawing.Point(10, 8)
        Me.cbFindSprocket.Name = "cbFindSprocket"
        Me.cbFindSprocket.Size = New System.Drawing.Size(94, 17)
        Me.cbFindSprocket.TabIndex = 0
        Me.cbFindSprocket.Text = "Find sprocket"
        Me.cbFindSprocket.UseVisualStyleBackColor = True
        '
        'cbShowAreas
        '
        Me.cbShowAreas.AutoSize = True
        Me.cbShowAreas.Checked = True
        Me.cbShowAreas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbShowAreas.ForeColor = System.Drawing.Color.White
        Me.cbShowAreas.Location = New System.Drawing.Point(140, 8)
        Me.cbShowAreas.Name = "cbShowAreas"
        Me.cbShowAreas.Size = New System.Drawing.Size(117, 17)
        Me.cbShowAreas.TabIndex = 1
        Me.cbShowAreas.Text = "Show search areas"
        Me.cbShowAreas.UseVisualStyleBackColor = True
        '
        'cbDoCrop
        '
        Me.cbDoCrop.AutoSize = True
        Me.cbDoCrop.ForeColor = System.Drawing.Color.White
        Me.cbDoCrop.Location = New System.Drawing.Point(290, 8)
        Me.cbDoCrop.Name = "cbDoCrop"
        Me.cbDoCrop.Size = New System.Drawing.Size(44, 17)
        Me.cbDoCrop.TabIndex = 2
        Me.cbDoCrop.Text = "Crop"
        Me.cbDoCrop.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.ForeColor = System.Drawing.Color.White
        Me.CheckBox1.Location = New System.Drawing.Point(10, 32)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(139, 17)
        Me.CheckBox1.TabIndex = 3
        Me.CheckBox1.Text = "Show digital sprocket"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'cbCuda
        '
        Me.cbCuda.AutoSize = True
        Me.cbCuda.ForeColor = System.Drawing.Color.White
        Me.cbCuda.Location = New System.Drawing.Point(140, 32)
        Me.cbCuda.Name = "cbCuda"
        Me.cbCuda.Size = New System.Drawing.Size(106, 17)
        Me.cbCuda.TabIndex = 4
        Me.cbCuda.Text = "CUDA processing"
        Me.cbCuda.UseVisualStyleBackColor = True
        '
        'cbAllowDelaySave
        '
        Me.cbAllowDelaySave.AutoSize = True
        Me.cbAllowDelaySave.ForeColor = System.Drawing.Color.White
        Me.cbAllowDelaySave.Location = New System.Drawing.Point(290, 32)
        Me.cbAllowDelaySave.Name = "cbAllowDelaySave"
        Me.cbAllowDelaySave.Size = New System.Drawing.Size(122, 17)
        Me.cbAllowDelaySave.TabIndex = 5
        Me.cbAllowDelaySave.Text = "Allow delayed save"
        Me.cbAllowDelaySave.UseVisualStyleBackColor = True
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.ForeColor = System.Drawing.Color.White
        Me.Label75.Location = New System.Drawing.Point(10, 62)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(71, 13)
        Me.Label75.TabIndex = 6
        Me.Label75.Text = "Pixel slice:"
        '
        'hsPixelSlice
        '
        Me.hsPixelSlice.LargeChange = 10
        Me.hsPixelSlice.Location = New System.Drawing.Point(80, 60)
        Me.hsPixelSlice.Maximum = 109
        Me.hsPixelSlice.Minimum = 0
        Me.hsPixelSlice.Name = "hsPixelSlice"
        Me.hsPixelSlice.Size = New System.Drawing.Size(200, 17)
        Me.hsPixelSlice.SmallChange = 1
        Me.hsPixelSlice.TabIndex = 7
        Me.hsPixelSlice.Value = 38
        '
        'laPixelSlice
        '
        Me.laPixelSlice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.laPixelSlice.ForeColor = System.Drawing.Color.White
        Me.laPixelSlice.Location = New System.Drawing.Point(288, 59)
        Me.laPixelSlice.Name = "laPixelSlice"
        Me.laPixelSlice.Size = New System.Drawing.Size(50, 18)
        Me.laPixelSlice.TabIndex = 8
        Me.laPixelSlice.Text = "38"
        Me.laPixelSlice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.ForeColor = System.Drawing.Color.White
        Me.Label63.Location = New System.Drawing.Point(10, 92)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(54, 13)
        Me.Label63.TabIndex = 9
        Me.Label63.Text = "DAQ port:"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(80, 88)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox1.TabIndex = 10
        '
        'CbSendDAQ
        '
        Me.CbSendDAQ.AutoSize = True
        Me.CbSendDAQ.ForeColor = System.Drawing.Color.White
        Me.CbSendDAQ.Location = New System.Drawing.Point(190, 90)
        Me.CbSendDAQ.Name = "CbSendDAQ"
        Me.CbSendDAQ.Size = New System.Drawing.Size(94, 17)
        Me.CbSendDAQ.TabIndex = 11
        Me.CbSendDAQ.Text = "Send DAQ data"
        Me.CbSendDAQ.UseVisualStyleBackColor = True
        '
        'LaErrorState
        '
        Me.LaErrorState.AutoSize = True
        Me.LaErrorState.ForeColor = System.Drawing.Color.White
        Me.LaErrorState.Location = New System.Drawing.Point(10, 122)
        Me.LaErrorState.Name = "LaErrorState"
        Me.LaErrorState.Size = New System.Drawing.Size(48, 13)
        Me.LaErrorState.TabIndex = 12
        Me.LaErrorState.Text = "Error: -"
        '
        'LaSpeedFlag
        '
        Me.LaSpeedFlag.AutoSize = True
        Me.LaSpeedFlag.ForeColor = System.Drawing.Color.White
        Me.LaSpeedFlag.Location = New System.Drawing.Point(140, 122)
        Me.LaSpeedFlag.Name = "LaSpeedFlag"
        Me.LaSpeedFlag.Size = New System.Drawing.Size(76, 13)
        Me.LaSpeedFlag.TabIndex = 13
        Me.LaSpeedFlag.Text = "Speed flag: -"
        '
        'LaState
        '
        Me.LaState.AutoSize = True
        Me.LaState.ForeColor = System.Drawing.Color.White
        Me.LaState.Location = New System.Drawing.Point(290, 122)
        Me.LaState.Name = "LaState"
        Me.LaState.Size = New System.Drawing.Size(48, 13)
        Me.LaState.TabIndex = 14
        Me.LaState.Text = "State: -"
        '
        'laISP
        '
        Me.laISP.AutoSize = True
        Me.laISP.ForeColor = System.Drawing.Color.White
        Me.laISP.Location = New System.Drawing.Point(400, 122)
        Me.laISP.Name = "laISP"
        Me.laISP.Size = New System.Drawing.Size(37, 13)
        Me.laISP.TabIndex = 15
        Me.laISP.Text = "ISP: -"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(10, 152)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(76, 13)
        Me.Label23.TabIndex = 16
        Me.Label23.Text = "Camera cores:"
        '
        'NUDcores
        '
        Me.NUDcores.Location = New System.Drawing.Point(96, 149)
        Me.NUDcores.Maximum = New Decimal(New Integer() {64, 0, 0, 0})
        Me.NUDcores.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NUDcores.Name = "NUDcores"
        Me.NUDcores.Size = New System.Drawing.Size(50, 20)
        Me.NUDcores.TabIndex = 17
        Me.NUDcores.Value = New Decimal(New Integer() {4, 0, 0, 0})
        Me.ToolTip1.SetToolTip(Me.NUDcores, "Camera thread CPU affinity")
        '
        'LaCores
        '
        Me.LaCores.AutoSize = True
        Me.LaCores.ForeColor = System.Drawing.Color.White
        Me.LaCores.Location = New System.Drawing.Point(152, 152)
        Me.LaCores.Name = "LaCores"
        Me.LaCores.Size = New System.Drawing.Size(26, 13)
        Me.LaCores.TabIndex = 18
        Me.LaCores.Text = "of -"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.ForeColor = System.Drawing.Color.White
        Me.Label47.Location = New System.Drawing.Point(290, 152)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(48, 13)
        Me.Label47.TabIndex = 19
        Me.Label47.Text = "MLM fps:"
        '
        'LaMLMfps
        '
        Me.LaMLMfps.AutoSize = True
        Me.LaMLMfps.ForeColor = System.Drawing.Color.White
        Me.LaMLMfps.Location = New System.Drawing.Point(350, 152)
        Me.LaMLMfps.Name = "LaMLMfps"
        Me.LaMLMfps.Size = New System.Drawing.Size(9, 13)
        Me.LaMLMfps.TabIndex = 20
        Me.LaMLMfps.Text = "0"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.ForeColor = System.Drawing.Color.White
        Me.Label51.Location = New System.Drawing.Point(10, 182)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(54, 13)
        Me.Label51.TabIndex = 21
        Me.Label51.Text = "Firmware:"
        '
        'laDetectedVersion
        '
        Me.laDetectedVersion.AutoSize = True
        Me.laDetectedVersion.ForeColor = System.Drawing.Color.White
        Me.laDetectedVersion.Location = New System.Drawing.Point(96, 182)
        Me.laDetectedVersion.Name = "laDetectedVersion"
        Me.laDetectedVersion.Size = New System.Drawing.Size(9, 13)
        Me.laDetectedVersion.TabIndex = 22
        Me.laDetectedVersion.Text = "-"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(290, 182)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 13)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "GBPC:"
        '
        'laGBPC
        '
        Me.laGBPC.AutoSize = True
        Me.laGBPC.ForeColor = System.Drawing.Color.White
        Me.laGBPC.Location = New System.Drawing.Point(350, 182)
        Me.laGBPC.Name = "laGBPC"
        Me.laGBPC.Size = New System.Drawing.Size(9, 13)
        Me.laGBPC.TabIndex = 24
        Me.laGBPC.Text = "0"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.Color.White
        Me.Label33.Location = New System.Drawing.Point(10, 210)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(76, 13)
        Me.Label33.TabIndex = 25
        Me.Label33.Text = "USB activity:"
        '
        'PbC2DUSBactive
        '
        Me.PbC2DUSBactive.Location = New System.Drawing.Point(96, 210)
        Me.PbC2DUSBactive.Name = "PbC2DUSBactive"
        Me.PbC2DUSBactive.Size = New System.Drawing.Size(180, 14)
        Me.PbC2DUSBactive.TabIndex = 26
        '
        'buSprktSaveToNVM
        '
        Me.buSprktSaveToNVM.BackColor = System.Drawing.SystemColors.Control
        Me.buSprktSaveToNVM.ForeColor = System.Drawing.Color.Black
        Me.buSprktSaveToNVM.Location = New System.Drawing.Point(10, 236)
        Me.buSprktSaveToNVM.Name = "buSprktSaveToNVM"
        Me.buSprktSaveToNVM.Size = New System.Drawing.Size(230, 26)
        Me.buSprktSaveToNVM.TabIndex = 27
        Me.buSprktSaveToNVM.Text = "Save sprocket offsets and LED pots"
        Me.buSprktSaveToNVM.UseVisualStyleBackColor = True
        Me.ToolTip1.SetToolTip(Me.buSprktSaveToNVM, "Write the sprocket offsets and LED pots to the controller")
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(250, 236)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 26)
        Me.Button3.TabIndex = 28
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.ForeColor = System.Drawing.Color.White
        Me.CheckBox4.Location = New System.Drawing.Point(340, 236)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(72, 17)
        Me.CheckBox4.TabIndex = 29
        Me.CheckBox4.Text = "CheckBox4"
        Me.CheckBox4.UseVisualStyleBackColor = True
        Me.CheckBox4.Visible = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.ForeColor = System.Drawing.Color.White
        Me.CheckBox5.Location = New System.Drawing.Point(340, 256)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(72, 17)
        Me.CheckBox5.TabIndex = 30
        Me.CheckBox5.Text = "CheckBox5"
        Me.CheckBox5.UseVisualStyleBackColor = True
        Me.CheckBox5.Visible = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.ForeColor = System.Drawing.Color.White
        Me.CheckBox7.Location = New System.Drawing.Point(420, 236)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(72, 17)
        Me.CheckBox7.TabIndex = 31
        Me.CheckBox7.Text = "CheckBox7"
        Me.CheckBox7.UseVisualStyleBackColor = True
        Me.CheckBox7.Visible = False
        '
        'panVectParade
        '
        Me.panVectParade.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.panVectParade.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panVectParade.Controls.Add(Me.Label27)
        Me.panVectParade.Controls.Add(Me.RgbParadeClass1)
        Me.panVectParade.Controls.Add(Me.VectorScopeClass1)
        Me.panVectParade.Controls.Add(Me.Label25)
        Me.panVectParade.Controls.Add(Me.hsParadeGamma)
        Me.panVectParade.Controls.Add(Me.Button4)
        Me.panVectParade.Controls.Add(Me.Label26)
        Me.panVectParade.Controls.Add(Me.hsVectorScale)
        Me.panVectParade.Location = New System.Drawing.Point(742, 29)
        Me.panVectParade.Name = "panVectParade"
        Me.panVectParade.Size = New System.Drawing.Size(514, 262)
        Me.panVectParade.TabIndex = 1
        Me.panVectParade.Visible = False
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.DimGray
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(0, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(512, 18)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "SCOPES"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RgbParadeClass1
        '
        Me.RgbParadeClass1.BackColor = System.Drawing.Color.Black
        Me.RgbParadeClass1.Location = New System.Drawing.Point(6, 24)
        Me.RgbParadeClass1.Name = "RgbParadeClass1"
        Me.RgbParadeClass1.Size = New System.Drawing.Size(290, 200)
        Me.RgbParadeClass1.TabIndex = 1
        '
        'VectorScopeClass1
        '
        Me.VectorScopeClass1.BackColor = System.Drawing.Color.Black
        Me.VectorScopeClass1.Location = New System.Drawing.Point(302, 24)
        Me.VectorScopeClass1.Name = "VectorScopeClass1"
        Me.VectorScopeClass1.Size = New System.Drawing.Size(200, 200)
        Me.VectorScopeClass1.TabIndex = 2
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(6, 234)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 13)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "Gamma:"
        '
        'hsParadeGamma
        '
        Me.hsParadeGamma.LargeChange = 5
        Me.hsParadeGamma.Location = New System.Drawing.Point(56, 232)
        Me.hsParadeGamma.Maximum = 29
        Me.hsParadeGamma.Minimum = 5
        Me.hsParadeGamma.Name = "hsParadeGamma"
        Me.hsParadeGamma.Size = New System.Drawing.Size(120, 17)
        Me.hsParadeGamma.SmallChange = 1
        Me.hsParadeGamma.TabIndex = 4
        Me.hsParadeGamma.Value = 5
        Me.ToolTip1.SetToolTip(Me.hsParadeGamma, "Parade gamma (105 - value)")
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(190, 228)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(100, 24)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "RGB sequence"
        Me.Button4.UseVisualStyleBackColor = True
        Me.ToolTip1.SetToolTip(Me.Button4, "RGB sequence test mode on/off")
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(302, 234)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(37, 13)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "Scale:"
        '
        'hsVectorScale
        '
        Me.hsVectorScale.LargeChange = 1
        Me.hsVectorScale.Location = New System.Drawing.Point(346, 232)
        Me.hsVectorScale.Maximum = 50
        Me.hsVectorScale.Minimum = 10
        Me.hsVectorScale.Name = "hsVectorScale"
        Me.hsVectorScale.Size = New System.Drawing.Size(156, 17)
        Me.hsVectorScale.SmallChange = 1
        Me.hsVectorScale.TabIndex = 7
        Me.hsVectorScale.Value = 10
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.RadioButton1)
        Me.Panel3.Controls.Add(Me.RadioButton2)
        Me.Panel3.Controls.Add(Me.RadioButton3)
        Me.Panel3.Controls.Add(Me.RadioButton4)
        Me.Panel3.Controls.Add(Me.RadioButton5)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.HScrollBar1)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.HScrollBar2)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.HScrollBar3)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.HScrollBar4)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.HScrollBar7)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.HScrollBar8)
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Location = New System.Drawing.Point(408, 474)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(330, 216)
        Me.Panel3.TabIndex = 2
        Me.Panel3.Visible = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.DimGray
        Me.Label9.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(328, 18)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "NEGATIVE"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.ForeColor = System.Drawing.Color.White
        Me.RadioButton1.Location = New System.Drawing.Point(8, 22)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Reversal"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.ForeColor = System.Drawing.Color.White
        Me.RadioButton2.Location = New System.Drawing.Point(8, 40)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.Text = "Negative"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.ForeColor = System.Drawing.Color.White
        Me.RadioButton3.Location = New System.Drawing.Point(8, 58)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(122, 17)
        Me.RadioButton3.TabIndex = 3
        Me.RadioButton3.Text = "Negative, inverted"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.ForeColor = System.Drawing.Color.White
        Me.RadioButton4.Location = New System.Drawing.Point(160, 22)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(145, 17)
        Me.RadioButton4.TabIndex = 4
        Me.RadioButton4.Text = "Inverted, linear light"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.ForeColor = System.Drawing.Color.White
        Me.RadioButton5.Location = New System.Drawing.Point(160, 40)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(145, 17)
        Me.RadioButton5.TabIndex = 5
        Me.RadioButton5.Text = "Inverted, linear, sRGB"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(8, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Neg. gamma:"
        '
        'HScrollBar1
        '
        Me.HScrollBar1.LargeChange = 10
        Me.HScrollBar1.Location = New System.Drawing.Point(100, 82)
        Me.HScrollBar1.Maximum = 109
        Me.HScrollBar1.Minimum = 10
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(160, 17)
        Me.HScrollBar1.SmallChange = 1
        Me.HScrollBar1.TabIndex = 7
        Me.HScrollBar1.Value = 60
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(266, 81)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 18)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "0.60"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(8, 106)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Red gain:"
        '
        'HScrollBar2
        '
        Me.HScrollBar2.LargeChange = 10
        Me.HScrollBar2.Location = New System.Drawing.Point(100, 104)
        Me.HScrollBar2.Maximum = 109
        Me.HScrollBar2.Minimum = 0
        Me.HScrollBar2.Name = "HScrollBar2"
        Me.HScrollBar2.Size = New System.Drawing.Size(160, 17)
        Me.HScrollBar2.SmallChange = 1
        Me.HScrollBar2.TabIndex = 10
        Me.HScrollBar2.Value = 70
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(266, 103)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 18)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "0.70"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(8, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Green gain:"
        '
        'HScrollBar3
        '
        Me.HScrollBar3.LargeChange = 10
        Me.HScrollBar3.Location = New System.Drawing.Point(100, 126)
        Me.HScrollBar3.Maximum = 109
        Me.HScrollBar3.Minimum = 0
        Me.HScrollBar3.Name = "HScrollBar3"
        Me.HScrollBar3.Size = New System.Drawing.Size(160, 17)
        Me.HScrollBar3.SmallChange = 1
        Me.HScrollBar3.TabIndex = 13
        Me.HScrollBar3.Value = 67
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(266, 125)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 18)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "0.67"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(8, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Blue gain:"
        '
        'HScrollBar4
        '
        Me.HScrollBar4.LargeChange = 10
        Me.HScrollBar4.Location = New System.Drawing.Point(100, 148)
        Me.HScrollBar4.Maximum = 109
        Me.HScrollBar4.Minimum = 0
        Me.HScrollBar4.Name = "HScrollBar4"
        Me.HScrollBar4.Size = New System.Drawing.Size(160, 17)
        Me.HScrollBar4.SmallChange = 1
        Me.HScrollBar4.TabIndex = 16
        Me.HScrollBar4.Value = 65
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(266, 147)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(52, 18)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "0.65"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(8, 172)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(54, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Contrast:"
        '
        'HScrollBar7
        '
        Me.HScrollBar7.LargeChange = 10
        Me.HScrollBar7.Location = New System.Drawing.Point(100, 170)
        Me.HScrollBar7.Maximum = 109
        Me.HScrollBar7.Minimum = 10
        Me.HScrollBar7.Name = "HScrollBar7"
        Me.HScrollBar7.Size = New System.Drawing.Size(160, 17)
        Me.HScrollBar7.SmallChange = 1
        Me.HScrollBar7.TabIndex = 19
        Me.HScrollBar7.Value = 40
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(266, 169)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 18)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "4.0"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(8, 194)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Mid point:"
        '
        'HScrollBar8
        '
        Me.HScrollBar8.LargeChange = 10
        Me.HScrollBar8.Location = New System.Drawing.Point(100, 192)
        Me.HScrollBar8.Maximum = 109
        Me.HScrollBar8.Minimum = 0
        Me.HScrollBar8.Name = "HScrollBar8"
        Me.HScrollBar8.Size = New System.Drawing.Size(160, 17)
        Me.HScrollBar8.SmallChange = 1
        Me.HScrollBar8.TabIndex = 22
        Me.HScrollBar8.Value = 45
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(266, 191)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(52, 18)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "0.45"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Controls.Add(Me.picLUTgraph)
        Me.Panel4.Location = New System.Drawing.Point(742, 393)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(260, 278)
        Me.Panel4.TabIndex = 3
        Me.Panel4.Visible = False
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.DimGray
        Me.Label18.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(0, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(258, 18)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "LUT"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picLUTgraph
        '
        Me.picLUTgraph.BackColor = System.Drawing.Color.Black
        Me.picLUTgraph.Location = New System.Drawing.Point(1, 19)
        Me.picLUTgraph.Name = "picLUTgraph"
        Me.picLUTgraph.Size = New System.Drawing.Size(256, 256)
        Me.picLUTgraph.TabIndex = 1
        Me.picLUTgraph.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.Label32)
        Me.Panel6.Controls.Add(Me.CmControl1)
        Me.Panel6.Controls.Add(Me.Label20)
        Me.Panel6.Controls.Add(Me.chkSetColour)
        Me.Panel6.Controls.Add(Me.Label19)
        Me.Panel6.Controls.Add(Me.buCMprofile1)
        Me.Panel6.Controls.Add(Me.buCMreset)
        Me.Panel6.Location = New System.Drawing.Point(1004, 393)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(252, 278)
        Me.Panel6.TabIndex = 4
        Me.Panel6.Visible = False
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.DimGray
        Me.Label32.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(0, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(250, 18)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "COLOUR MATRIX"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmControl1
        '
        Me.CmControl1.Location = New System.Drawing.Point(0, 19)
        Me.CmControl1.Name = "CmControl1"
        Me.CmControl1.Size = New System.Drawing.Size(250, 225)
        Me.CmControl1.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(4, 251)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Correction:"
        '
        'chkSetColour
        '
        Me.chkSetColour.AutoSize = True
        Me.chkSetColour.ForeColor = System.Drawing.Color.White
        Me.chkSetColour.Location = New System.Drawing.Point(66, 249)
        Me.chkSetColour.Name = "chkSetColour"
        Me.chkSetColour.Size = New System.Drawing.Size(33, 17)
        Me.chkSetColour.TabIndex = 3
        Me.chkSetColour.Text = "On"
        Me.chkSetColour.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(108, 251)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(43, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Preset:"
        '
        'buCMprofile1
        '
        Me.buCMprofile1.BackColor = System.Drawing.SystemColors.Control
        Me.buCMprofile1.ForeColor = System.Drawing.Color.Black
        Me.buCMprofile1.Location = New System.Drawing.Point(148, 246)
        Me.buCMprofile1.Name = "buCMprofile1"
        Me.buCMprofile1.Size = New System.Drawing.Size(48, 24)
        Me.buCMprofile1.TabIndex = 5
        Me.buCMprofile1.Text = "1"
        Me.buCMprofile1.UseVisualStyleBackColor = True
        Me.ToolTip1.SetToolTip(Me.buCMprofile1, "Colour profile 1")
        '
        'buCMreset
        '
        Me.buCMreset.BackColor = System.Drawing.SystemColors.Control
        Me.buCMreset.ForeColor = System.Drawing.Color.Black
        Me.buCMreset.Location = New System.Drawing.Point(198, 246)
        Me.buCMreset.Name = "buCMreset"
        Me.buCMreset.Size = New System.Drawing.Size(48, 24)
        Me.buCMreset.TabIndex = 6
        Me.buCMreset.Text = "Reset"
        Me.buCMreset.UseVisualStyleBackColor = True
        '
        'PaTransport
        '
        Me.PaTransport.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.PaTransport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PaTransport.Controls.Add(Me.Label8)
        Me.PaTransport.Controls.Add(Me.FilmReelSupply)
        Me.PaTransport.Controls.Add(Me.FilmReelTakeup)
        Me.PaTransport.Controls.Add(Me.Label48)
        Me.PaTransport.Controls.Add(Me.Label49)
        Me.PaTransport.Controls.Add(Me.RcFPS)
        Me.PaTransport.Controls.Add(Me.ObFrwd)
        Me.PaTransport.Controls.Add(Me.ObRevPlay)
        Me.PaTransport.Controls.Add(Me.ObStop)
        Me.PaTransport.Controls.Add(Me.ObPause)
        Me.PaTransport.Controls.Add(Me.ObFwdPlay)
        Me.PaTransport.Controls.Add(Me.ObFfwd)
        Me.PaTransport.Controls.Add(Me.ObRecord)
        Me.PaTransport.Controls.Add(Me.LaRecordAudio)
        Me.PaTransport.Controls.Add(Me.OsRecordAudio)
        Me.PaTransport.Controls.Add(Me.ObR8)
        Me.PaTransport.Controls.Add(Me.ObS8)
        Me.PaTransport.Controls.Add(Me.Ob95)
        Me.PaTransport.Controls.Add(Me.Ob16)
        Me.PaTransport.Controls.Add(Me.LaR2R)
        Me.PaTransport.Controls.Add(Me.OsAllowR2R)
        Me.PaTransport.Controls.Add(Me.Label34)
        Me.PaTransport.Controls.Add(Me.HsCaptsanTrim)
        Me.PaTransport.Controls.Add(Me.LaCapTrim)
        Me.PaTransport.Controls.Add(Me.BuTransportMenu)
        Me.PaTransport.Location = New System.Drawing.Point(4, 29)
        Me.PaTransport.Name = "PaTransport"
        Me.PaTransport.Size = New System.Drawing.Size(400, 330)
        Me.PaTransport.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.DimGray
        Me.Label8.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(398, 18)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "TRANSPORT"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FilmReelSupply
        '
        Me.FilmReelSupply.Location = New System.Drawing.Point(8, 24)
        Me.FilmReelSupply.Name = "FilmReelSupply"
        Me.FilmReelSupply.Size = New System.Drawing.Size(90, 90)
        Me.FilmReelSupply.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.FilmReelSupply, "Supply reel wind A/B (click while stopped)")
        '
        'FilmReelTakeup
        '
        Me.FilmReelTakeup.Location = New System.Drawing.Point(300, 24)
        Me.FilmReelTakeup.Name = "FilmReelTakeup"
        Me.FilmReelTakeup.Size = New System.Drawing.Size(90, 90)
        Me.FilmReelTakeup.SupplyReel = False
        Me.FilmReelTakeup.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.FilmReelTakeup, "Take-up reel wind A/B (click while stopped)")
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.ForeColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(32, 118)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(37, 13)
        Me.Label48.TabIndex = 3
        Me.Label48.Text = "Supply"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.ForeColor = System.Drawing.Color.White
        Me.Label49.Location = New System.Drawing.Point(322, 118)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(43, 13)
        Me.Label49.TabIndex = 4
        Me.Label49.Text = "Take-up"
        '
        'RcFPS
        '
        Me.RcFPS.KnobColour = System.Drawing.Color.Gray
        Me.RcFPS.LabelText = "18 FPS"
        Me.RcFPS.Location = New System.Drawing.Point(159, 26)
        Me.RcFPS.Name = "RcFPS"
        Me.RcFPS.PointerAngle = 255.0!
        Me.RcFPS.Size = New System.Drawing.Size(80, 80)
        Me.RcFPS.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.RcFPS, "Play speed (wheel)")
        '
        'ObFrwd
        '
        Me.ObFrwd.LabelText = "REW"
        Me.ObFrwd.Location = New System.Drawing.Point(8, 140)
        Me.ObFrwd.Name = "ObFrwd"
        Me.ObFrwd.Size = New System.Drawing.Size(60, 34)
        Me.ObFrwd.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.ObFrwd, "Fast rewind")
        '
        'ObRevPlay
        '
        Me.ObRevPlay.LabelText = "REV"
        Me.ObRevPlay.Location = New System.Drawing.Point(73, 140)
        Me.ObRevPlay.Name = "ObRevPlay"
        Me.ObRevPlay.Size = New System.Drawing.Size(60, 34)
        Me.ObRevPlay.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.ObRevPlay, "Reverse play (F2)")
        '
        'ObStop
        '
        Me.ObStop.LabelText = "STOP"
        Me.ObStop.Location = New System.Drawing.Point(138, 140)
        Me.ObStop.Name = "ObStop"
        Me.ObStop.ShowSelectedState = True
        Me.ObStop.Size = New System.Drawing.Size(60, 34)
        Me.ObStop.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.ObStop, "Stop (F3)")
        '
        'ObPause
        '
        Me.ObPause.LabelText = "PAUSE"
        Me.ObPause.Location = New System.Drawing.Point(203, 140)
        Me.ObPause.Name = "ObPause"
        Me.ObPause.Size = New System.Drawing.Size(60, 34)
        Me.ObPause.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.ObPause, "Pause (F4)")
        '
        'ObFwdPlay
        '
        Me.ObFwdPlay.LabelText = "PLAY"
        Me.ObFwdPlay.Location = New System.Drawing.Point(268, 140)
        Me.ObFwdPlay.Name = "ObFwdPlay"
        Me.ObFwdPlay.Size = New System.Drawing.Size(60, 34)
        Me.ObFwdPlay.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.ObFwdPlay, "Forward play (F6)")
        '
        'ObFfwd
        '
        Me.ObFfwd.LabelText = "FFWD"
        Me.ObFfwd.Location = New System.Drawing.Point(333, 140)
        Me.ObFfwd.Name = "ObFfwd"
        Me.ObFfwd.Size = New System.Drawing.Size(60, 34)
        Me.ObFfwd.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.ObFfwd, "Fast forward")
        '
        'ObRecord
        '
        Me.ObRecord.BorderColour = System.Drawing.Color.DarkRed
        Me.ObRecord.LabelText = "START CAPTURE"
        Me.ObRecord.Location = New System.Drawing.Point(8, 182)
        Me.ObRecord.Name = "ObRecord"
        Me.ObRecord.Size = New System.Drawing.Size(190, 34)
        Me.ObRecord.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.ObRecord, "Start/stop capture (F5)")
        '
        'LaRecordAudio
        '
        Me.LaRecordAudio.AutoSize = True
        Me.LaRecordAudio.ForeColor = System.Drawing.Color.White
        Me.LaRecordAudio.Location = New System.Drawing.Point(214, 192)
        Me.LaRecordAudio.Name = "LaRecordAudio"
        Me.LaRecordAudio.Size = New System.Drawing.Size(76, 13)
        Me.LaRecordAudio.TabIndex = 13
        Me.LaRecordAudio.Text = "Record audio:"
        '
        'OsRecordAudio
        '
        Me.OsRecordAudio.Location = New System.Drawing.Point(292, 191)
        Me.OsRecordAudio.Name = "OsRecordAudio"
        Me.OsRecordAudio.OnColour = System.Drawing.Color.LightGray
        Me.OsRecordAudio.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsRecordAudio.Size = New System.Drawing.Size(26, 16)
        Me.OsRecordAudio.SwitchOn = False
        Me.OsRecordAudio.TabIndex = 14
        Me.OsRecordAudio.TabStop = False
        '
        'ObR8
        '
        Me.ObR8.LabelText = "R8"
        Me.ObR8.Location = New System.Drawing.Point(8, 226)
        Me.ObR8.Name = "ObR8"
        Me.ObR8.Size = New System.Drawing.Size(60, 30)
        Me.ObR8.TabIndex = 15
        '
        'ObS8
        '
        Me.ObS8.LabelText = "S8"
        Me.ObS8.Location = New System.Drawing.Point(73, 226)
        Me.ObS8.Name = "ObS8"
        Me.ObS8.ShowSelectedState = True
        Me.ObS8.Size = New System.Drawing.Size(60, 30)
        Me.ObS8.TabIndex = 16
        '
        'Ob95
        '
        Me.Ob95.LabelText = "9.5"
        Me.Ob95.Location = New System.Drawing.Point(138, 226)
        Me.Ob95.Name = "Ob95"
        Me.Ob95.Size = New System.Drawing.Size(60, 30)
        Me.Ob95.TabIndex = 17
        '
        'Ob16
        '
        Me.Ob16.LabelText = "16"
        Me.Ob16.Location = New System.Drawing.Point(203, 226)
        Me.Ob16.Name = "Ob16"
        Me.Ob16.Size = New System.Drawing.Size(60, 30)
        Me.Ob16.TabIndex = 18
        '
        'LaR2R
        '
        Me.LaR2R.AutoSize = True
        Me.LaR2R.ForeColor = System.Drawing.Color.White
        Me.LaR2R.Location = New System.Drawing.Point(276, 235)
        Me.LaR2R.Name = "LaR2R"
        Me.LaR2R.Size = New System.Drawing.Size(76, 13)
        Me.LaR2R.TabIndex = 19
        Me.LaR2R.Text = "Reel to reel:"
        Me.LaR2R.Visible = False
        '
        'OsAllowR2R
        '
        Me.OsAllowR2R.Location = New System.Drawing.Point(350, 234)
        Me.OsAllowR2R.Name = "OsAllowR2R"
        Me.OsAllowR2R.OnColour = System.Drawing.Color.LightGray
        Me.OsAllowR2R.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsAllowR2R.Size = New System.Drawing.Size(26, 16)
        Me.OsAllowR2R.SwitchOn = False
        Me.OsAllowR2R.TabIndex = 20
        Me.OsAllowR2R.TabStop = False
        Me.OsAllowR2R.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(8, 270)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(76, 13)
        Me.Label34.TabIndex = 21
        Me.Label34.Text = "Capstan trim:"
        '
        'HsCaptsanTrim
        '
        Me.HsCaptsanTrim.LargeChange = 10
        Me.HsCaptsanTrim.Location = New System.Drawing.Point(90, 268)
        Me.HsCaptsanTrim.Maximum = 109
        Me.HsCaptsanTrim.Minimum = -100
        Me.HsCaptsanTrim.Name = "HsCaptsanTrim"
        Me.HsCaptsanTrim.Size = New System.Drawing.Size(230, 17)
        Me.HsCaptsanTrim.SmallChange = 1
        Me.HsCaptsanTrim.TabIndex = 22
        '
        'LaCapTrim
        '
        Me.LaCapTrim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaCapTrim.ForeColor = System.Drawing.Color.White
        Me.LaCapTrim.Location = New System.Drawing.Point(328, 267)
        Me.LaCapTrim.Name = "LaCapTrim"
        Me.LaCapTrim.Size = New System.Drawing.Size(62, 18)
        Me.LaCapTrim.TabIndex = 23
        Me.LaCapTrim.Text = "200"
        Me.LaCapTrim.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BuTransportMenu
        '
        Me.BuTransportMenu.BackColor = System.Drawing.SystemColors.Control
        Me.BuTransportMenu.ForeColor = System.Drawing.Color.Black
        Me.BuTransportMenu.Location = New System.Drawing.Point(8, 296)
        Me.BuTransportMenu.Name = "BuTransportMenu"
        Me.BuTransportMenu.Size = New System.Drawing.Size(150, 26)
        Me.BuTransportMenu.TabIndex = 24
        Me.BuTransportMenu.Text = "Transport options..."
        Me.BuTransportMenu.UseVisualStyleBackColor = True
        '
        'PaSaveOptions
        '
        Me.PaSaveOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.PaSaveOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PaSaveOptions.Controls.Add(Me.Label46)
        Me.PaSaveOptions.Controls.Add(Me.Label24)
        Me.PaSaveOptions.Controls.Add(Me.TbDirectory)
        Me.PaSaveOptions.Controls.Add(Me.ObDirectory)
        Me.PaSaveOptions.Controls.Add(Me.Label28)
        Me.PaSaveOptions.Controls.Add(Me.TbFilename)
        Me.PaSaveOptions.Controls.Add(Me.Label31)
        Me.PaSaveOptions.Controls.Add(Me.LaFileIndex)
        Me.PaSaveOptions.Controls.Add(Me.Label42)
        Me.PaSaveOptions.Controls.Add(Me.CbFileSuffix)
        Me.PaSaveOptions.Controls.Add(Me.Label44)
        Me.PaSaveOptions.Controls.Add(Me.CbFPSstamp)
        Me.PaSaveOptions.Controls.Add(Me.Label45)
        Me.PaSaveOptions.Controls.Add(Me.BuSaveMenu)
        Me.PaSaveOptions.Location = New System.Drawing.Point(4, 363)
        Me.PaSaveOptions.Name = "PaSaveOptions"
        Me.PaSaveOptions.Size = New System.Drawing.Size(400, 160)
        Me.PaSaveOptions.TabIndex = 6
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.DimGray
        Me.Label46.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(0, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(398, 18)
        Me.Label46.TabIndex = 0
        Me.Label46.Text = "SAVE"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(8, 31)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(43, 13)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Folder:"
        '
        'TbDirectory
        '
        Me.TbDirectory.Location = New System.Drawing.Point(70, 28)
        Me.TbDirectory.Name = "TbDirectory"
        Me.TbDirectory.Size = New System.Drawing.Size(270, 20)
        Me.TbDirectory.TabIndex = 2
        '
        'ObDirectory
        '
        Me.ObDirectory.LabelText = "..."
        Me.ObDirectory.Location = New System.Drawing.Point(346, 26)
        Me.ObDirectory.Name = "ObDirectory"
        Me.ObDirectory.Size = New System.Drawing.Size(44, 24)
        Me.ObDirectory.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.ObDirectory, "Choose the output folder")
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.White
        Me.Label28.Location = New System.Drawing.Point(8, 61)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(60, 13)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "File name:"
        '
        'TbFilename
        '
        Me.TbFilename.Location = New System.Drawing.Point(70, 58)
        Me.TbFilename.Name = "TbFilename"
        Me.TbFilename.Size = New System.Drawing.Size(190, 20)
        Me.TbFilename.TabIndex = 5
        Me.TbFilename.Text = "Film"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(270, 61)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(37, 13)
        Me.Label31.TabIndex = 6
        Me.Label31.Text = "Index:"
        '
        'LaFileIndex
        '
        Me.LaFileIndex.BackColor = System.Drawing.Color.Black
        Me.LaFileIndex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LaFileIndex.ForeColor = System.Drawing.Color.White
        Me.LaFileIndex.Location = New System.Drawing.Point(310, 58)
        Me.LaFileIndex.Name = "LaFileIndex"
        Me.LaFileIndex.Size = New System.Drawing.Size(80, 20)
        Me.LaFileIndex.TabIndex = 7
        Me.LaFileIndex.Text = "0"
        Me.LaFileIndex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.LaFileIndex, "Double-click to reset")
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.ForeColor = System.Drawing.Color.White
        Me.Label42.Location = New System.Drawing.Point(8, 94)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(60, 13)
        Me.Label42.TabIndex = 8
        Me.Label42.Text = "File type:"
        '
        'CbFileSuffix
        '
        Me.CbFileSuffix.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbFileSuffix.FormattingEnabled = True
        Me.CbFileSuffix.Items.AddRange(New Object() {".avi", ".tif", ".bmp", ".png", ".jpg"})
        Me.CbFileSuffix.Location = New System.Drawing.Point(70, 90)
        Me.CbFileSuffix.Name = "CbFileSuffix"
        Me.CbFileSuffix.Size = New System.Drawing.Size(70, 21)
        Me.CbFileSuffix.TabIndex = 9
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(160, 94)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(60, 13)
        Me.Label44.TabIndex = 10
        Me.Label44.Text = "FPS stamp:"
        '
        'CbFPSstamp
        '
        Me.CbFPSstamp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbFPSstamp.FormattingEnabled = True
        Me.CbFPSstamp.Items.AddRange(New Object() {"12", "16", "17", "18", "20", "22", "24", "25", "30"})
        Me.CbFPSstamp.Location = New System.Drawing.Point(226, 90)
        Me.CbFPSstamp.Name = "CbFPSstamp"
        Me.CbFPSstamp.SelectedIndex = 3
        Me.CbFPSstamp.Size = New System.Drawing.Size(60, 21)
        Me.CbFPSstamp.TabIndex = 11
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.ForeColor = System.Drawing.Color.White
        Me.Label45.Location = New System.Drawing.Point(292, 94)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(20, 13)
        Me.Label45.TabIndex = 12
        Me.Label45.Text = "fps"
        '
        'BuSaveMenu
        '
        Me.BuSaveMenu.BackColor = System.Drawing.SystemColors.Control
        Me.BuSaveMenu.ForeColor = System.Drawing.Color.Black
        Me.BuSaveMenu.Location = New System.Drawing.Point(8, 124)
        Me.BuSaveMenu.Name = "BuSaveMenu"
        Me.BuSaveMenu.Size = New System.Drawing.Size(150, 26)
        Me.BuSaveMenu.TabIndex = 13
        Me.BuSaveMenu.Text = "Save options..."
        Me.BuSaveMenu.UseVisualStyleBackColor = True
        '
        'PaPictorAudioControls
        '
        Me.PaPictorAudioControls.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.PaPictorAudioControls.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PaPictorAudioControls.Controls.Add(Me.Label55)
        Me.PaPictorAudioControls.Controls.Add(Me.Label71)
        Me.PaPictorAudioControls.Controls.Add(Me.Label74)
        Me.PaPictorAudioControls.Controls.Add(Me.RcRecLevelLeft)
        Me.PaPictorAudioControls.Controls.Add(Me.Label65)
        Me.PaPictorAudioControls.Controls.Add(Me.RcRecLevelRight)
        Me.PaPictorAudioControls.Controls.Add(Me.Label67)
        Me.PaPictorAudioControls.Controls.Add(Me.RcRecordMode)
        Me.PaPictorAudioControls.Controls.Add(Me.Label69)
        Me.PaPictorAudioControls.Controls.Add(Me.RcDelay)
        Me.PaPictorAudioControls.Controls.Add(Me.Label70)
        Me.PaPictorAudioControls.Controls.Add(Me.Label76)
        Me.PaPictorAudioControls.Location = New System.Drawing.Point(4, 527)
        Me.PaPictorAudioControls.Name = "PaPictorAudioControls"
        Me.PaPictorAudioControls.Size = New System.Drawing.Size(400, 140)
        Me.PaPictorAudioControls.TabIndex = 7
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.DimGray
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.White
        Me.Label55.Location = New System.Drawing.Point(0, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(398, 18)
        Me.Label55.TabIndex = 0
        Me.Label55.Text = "AUDIO"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.ForeColor = System.Drawing.Color.White
        Me.Label71.Location = New System.Drawing.Point(60, 22)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(71, 13)
        Me.Label71.TabIndex = 1
        Me.Label71.Text = "Record level"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.ForeColor = System.Drawing.Color.White
        Me.Label74.Location = New System.Drawing.Point(262, 22)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(54, 13)
        Me.Label74.TabIndex = 2
        Me.Label74.Text = "Corrector"
        '
        'RcRecLevelLeft
        '
        Me.RcRecLevelLeft.KnobColour = System.Drawing.Color.Gray
        Me.RcRecLevelLeft.LabelText = "0"
        Me.RcRecLevelLeft.Location = New System.Drawing.Point(20, 38)
        Me.RcRecLevelLeft.Name = "RcRecLevelLeft"
        Me.RcRecLevelLeft.Size = New System.Drawing.Size(60, 60)
        Me.RcRecLevelLeft.TabIndex = 3
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.ForeColor = System.Drawing.Color.White
        Me.Label65.Location = New System.Drawing.Point(38, 100)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(26, 13)
        Me.Label65.TabIndex = 4
        Me.Label65.Text = "Left"
        '
        'RcRecLevelRight
        '
        Me.RcRecLevelRight.KnobColour = System.Drawing.Color.Gray
        Me.RcRecLevelRight.LabelText = "0"
        Me.RcRecLevelRight.Location = New System.Drawing.Point(115, 38)
        Me.RcRecLevelRight.Name = "RcRecLevelRight"
        Me.RcRecLevelRight.Size = New System.Drawing.Size(60, 60)
        Me.RcRecLevelRight.TabIndex = 5
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.ForeColor = System.Drawing.Color.White
        Me.Label67.Location = New System.Drawing.Point(130, 100)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(32, 13)
        Me.Label67.TabIndex = 6
        Me.Label67.Text = "Right"
        '
        'RcRecordMode
        '
        Me.RcRecordMode.KnobColour = System.Drawing.Color.Gray
        Me.RcRecordMode.LabelText = "0"
        Me.RcRecordMode.Location = New System.Drawing.Point(220, 38)
        Me.RcRecordMode.Name = "RcRecordMode"
        Me.RcRecordMode.Size = New System.Drawing.Size(60, 60)
        Me.RcRecordMode.TabIndex = 7
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.ForeColor = System.Drawing.Color.White
        Me.Label69.Location = New System.Drawing.Point(238, 100)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(26, 13)
        Me.Label69.TabIndex = 8
        Me.Label69.Text = "Mode"
        '
        'RcDelay
        '
        Me.RcDelay.KnobColour = System.Drawing.Color.Gray
        Me.RcDelay.LabelText = "0"
        Me.RcDelay.Location = New System.Drawing.Point(315, 38)
        Me.RcDelay.Name = "RcDelay"
        Me.RcDelay.Size = New System.Drawing.Size(60, 60)
        Me.RcDelay.TabIndex = 9
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.ForeColor = System.Drawing.Color.White
        Me.Label70.Location = New System.Drawing.Point(330, 100)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(32, 13)
        Me.Label70.TabIndex = 10
        Me.Label70.Text = "Delay"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.ForeColor = System.Drawing.Color.White
        Me.Label76.Location = New System.Drawing.Point(8, 120)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(250, 13)
        Me.Label76.TabIndex = 11
        Me.Label76.Text = "Sound-track recording and corrector settings"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.RcRedLED)
        Me.Panel1.Controls.Add(Me.RcGreenLED)
        Me.Panel1.Controls.Add(Me.RcBlueLED)
        Me.Panel1.Controls.Add(Me.RcMasterLED)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.OsAutoExposure)
        Me.Panel1.Controls.Add(Me.BuLEDmenu)
        Me.Panel1.Location = New System.Drawing.Point(408, 29)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(330, 128)
        Me.Panel1.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(328, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "LED EXPOSURE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RcRedLED
        '
        Me.RcRedLED.ChanEnabled = True
        Me.RcRedLED.KnobColour = System.Drawing.Color.Gray
        Me.RcRedLED.LabelText = "RED"
        Me.RcRedLED.Location = New System.Drawing.Point(12, 24)
        Me.RcRedLED.Name = "RcRedLED"
        Me.RcRedLED.Size = New System.Drawing.Size(66, 66)
        Me.RcRedLED.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.RcRedLED, "Red LED exposure (click, wheel)")
        '
        'RcGreenLED
        '
        Me.RcGreenLED.ChanEnabled = True
        Me.RcGreenLED.KnobColour = System.Drawing.Color.Gray
        Me.RcGreenLED.LabelText = "GREEN"
        Me.RcGreenLED.Location = New System.Drawing.Point(92, 24)
        Me.RcGreenLED.Name = "RcGreenLED"
        Me.RcGreenLED.Size = New System.Drawing.Size(66, 66)
        Me.RcGreenLED.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.RcGreenLED, "Green LED exposure (click, wheel)")
        '
        'RcBlueLED
        '
        Me.RcBlueLED.ChanEnabled = True
        Me.RcBlueLED.KnobColour = System.Drawing.Color.Gray
        Me.RcBlueLED.LabelText = "BLUE"
        Me.RcBlueLED.Location = New System.Drawing.Point(172, 24)
        Me.RcBlueLED.Name = "RcBlueLED"
        Me.RcBlueLED.Size = New System.Drawing.Size(66, 66)
        Me.RcBlueLED.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.RcBlueLED, "Blue LED exposure (click, wheel)")
        '
        'RcMasterLED
        '
        Me.RcMasterLED.ChanEnabled = True
        Me.RcMasterLED.KnobColour = System.Drawing.Color.Gray
        Me.RcMasterLED.LabelText = "MASTER"
        Me.RcMasterLED.Location = New System.Drawing.Point(252, 24)
        Me.RcMasterLED.Name = "RcMasterLED"
        Me.RcMasterLED.Size = New System.Drawing.Size(66, 66)
        Me.RcMasterLED.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.RcMasterLED, "Master exposure (click, wheel)")
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(12, 101)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(82, 13)
        Me.Label29.TabIndex = 5
        Me.Label29.Text = "Auto exposure:"
        '
        'OsAutoExposure
        '
        Me.OsAutoExposure.Location = New System.Drawing.Point(100, 100)
        Me.OsAutoExposure.Name = "OsAutoExposure"
        Me.OsAutoExposure.OnColour = System.Drawing.Color.LightGray
        Me.OsAutoExposure.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsAutoExposure.Size = New System.Drawing.Size(26, 16)
        Me.OsAutoExposure.SwitchOn = False
        Me.OsAutoExposure.TabIndex = 6
        Me.OsAutoExposure.TabStop = False
        '
        'BuLEDmenu
        '
        Me.BuLEDmenu.BackColor = System.Drawing.SystemColors.Control
        Me.BuLEDmenu.ForeColor = System.Drawing.Color.Black
        Me.BuLEDmenu.Location = New System.Drawing.Point(200, 96)
        Me.BuLEDmenu.Name = "BuLEDmenu"
        Me.BuLEDmenu.Size = New System.Drawing.Size(118, 26)
        Me.BuLEDmenu.TabIndex = 7
        Me.BuLEDmenu.Text = "White levels..."
        Me.BuLEDmenu.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.RcGammaRed)
        Me.Panel2.Controls.Add(Me.RcGammaGreen)
        Me.Panel2.Controls.Add(Me.RcGammaBlue)
        Me.Panel2.Controls.Add(Me.RcGammaMaster)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.OsBlackLevelStretch)
        Me.Panel2.Controls.Add(Me.BuGammaMenu)
        Me.Panel2.Location = New System.Drawing.Point(408, 161)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(330, 146)
        Me.Panel2.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.DimGray
        Me.Label2.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(328, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "GAMMA"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RcGammaRed
        '
        Me.RcGammaRed.ChanEnabled = True
        Me.RcGammaRed.KnobColour = System.Drawing.Color.Gray
        Me.RcGammaRed.LabelText = "100"
        Me.RcGammaRed.Location = New System.Drawing.Point(12, 24)
        Me.RcGammaRed.Name = "RcGammaRed"
        Me.RcGammaRed.Size = New System.Drawing.Size(66, 66)
        Me.RcGammaRed.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.RcGammaRed, "Red gamma (click, wheel)")
        '
        'RcGammaGreen
        '
        Me.RcGammaGreen.ChanEnabled = True
        Me.RcGammaGreen.KnobColour = System.Drawing.Color.Gray
        Me.RcGammaGreen.LabelText = "100"
        Me.RcGammaGreen.Location = New System.Drawing.Point(92, 24)
        Me.RcGammaGreen.Name = "RcGammaGreen"
        Me.RcGammaGreen.Size = New System.Drawing.Size(66, 66)
        Me.RcGammaGreen.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.RcGammaGreen, "Green gamma (click, wheel)")
        '
        'RcGammaBlue
        '
        Me.RcGammaBlue.ChanEnabled = True
        Me.RcGammaBlue.KnobColour = System.Drawing.Color.Gray
        Me.RcGammaBlue.LabelText = "100"
        Me.RcGammaBlue.Location = New System.Drawing.Point(172, 24)
        Me.RcGammaBlue.Name = "RcGammaBlue"
        Me.RcGammaBlue.Size = New System.Drawing.Size(66, 66)
        Me.RcGammaBlue.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.RcGammaBlue, "Blue gamma (click, wheel)")
        '
        'RcGammaMaster
        '
        Me.RcGammaMaster.ChanEnabled = True
        Me.RcGammaMaster.KnobColour = System.Drawing.Color.Gray
        Me.RcGammaMaster.LabelText = "100"
        Me.RcGammaMaster.Location = New System.Drawing.Point(252, 24)
        Me.RcGammaMaster.Name = "RcGammaMaster"
        Me.RcGammaMaster.Size = New System.Drawing.Size(66, 66)
        Me.RcGammaMaster.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.RcGammaMaster, "Master gamma (click, wheel)")
        '
        'Label3
        '
        Me.Label3.AutoSize = False
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(14, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(310, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Red                        Green                      Blue                       Master"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(12, 120)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(116, 13)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "Black level stretch:"
        '
        'OsBlackLevelStretch
        '
        Me.OsBlackLevelStretch.Location = New System.Drawing.Point(124, 119)
        Me.OsBlackLevelStretch.Name = "OsBlackLevelStretch"
        Me.OsBlackLevelStretch.OnColour = System.Drawing.Color.LightGray
        Me.OsBlackLevelStretch.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsBlackLevelStretch.Size = New System.Drawing.Size(26, 16)
        Me.OsBlackLevelStretch.SwitchOn = False
        Me.OsBlackLevelStretch.TabIndex = 7
        Me.OsBlackLevelStretch.TabStop = False
        '
        'BuGammaMenu
        '
        Me.BuGammaMenu.BackColor = System.Drawing.SystemColors.Control
        Me.BuGammaMenu.ForeColor = System.Drawing.Color.Black
        Me.BuGammaMenu.Location = New System.Drawing.Point(200, 114)
        Me.BuGammaMenu.Name = "BuGammaMenu"
        Me.BuGammaMenu.Size = New System.Drawing.Size(118, 26)
        Me.BuGammaMenu.TabIndex = 8
        Me.BuGammaMenu.Text = "Gamma options..."
        Me.BuGammaMenu.UseVisualStyleBackColor = True
        '
        'paPictorMinorControls
        '
        Me.paPictorMinorControls.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.paPictorMinorControls.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paPictorMinorControls.Controls.Add(Me.RcTension)
        Me.paPictorMinorControls.Controls.Add(Me.RcFocusAid)
        Me.paPictorMinorControls.Controls.Add(Me.RcPreview)
        Me.paPictorMinorControls.Controls.Add(Me.rcSprocketFrameShift)
        Me.paPictorMinorControls.Controls.Add(Me.Label62)
        Me.paPictorMinorControls.Controls.Add(Me.obStabVertical)
        Me.paPictorMinorControls.Controls.Add(Me.obStabHorizontal)
        Me.paPictorMinorControls.Controls.Add(Me.buStabilisationMenu)
        Me.paPictorMinorControls.Controls.Add(Me.laSteadyFrame)
        Me.paPictorMinorControls.Location = New System.Drawing.Point(408, 311)
        Me.paPictorMinorControls.Name = "paPictorMinorControls"
        Me.paPictorMinorControls.Size = New System.Drawing.Size(330, 160)
        Me.paPictorMinorControls.TabIndex = 10
        '
        'RcTension
        '
        Me.RcTension.KnobColour = System.Drawing.Color.Gray
        Me.RcTension.LabelText = "0"
        Me.RcTension.Location = New System.Drawing.Point(12, 6)
        Me.RcTension.Name = "RcTension"
        Me.RcTension.PointerAngle = 0.0!
        Me.RcTension.Size = New System.Drawing.Size(66, 66)
        Me.RcTension.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.RcTension, "Tension trim: click to enable, wheel to adjust")
        '
        'RcFocusAid
        '
        Me.RcFocusAid.KnobColour = System.Drawing.Color.Gray
        Me.RcFocusAid.LabelText = "32"
        Me.RcFocusAid.Location = New System.Drawing.Point(92, 6)
        Me.RcFocusAid.Name = "RcFocusAid"
        Me.RcFocusAid.PointerAngle = 180.0!
        Me.RcFocusAid.Size = New System.Drawing.Size(66, 66)
        Me.RcFocusAid.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.RcFocusAid, "Focus aid: click on/off, wheel sets the level")
        '
        'RcPreview
        '
        Me.RcPreview.KnobColour = System.Drawing.Color.Gray
        Me.RcPreview.LabelText = "24 FPS"
        Me.RcPreview.Location = New System.Drawing.Point(172, 6)
        Me.RcPreview.Name = "RcPreview"
        Me.RcPreview.PointerAngle = 345.6!
        Me.RcPreview.Size = New System.Drawing.Size(66, 66)
        Me.RcPreview.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.RcPreview, "Preview flash: click on/off, wheel sets the rate")
        '
        'rcSprocketFrameShift
        '
        Me.rcSprocketFrameShift.KnobColour = System.Drawing.Color.Gray
        Me.rcSprocketFrameShift.LabelText = "0"
        Me.rcSprocketFrameShift.Location = New System.Drawing.Point(252, 6)
        Me.rcSprocketFrameShift.Name = "rcSprocketFrameShift"
        Me.rcSprocketFrameShift.PointerAngle = 0.0!
        Me.rcSprocketFrameShift.Size = New System.Drawing.Size(66, 66)
        Me.rcSprocketFrameShift.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.rcSprocketFrameShift, "Sprocket frame shift (wheel)")
        '
        'Label62
        '
        Me.Label62.AutoSize = False
        Me.Label62.ForeColor = System.Drawing.Color.White
        Me.Label62.Location = New System.Drawing.Point(14, 76)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(310, 15)
        Me.Label62.TabIndex = 4
        Me.Label62.Text = "Tension                 Focus aid               Preview               Frame shift"
        '
        'obStabVertical
        '
        Me.obStabVertical.LabelText = "V STAB"
        Me.obStabVertical.Location = New System.Drawing.Point(12, 98)
        Me.obStabVertical.Name = "obStabVertical"
        Me.obStabVertical.Size = New System.Drawing.Size(70, 28)
        Me.obStabVertical.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.obStabVertical, "Vertical stabilisation")
        '
        'obStabHorizontal
        '
        Me.obStabHorizontal.LabelText = "H STAB"
        Me.obStabHorizontal.Location = New System.Drawing.Point(90, 98)
        Me.obStabHorizontal.Name = "obStabHorizontal"
        Me.obStabHorizontal.Size = New System.Drawing.Size(70, 28)
        Me.obStabHorizontal.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.obStabHorizontal, "Horizontal stabilisation")
        '
        'buStabilisationMenu
        '
        Me.buStabilisationMenu.BackColor = System.Drawing.SystemColors.Control
        Me.buStabilisationMenu.ForeColor = System.Drawing.Color.Black
        Me.buStabilisationMenu.Location = New System.Drawing.Point(170, 99)
        Me.buStabilisationMenu.Name = "buStabilisationMenu"
        Me.buStabilisationMenu.Size = New System.Drawing.Size(148, 26)
        Me.buStabilisationMenu.TabIndex = 7
        Me.buStabilisationMenu.Text = "Sprocket search area..."
        Me.buStabilisationMenu.UseVisualStyleBackColor = True
        '
        'laSteadyFrame
        '
        Me.laSteadyFrame.AutoSize = True
        Me.laSteadyFrame.ForeColor = System.Drawing.Color.White
        Me.laSteadyFrame.Location = New System.Drawing.Point(12, 136)
        Me.laSteadyFrame.Name = "laSteadyFrame"
        Me.laSteadyFrame.Size = New System.Drawing.Size(88, 13)
        Me.laSteadyFrame.TabIndex = 8
        Me.laSteadyFrame.Text = "Steady frame: -"
        '
        'PaHisto
        '
        Me.PaHisto.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.PaHisto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PaHisto.Controls.Add(Me.Label35)
        Me.PaHisto.Controls.Add(Me.HcHistogram)
        Me.PaHisto.Controls.Add(Me.cbALAverage)
        Me.PaHisto.Controls.Add(Me.Label43)
        Me.PaHisto.Controls.Add(Me.OsLog)
        Me.PaHisto.Controls.Add(Me.ButHistoMenu)
        Me.PaHisto.Location = New System.Drawing.Point(742, 29)
        Me.PaHisto.Name = "PaHisto"
        Me.PaHisto.Size = New System.Drawing.Size(514, 262)
        Me.PaHisto.TabIndex = 11
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.DimGray
        Me.Label35.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(0, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(512, 18)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "HISTOGRAM"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HcHistogram
        '
        Me.HcHistogram.BackColor = System.Drawing.Color.Black
        Me.HcHistogram.Location = New System.Drawing.Point(6, 24)
        Me.HcHistogram.Name = "HcHistogram"
        Me.HcHistogram.Size = New System.Drawing.Size(500, 200)
        Me.HcHistogram.TabIndex = 1
        '
        'cbALAverage
        '
        Me.cbALAverage.AutoSize = True
        Me.cbALAverage.ForeColor = System.Drawing.Color.White
        Me.cbALAverage.Location = New System.Drawing.Point(8, 233)
        Me.cbALAverage.Name = "cbALAverage"
        Me.cbALAverage.Size = New System.Drawing.Size(134, 17)
        Me.cbALAverage.TabIndex = 2
        Me.cbALAverage.Text = "Auto-level averaging"
        Me.cbALAverage.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.ForeColor = System.Drawing.Color.White
        Me.Label43.Location = New System.Drawing.Point(190, 235)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(60, 13)
        Me.Label43.TabIndex = 3
        Me.Label43.Text = "Log scale:"
        '
        'OsLog
        '
        Me.OsLog.Location = New System.Drawing.Point(250, 234)
        Me.OsLog.Name = "OsLog"
        Me.OsLog.OnColour = System.Drawing.Color.LightGray
        Me.OsLog.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsLog.Size = New System.Drawing.Size(26, 16)
        Me.OsLog.SwitchOn = False
        Me.OsLog.TabIndex = 4
        Me.OsLog.TabStop = False
        '
        'ButHistoMenu
        '
        Me.ButHistoMenu.BackColor = System.Drawing.SystemColors.Control
        Me.ButHistoMenu.ForeColor = System.Drawing.Color.Black
        Me.ButHistoMenu.Location = New System.Drawing.Point(406, 230)
        Me.ButHistoMenu.Name = "ButHistoMenu"
        Me.ButHistoMenu.Size = New System.Drawing.Size(100, 24)
        Me.ButHistoMenu.TabIndex = 5
        Me.ButHistoMenu.Text = "Scopes"
        Me.ButHistoMenu.UseVisualStyleBackColor = True
        Me.ToolTip1.SetToolTip(Me.ButHistoMenu, "Show or hide the RGB parade and vectorscope")
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.Label56)
        Me.Panel7.Controls.Add(Me.Label57)
        Me.Panel7.Controls.Add(Me.OsFocusCentre)
        Me.Panel7.Controls.Add(Me.Label58)
        Me.Panel7.Controls.Add(Me.OsShowFocusBox)
        Me.Panel7.Controls.Add(Me.Label59)
        Me.Panel7.Controls.Add(Me.OsShowFocusPicture)
        Me.Panel7.Controls.Add(Me.Label61)
        Me.Panel7.Controls.Add(Me.OsRGB_Lock)
        Me.Panel7.Controls.Add(Me.Label60)
        Me.Panel7.Controls.Add(Me.OptionSwitch2)
        Me.Panel7.Location = New System.Drawing.Point(742, 295)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(330, 94)
        Me.Panel7.TabIndex = 12
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.DimGray
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.White
        Me.Label56.Location = New System.Drawing.Point(0, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(328, 18)
        Me.Label56.TabIndex = 0
        Me.Label56.Text = "FOCUS AID"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Location = New System.Drawing.Point(10, 27)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(82, 13)
        Me.Label57.TabIndex = 1
        Me.Label57.Text = "Whole picture:"
        '
        'OsFocusCentre
        '
        Me.OsFocusCentre.Location = New System.Drawing.Point(120, 26)
        Me.OsFocusCentre.Name = "OsFocusCentre"
        Me.OsFocusCentre.OnColour = System.Drawing.Color.LightGray
        Me.OsFocusCentre.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsFocusCentre.Size = New System.Drawing.Size(26, 16)
        Me.OsFocusCentre.SwitchOn = False
        Me.OsFocusCentre.TabIndex = 2
        Me.OsFocusCentre.TabStop = False
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.ForeColor = System.Drawing.Color.White
        Me.Label58.Location = New System.Drawing.Point(10, 49)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(88, 13)
        Me.Label58.TabIndex = 3
        Me.Label58.Text = "Show focus box:"
        '
        'OsShowFocusBox
        '
        Me.OsShowFocusBox.Location = New System.Drawing.Point(120, 48)
        Me.OsShowFocusBox.Name = "OsShowFocusBox"
        Me.OsShowFocusBox.OnColour = System.Drawing.Color.LightGray
        Me.OsShowFocusBox.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsShowFocusBox.Size = New System.Drawing.Size(26, 16)
        Me.OsShowFocusBox.SwitchOn = True
        Me.OsShowFocusBox.TabIndex = 4
        Me.OsShowFocusBox.TabStop = False
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.ForeColor = System.Drawing.Color.White
        Me.Label59.Location = New System.Drawing.Point(10, 71)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(110, 13)
        Me.Label59.TabIndex = 5
        Me.Label59.Text = "Show focus picture:"
        '
        'OsShowFocusPicture
        '
        Me.OsShowFocusPicture.Location = New System.Drawing.Point(120, 70)
        Me.OsShowFocusPicture.Name = "OsShowFocusPicture"
        Me.OsShowFocusPicture.OnColour = System.Drawing.Color.LightGray
        Me.OsShowFocusPicture.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsShowFocusPicture.Size = New System.Drawing.Size(26, 16)
        Me.OsShowFocusPicture.SwitchOn = True
        Me.OsShowFocusPicture.TabIndex = 6
        Me.OsShowFocusPicture.TabStop = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.ForeColor = System.Drawing.Color.White
        Me.Label61.Location = New System.Drawing.Point(180, 27)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(54, 13)
        Me.Label61.TabIndex = 7
        Me.Label61.Text = "RGB lock:"
        '
        'OsRGB_Lock
        '
        Me.OsRGB_Lock.Location = New System.Drawing.Point(290, 26)
        Me.OsRGB_Lock.Name = "OsRGB_Lock"
        Me.OsRGB_Lock.OnColour = System.Drawing.Color.LightGray
        Me.OsRGB_Lock.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsRGB_Lock.Size = New System.Drawing.Size(26, 16)
        Me.OsRGB_Lock.SwitchOn = False
        Me.OsRGB_Lock.TabIndex = 8
        Me.OsRGB_Lock.TabStop = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.ForeColor = System.Drawing.Color.White
        Me.Label60.Location = New System.Drawing.Point(180, 49)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(43, 13)
        Me.Label60.TabIndex = 9
        Me.Label60.Text = "Option:"
        Me.Label60.Visible = False
        '
        'OptionSwitch2
        '
        Me.OptionSwitch2.Location = New System.Drawing.Point(290, 48)
        Me.OptionSwitch2.Name = "OptionSwitch2"
        Me.OptionSwitch2.OnColour = System.Drawing.Color.LightGray
        Me.OptionSwitch2.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OptionSwitch2.Size = New System.Drawing.Size(26, 16)
        Me.OptionSwitch2.SwitchOn = False
        Me.OptionSwitch2.TabIndex = 10
        Me.OptionSwitch2.TabStop = False
        Me.OptionSwitch2.Visible = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer))
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Label50)
        Me.Panel5.Controls.Add(Me.Label52)
        Me.Panel5.Controls.Add(Me.Label53)
        Me.Panel5.Controls.Add(Me.OsRoberts)
        Me.Panel5.Controls.Add(Me.Label54)
        Me.Panel5.Location = New System.Drawing.Point(1076, 295)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(180, 94)
        Me.Panel5.TabIndex = 13
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.DimGray
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.White
        Me.Label50.Location = New System.Drawing.Point(0, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(178, 18)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "FOCUS DETECT"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.ForeColor = System.Drawing.Color.White
        Me.Label52.Location = New System.Drawing.Point(10, 27)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(43, 13)
        Me.Label52.TabIndex = 1
        Me.Label52.Text = "Method:"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.ForeColor = System.Drawing.Color.White
        Me.Label53.Location = New System.Drawing.Point(10, 51)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(26, 13)
        Me.Label53.TabIndex = 2
        Me.Label53.Text = "Edge"
        '
        'OsRoberts
        '
        Me.OsRoberts.Location = New System.Drawing.Point(50, 50)
        Me.OsRoberts.Name = "OsRoberts"
        Me.OsRoberts.OnColour = System.Drawing.Color.LightGray
        Me.OsRoberts.OnRingColour = System.Drawing.Color.DarkOrange
        Me.OsRoberts.Size = New System.Drawing.Size(26, 16)
        Me.OsRoberts.SwitchOn = True
        Me.OsRoberts.TabIndex = 3
        Me.OsRoberts.TabStop = False
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.ForeColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(82, 51)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(43, 13)
        Me.Label54.TabIndex = 4
        Me.Label54.Text = "Roberts"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.LightGray
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitButton3, Me.ToolStripComboBox3, Me.ToolStripSeparator4, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripSeparator6, Me.ToolStripButton4, Me.ToolStripButton2, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1260, 25)
        Me.ToolStrip1.TabIndex = 14
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSplitButton3
        '
        Me.ToolStripSplitButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSplitButton3.Name = "ToolStripSplitButton3"
        Me.ToolStripSplitButton3.Size = New System.Drawing.Size(129, 22)
        Me.ToolStripSplitButton3.Text = "ToolStripSplitButton3"
        Me.ToolStripSplitButton3.Visible = False
        '
        'ToolStripComboBox3
        '
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        Me.ToolStripComboBox3.Size = New System.Drawing.Size(121, 25)
        Me.ToolStripComboBox3.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator4.Visible = False
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(79, 22)
        Me.ToolStripButton7.Text = "Save Options"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(101, 22)
        Me.ToolStripButton8.Text = "ToolStripButton8"
        Me.ToolStripButton8.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(96, 22)
        Me.ToolStripButton4.Text = "LED Calibration"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(101, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        Me.ToolStripButton2.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'StatusStrip3
        '
        Me.StatusStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel6, Me.Capframecount, Me.ToolStripStatusLabel7, Me.trigframecount, Me.ToolStripStatusLabel8, Me.Framedrop})
        Me.StatusStrip3.Location = New System.Drawing.Point(0, 694)
        Me.StatusStrip3.Name = "StatusStrip3"
        Me.StatusStrip3.Size = New System.Drawing.Size(1260, 22)
        Me.StatusStrip3.SizingGrip = False
        Me.StatusStrip3.TabIndex = 15
        Me.StatusStrip3.Text = "StatusStrip3"
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(58, 17)
        Me.ToolStripStatusLabel6.Text = "Captured:"
        '
        'Capframecount
        '
        Me.Capframecount.Name = "Capframecount"
        Me.Capframecount.Size = New System.Drawing.Size(13, 17)
        Me.Capframecount.Text = "0"
        Me.Capframecount.ToolTipText = "Click to reset"
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(58, 17)
        Me.ToolStripStatusLabel7.Text = "Triggers:"
        '
        'trigframecount
        '
        Me.trigframecount.Name = "trigframecount"
        Me.trigframecount.Size = New System.Drawing.Size(13, 17)
        Me.trigframecount.Text = "0"
        '
        'ToolStripStatusLabel8
        '
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel8.Size = New System.Drawing.Size(52, 17)
        Me.ToolStripStatusLabel8.Text = "Dropped:"
        '
        'Framedrop
        '
        Me.Framedrop.Name = "Framedrop"
        Me.Framedrop.Size = New System.Drawing.Size(13, 17)
        Me.Framedrop.Text = "0"
        Me.Framedrop.ToolTipText = "Click to reset"
        '
        'StatusStrip4
        '
        Me.StatusStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSSLaTimeCode, Me.TSSLaFeetMeters, Me.TSSLaFeetMeter, Me.ToolStripStatusLabel10, Me.TSSLaFilmType, Me.ToolStripStatusLabel11, Me.TSSLaFramesRecorded, Me.ToolStripStatusLabel12, Me.TSSLaEmbFrmCnt, Me.SSTLaMissingFrames, Me.TSSLaDebug1, Me.TsLabPerf})
        Me.StatusStrip4.Location = New System.Drawing.Point(0, 716)
        Me.StatusStrip4.Name = "StatusStrip4"
        Me.StatusStrip4.Size = New System.Drawing.Size(1260, 22)
        Me.StatusStrip4.SizingGrip = False
        Me.StatusStrip4.TabIndex = 16
        Me.StatusStrip4.Text = "StatusStrip4"
        '
        'TSSLaTimeCode
        '
        Me.TSSLaTimeCode.Name = "TSSLaTimeCode"
        Me.TSSLaTimeCode.Size = New System.Drawing.Size(69, 17)
        Me.TSSLaTimeCode.Text = "00:00:00:00"
        '
        'TSSLaFeetMeters
        '
        Me.TSSLaFeetMeters.Name = "TSSLaFeetMeters"
        Me.TSSLaFeetMeters.Size = New System.Drawing.Size(36, 17)
        Me.TSSLaFeetMeters.Text = "Feet="
        Me.TSSLaFeetMeters.ToolTipText = "Click to switch feet/metres"
        '
        'TSSLaFeetMeter
        '
        Me.TSSLaFeetMeter.Name = "TSSLaFeetMeter"
        Me.TSSLaFeetMeter.Size = New System.Drawing.Size(13, 17)
        Me.TSSLaFeetMeter.Text = "0"
        '
        'ToolStripStatusLabel10
        '
        Me.ToolStripStatusLabel10.Name = "ToolStripStatusLabel10"
        Me.ToolStripStatusLabel10.Size = New System.Drawing.Size(36, 17)
        Me.ToolStripStatusLabel10.Text = "Film:"
        '
        'TSSLaFilmType
        '
        Me.TSSLaFilmType.Name = "TSSLaFilmType"
        Me.TSSLaFilmType.Size = New System.Drawing.Size(19, 17)
        Me.TSSLaFilmType.Text = "S8"
        '
        'ToolStripStatusLabel11
        '
        Me.ToolStripStatusLabel11.Name = "ToolStripStatusLabel11"
        Me.ToolStripStatusLabel11.Size = New System.Drawing.Size(58, 17)
        Me.ToolStripStatusLabel11.Text = "Recorded:"
        '
        'TSSLaFramesRecorded
        '
        Me.TSSLaFramesRecorded.Name = "TSSLaFramesRecorded"
        Me.TSSLaFramesRecorded.Size = New System.Drawing.Size(13, 17)
        Me.TSSLaFramesRecorded.Text = "0"
        '
        'ToolStripStatusLabel12
        '
        Me.ToolStripStatusLabel12.Name = "ToolStripStatusLabel12"
        Me.ToolStripStatusLabel12.Size = New System.Drawing.Size(58, 17)
        Me.ToolStripStatusLabel12.Text = "Embedded:"
        '
        'TSSLaEmbFrmCnt
        '
        Me.TSSLaEmbFrmCnt.Name = "TSSLaEmbFrmCnt"
        Me.TSSLaEmbFrmCnt.Size = New System.Drawing.Size(13, 17)
        Me.TSSLaEmbFrmCnt.Text = "0"
        '
        'SSTLaMissingFrames
        '
        Me.SSTLaMissingFrames.Name = "SSTLaMissingFrames"
        Me.SSTLaMissingFrames.Size = New System.Drawing.Size(30, 17)
        Me.SSTLaMissingFrames.Text = "0000"
        Me.SSTLaMissingFrames.ToolTipText = "Missing embedded frames, click to reset"
        '
        'TSSLaDebug1
        '
        Me.TSSLaDebug1.Name = "TSSLaDebug1"
        Me.TSSLaDebug1.Size = New System.Drawing.Size(800, 17)
        Me.TSSLaDebug1.Spring = True
        Me.TSSLaDebug1.Text = ""
        '
        'TsLabPerf
        '
        Me.TsLabPerf.Name = "TsLabPerf"
        Me.TsLabPerf.Size = New System.Drawing.Size(52, 17)
        Me.TsLabPerf.Text = "Perf log"
        Me.TsLabPerf.ToolTipText = "Click to export the performance log"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel4, Me.TsC2Dversion, Me.ToolStripStatusLabel5, Me.ToolStripStatusLabel1, Me.tsLabLicenceDays, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.tsCamFPS, Me.ToolStripStatusLabel9, Me.TsStatuslabelInfoButton})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 738)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1260, 22)
        Me.StatusStrip1.TabIndex = 17
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(52, 17)
        Me.ToolStripStatusLabel4.Text = "Program:"
        '
        'TsC2Dversion
        '
        Me.TsC2Dversion.Name = "TsC2Dversion"
        Me.TsC2Dversion.Size = New System.Drawing.Size(13, 17)
        Me.TsC2Dversion.Text = "-"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(13, 17)
        Me.ToolStripStatusLabel5.Text = "|"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(80, 17)
        Me.ToolStripStatusLabel1.Text = "Licence days:"
        '
        'tsLabLicenceDays
        '
        Me.tsLabLicenceDays.Name = "tsLabLicenceDays"
        Me.tsLabLicenceDays.Size = New System.Drawing.Size(13, 17)
        Me.tsLabLicenceDays.Text = "-"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(13, 17)
        Me.ToolStripStatusLabel2.Text = "|"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(69, 17)
        Me.ToolStripStatusLabel3.Text = "Camera FPS:"
        '
        'tsCamFPS
        '
        Me.tsCamFPS.Name = "tsCamFPS"
        Me.tsCamFPS.Size = New System.Drawing.Size(13, 17)
        Me.tsCamFPS.Text = "0"
        '
        'ToolStripStatusLabel9
        '
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        Me.ToolStripStatusLabel9.Size = New System.Drawing.Size(900, 17)
        Me.ToolStripStatusLabel9.Spring = True
        Me.ToolStripStatusLabel9.Text = ""
        '
        'TsStatuslabelInfoButton
        '
        Me.TsStatuslabelInfoButton.IsLink = True
        Me.TsStatuslabelInfoButton.Name = "TsStatuslabelInfoButton"
        Me.TsStatuslabelInfoButton.Size = New System.Drawing.Size(52, 17)
        Me.TsStatuslabelInfoButton.Text = "About..."
        '
        'NoIdleTimer
        '
        Me.NoIdleTimer.Interval = 30000
        '
        'tiWake
        '
        Me.tiWake.Interval = 60000
        '
        'RecTim
        '
        Me.RecTim.Interval = 500
        '
        'TmrUnload
        '
        Me.TmrUnload.Interval = 1000
        '
        'Tim300ms
        '
        Me.Tim300ms.Interval = 300
        '
        'GBPCtimer
        '
        Me.GBPCtimer.Interval = 1000
        '
        'RenameTimer
        '
        Me.RenameTimer.Interval = 500
        '
        'EndSaveTimer
        '
        Me.EndSaveTimer.Interval = 500
        '
        'FormUpdateTimer
        '
        Me.FormUpdateTimer.Interval = 30
        '
        'DelayTimer
        '
        Me.DelayTimer.Interval = 100
        '
        'TimAudioRotaryDelay
        '
        Me.TimAudioRotaryDelay.Interval = 300
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ILtransportbuttons
        '
        Me.ILtransportbuttons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ILtransportbuttons.ImageSize = New System.Drawing.Size(16, 16)
        Me.ILtransportbuttons.TransparentColor = System.Drawing.Color.Transparent
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.SynchronizingObject = Me
        '
        'CFLed
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1260, 760)
        Me.Controls.Add(Me.PaDiagnostics)
        Me.Controls.Add(Me.panVectParade)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.PaTransport)
        Me.Controls.Add(Me.PaSaveOptions)
        Me.Controls.Add(Me.PaPictorAudioControls)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.paPictorMinorControls)
        Me.Controls.Add(Me.PaHisto)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip3)
        Me.Controls.Add(Me.StatusStrip4)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.KeyPreview = True
        Me.Name = "CFLed"
        Me.Text = "Film Scanner"
        CType(Me.NudSupTorque, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudTakTorque, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUDcores, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLUTgraph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsRecordAudio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsAllowR2R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsAutoExposure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsBlackLevelStretch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsFocusCentre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsShowFocusBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsShowFocusPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsRGB_Lock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OptionSwitch2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsRoberts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.StatusStrip4.ResumeLayout(False)
        Me.StatusStrip4.PerformLayout()
        Me.StatusStrip3.ResumeLayout(False)
        Me.StatusStrip3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.PaHisto.ResumeLayout(False)
        Me.PaHisto.PerformLayout()
        Me.paPictorMinorControls.ResumeLayout(False)
        Me.paPictorMinorControls.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PaPictorAudioControls.ResumeLayout(False)
        Me.PaPictorAudioControls.PerformLayout()
        Me.PaSaveOptions.ResumeLayout(False)
        Me.PaSaveOptions.PerformLayout()
        Me.PaTransport.ResumeLayout(False)
        Me.PaTransport.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.panVectParade.ResumeLayout(False)
        Me.panVectParade.PerformLayout()
        Me.paPictorMiscDiag.ResumeLayout(False)
        Me.paPictorMiscDiag.PerformLayout()
        Me.paAudioLog.ResumeLayout(False)
        Me.paAudioLog.PerformLayout()
        Me.PaAudioDiag.ResumeLayout(False)
        Me.PaAudioDiag.PerformLayout()
        Me.paLEDDiag.ResumeLayout(False)
        Me.paLEDDiag.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.PaDiag.ResumeLayout(False)
        Me.PaDiag.PerformLayout()
        Me.PaDiagnostics.ResumeLayout(False)
        Me.PaDiagnostics.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
