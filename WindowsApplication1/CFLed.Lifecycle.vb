' Holds the form's startup, shutdown and resize handling, plus the fields that the rest of the
' partial class shares. On load it starts the USB link, makes sure the data folder exists, passes
' the dongle state to the camera window and shows it. It then copies the saved settings into the
' controls and the USB object, seeds the exposure and step values for each channel, sends the LED
' counts and enables the idle timer. Closing undoes this in order: it stops capture and transport,
' disables the timers, saves the settings, asks the dongle worker to stop, then disposes the
' camera window and the USB object.
Imports System.Management
Imports System.Threading
Imports NAudio.Wave
Imports System.Environment

Partial Public Class CFLed
    Inherits System.Windows.Forms.Form

    Public WithEvents Camviewer As New USBcamForm
    Private FW_Msg_Shown As Boolean = False
    Private FW_Lease_Check As Boolean = False

    Public m_Recording As Boolean = False
    Public WithEvents waveIn As WaveInEvent = New WaveInEvent()
    Public Toggle As Boolean = True
    Dim GrabThrd As New Thread(AddressOf GrabThread)
    Public PICUSBobj As New PIC_USB
    Public secDong As New DongleManager
    Public WithEvents CFLedobj As New CFLedRegisters
    Public WithEvents AutoRGBobj As New AutoRGBLevels
    Public AVIoptions As New AVI_Options
    Public AutoWL As New AutoWLadjust
    Public TranspMenu As New TranspCaptDiag
    Public CalibrateLEDs As New SetRGBpot
    Public BootLoader As New BootLoader3
    Public InternetDateTime As New InternetTime

    Public CorrectorInitOK As Boolean = False
    Public CorrectorRecording As Boolean = False
    Public CorrectorStarted As Boolean = False 'Move From CameraActive
    Public CorrectorLastError As Integer = 0
    Public CorrectorStartPending As Boolean = False 'Move from cameraactive
    Public RecordPending As Integer = 0 'Move from CameraActive
    Private m_HistoInvert As Boolean = False 'Histogram Invert flag for easier reading
    'Audio
    Private LastEmbedCounter As Long = 0
    Private MissingEmbedFrames As Integer = 0
    Private logfile As String = ""

    ''' <summary>
    ''' The Graphics is bound to this 256×256 bitmap, so if the bitmap is ever replaced, a new
    ''' Graphics must be made from it.
    ''' </summary>
    Dim LUTGraphBuffer As New Bitmap(256, 256)
    Dim LUTGraphGraphics As Graphics = Graphics.FromImage(LUTGraphBuffer)

    Public ADCbutton As Integer = 0 'Manual whitebalance decoding
    Dim BayXoffset As Integer = 0 'Bayer Offsets
    Dim BayYoffset As Integer = 0
    Dim RGBPanelMousedown As Boolean = False
    Dim GamPanelMousedown As Boolean = False
    Dim NegPanelMousedown As Boolean = False
    Dim CMPanelMousedown As Boolean = False
    Dim TransportPanelMouseDown As Boolean = False
    Dim TransportMouseDown As Boolean = False
    Dim HistoPanelMouseDown As Boolean = False
    Dim DiagnosticsPanelMouseDown As Boolean = False
    Dim LUTgraphPanelMouseDown As Boolean = False
    Dim FlashPanelMouseDown As Boolean = False
    Dim MotorPanelMouseDown As Boolean = False
    Dim SaveMouseDown As Boolean = False
    Dim HistoMouseDown As Boolean = False
    Public WheelDirection As Integer = -1

    Dim ReverseKnobs As Integer = -1
    Dim previewState As Boolean = False

    'Pictor Stuff
    Dim PictorTension As Integer = 10 'default pictor width
    Dim PictorStretch As Integer = 15 'default pictor width
    Dim VertStabState As Boolean = False
    Dim yTrimValue As Integer = 0
    Dim FilmTypeS8_R8 As Boolean = False
    Dim RecFlash As Boolean = False

    ''' <summary>
    ''' In VB the bound is the top index, so this array has 11 elements, 0 to 10.
    ''' </summary>
    Dim PixelTest(10) As Integer
    Dim PixelTestDupCount As Integer = 0 'duplicate counter
    Dim RecentTrigger As Boolean = False

    ' FPS Counter Objects for LoopTimer and ProcessTimer calculation
    Dim LoopTimer As Stopwatch = Stopwatch.StartNew '(9/10/18)
    Dim ProcessTimer As Stopwatch = Stopwatch.StartNew '(1/15/19)
    Dim FramePeriodTimer As Stopwatch = Stopwatch.StartNew
    ''' <summary>
    ''' This is Stopwatch ticks per second, so elapsed ticks divided by it gives seconds.
    ''' </summary>
    Dim frequency As Long = Stopwatch.Frequency '(2/9/19)

    Dim FirstRecFrameOffset As Long = 0
    ''' <summary>
    ''' Unlike the three timers above, this one is created stopped.
    ''' </summary>
    Dim RecFrmTimer As New Stopwatch

    Private ResetRecFrmTimer As Boolean = False
    ''' <summary>
    ''' This buffer holds 41 values, indexes 0 to 40, and AveBuffPntr indexes into it.
    ''' </summary>
    Dim AverageBuffer(40) As Double
    Dim AveBuffPntr As Integer = 0
    ''' <summary>
    ''' This is a 30001 × 5 table indexed by PDindex.
    ''' </summary>
    Dim PerfData(30000, 4) As UInteger
    Dim PDindex As Integer = 0
    Dim laserpeak As Integer = 0 '(3/26/19)

    'Sprocket Locate Variables (4/7/19)
    Dim SprocketCounter As Integer = 0
    Dim SprocketAngle As Double = 0.0
    Dim SprocketAmplitude As Double = 6 'default is 6 now 1/15/20

    'Required by the Windows Form Designer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the USB link once, shows the camera window, puts the saved settings into the controls
    ''' that show them and into the USB link, and hands the licence dongle's state to the camera
    ''' window.
    ''' </summary>
    Private Sub CFled_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The link is requested before the lines below write TrigDelay, MagicLaserMode and
        ' LeadingEdgeTrigger into the same object.
        PICUSBobj.InitPICUSB = True
        IO.Directory.CreateDirectory(DataDir)
        ' This is set before Show, so the camera window already has the dongle state when its own
        ' Load runs.
        Camviewer.ValidDongle = secDong.okDongle
        Camviewer.Show()

        ' Any other stored value, empty included, falls through to Super 8. The handlers are
        ' called directly with Nothing as their event args.
        Select Case My.Settings.FilmType
            Case "R8"
                ObR8_MouseDown(ObR8, Nothing)
                ObR8.ShowSelectedState = True
            Case "9.5"
                Ob95_MouseDown(Ob95, Nothing)
                Ob95.ShowSelectedState = True
            Case "16"
                Ob16_MouseDown(Ob16, Nothing)
                Ob16.ShowSelectedState = True
            Case Else
                ObS8_Mousedown(ObS8, Nothing)
                ObS8.ShowSelectedState = True
        End Select
        RcFocusAid.LabelText = My.Settings.FocusLevel.ToString()
        ' This maps 64 focus steps onto one full turn, using floating division then rounding. For
        ' example 16 gives 90 degrees and 10 gives 56.25, which rounds to 56.
        RcFocusAid.PointerAngle = CInt(360 * My.Settings.FocusLevel / 64)
        UpdateIntFPS()
        UpdateFrameShiftControl()
        obStabVertical.ShowSelectedState = My.Settings.VerticalStab
        obStabHorizontal.ShowSelectedState = My.Settings.HorizontalStab
        panVectParade.Visible = My.Settings.DoScopes
        CbFileSuffix.SelectedIndex = My.Settings.FileType
        ' The slider is inverted: a ParadeGamma of 5 shows as 100, and a higher gamma moves the
        ' slider down.
        hsParadeGamma.Value = 105 - My.Settings.ParadeGamma
        OsBlackLevelStretch.SwitchOn = My.Settings.BLgamStrch
        OsLog.SwitchOn = My.Settings.H_Log
        cbALAverage.Checked = My.Settings.ALaverage
        Panel6.Visible = My.Settings.CMvisible
        WheelDirection = My.Settings.ReverseMouseWheel
        ' The switch shows on only for 1, so the default of -1 or any other value shows it off.
        TranspMenu.MyOptions.OptionSwitch1.SwitchOn = (WheelDirection = 1)
        TranspMenu.MyOptions.ComboBox1.SelectedIndex = My.Settings.SelectedTrigDelay
        ' The delay comes from the item chosen by the index set just above, so every list item
        ' must convert to UInteger.
        PICUSBobj.TrigDelay = CUInt(TranspMenu.MyOptions.ComboBox1.SelectedItem)
        PICUSBobj.MagicLaserMode = My.Settings.MLMactive
        TranspMenu.MyOptions.OsMLM.SwitchOn = My.Settings.MLMactive
        PICUSBobj.LeadingEdgeTrigger = My.Settings.LaserPosEdge
        ' The switch shows the opposite of LaserPosEdge.
        TranspMenu.MyOptions.OsSprocketEdge.SwitchOn = Not My.Settings.LaserPosEdge

        For c As Integer = RED_CHAN To BLU_CHAN
            RGBCActExposure(c) = NOM_EXP_COUNT
            ' This uses integer division and drops the remainder. For example, a span of 1000 with
            ' StepMax 64 gives 15.
            RGBStep(c) = (MaxExpCount - MIN_EXP_COUNT) \ StepMax
        Next
        SendLEDcounts()
        StepGammas(0, True, True, True)
        ' The idle timer is enabled last, once every setting above is in place.
        NoIdleTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Stops a running capture and the transport, stops the timers, saves the settings, ends the
    ''' dongle poll and closes the camera window and the USB link.
    ''' </summary>
    Private Sub CFled_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' StartStopCapture is called only when capture isn't already off.
        If CapturingState <> CAPTURE_OFF Then StartStopCapture()
        CFLedobj.Stop_Click()
        CFLedobj.FormUpdateTimer.Enabled = False
        ' Disabling these stops further Tick events while the objects below are torn down.
        For Each t As System.Windows.Forms.Timer In {NoIdleTimer, tiWake, RecTim, EndSaveTimer, RenameTimer, Tim300ms, TmrUnload, DelayTimer}
            t.Enabled = False
        Next
        My.Settings.Save()
        ' CancelAsync only requests a stop and does not wait. The worker has to check
        ' CancellationPending itself.
        secDong.BackgroundWorker1.CancelAsync()
        Camviewer.CamAcquire = False
        ' Acquisition is cleared just above, before the window is disposed.
        Camviewer.Dispose()
        PICUSBobj.Dispose()
    End Sub

    ''' <summary>
    ''' Brings back inside the client area any panel that the resize left outside it.
    ''' </summary>
    Private Sub CFled_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Only the form's direct children are checked, so panels nested inside other containers
        ' are left where they are.
        For Each p As Control In Controls
            If TypeOf p Is Panel Then
                ' Min caps the right edge and Max is applied last, so a panel wider than the
                ' client area ends at 0. For example, with width 800, a 300-wide panel at 650
                ' moves to 500.
                p.Left = Math.Max(0, Math.Min(p.Left, ClientSize.Width - p.Width))
                p.Top = Math.Max(0, Math.Min(p.Top, ClientSize.Height - p.Height))
            End If
        Next
    End Sub

End Class
