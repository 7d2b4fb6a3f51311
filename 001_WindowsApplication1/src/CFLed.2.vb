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
    ''' <summary>
    ''' Created but not started here; a Thread can only be started once.
    ''' </summary>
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

    Dim LUTGraphBuffer As New Bitmap(256, 256)
    ''' <summary>
    ''' Field initializers run in declaration order, so this must stay below LUTGraphBuffer, or
    ''' FromImage would get Nothing. All drawing on this Graphics lands in that bitmap.
    ''' </summary>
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
    ''' Holds 11 values, indexes 0 to 10.
    ''' </summary>
    Dim PixelTest(10) As Integer
    Dim PixelTestDupCount As Integer = 0 'duplicate counter
    Dim RecentTrigger As Boolean = False

    ' FPS Counter Objects for LoopTimer and ProcessTimer calculation
    Dim LoopTimer As Stopwatch = Stopwatch.StartNew '(9/10/18)
    Dim ProcessTimer As Stopwatch = Stopwatch.StartNew '(1/15/19)
    Dim FramePeriodTimer As Stopwatch = Stopwatch.StartNew
    ''' <summary>
    ''' Ticks per second; seconds = elapsed ticks / frequency, e.g. 1,500,000 ticks at 10,000,000 Hz
    ''' is 0.15 s.
    ''' </summary>
    Dim frequency As Long = Stopwatch.Frequency '(2/9/19)

    Dim FirstRecFrameOffset As Long = 0
    ''' <summary>
    ''' Created stopped, so it reads zero until started.
    ''' </summary>
    Dim RecFrmTimer As New Stopwatch

    Private ResetRecFrmTimer As Boolean = False
    ''' <summary>
    ''' Holds 41 samples, indexes 0 to 40, for AveBuffPntr to walk.
    ''' </summary>
    Dim AverageBuffer(40) As Double
    Dim AveBuffPntr As Integer = 0
    ''' <summary>
    ''' VB bounds are upper indexes: 30001 rows by 5 columns, so PDindex is valid from 0 to 30000.
    ''' </summary>
    Dim PerfData(30000, 4) As UInteger
    Dim PDindex As Integer = 0
    Dim laserpeak As Integer = 0 '(3/26/19)

    'Sprocket Locate Variables (4/7/19)
    Dim SprocketCounter As Integer = 0
    Dim SprocketAngle As Double = 0.0
    Dim SprocketAmplitude As Double = 6 'default is 6 now 1/15/20

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Field initializers have already run, so these objects exist when designer code executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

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

End Class
