' Holds the state of a Windows Forms form built around an AxActiveUSB control, with toolbar,
' panel, scroll-bar and picture-box controls declared WithEvents. It also declares public events
' that outside code can handle, and stopwatches for timing. Fixed-size log arrays are indexed by
' pointers that start at -1, and two-slot jagged row buffers start empty. Many settings get
' defaults here, from histogram maxima to sprocket edges and crop size. The constructor only calls
' InitializeComponent, and Dispose releases the components container before the base form cleans
' up.
Imports System.IO.File
Imports WindowsApplication1.My
Imports System.Math
Imports NAudio
Imports System.Net.Sockets
Imports System.Management
Imports System.Drawing.Imaging


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class USBcamForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container released in Dispose, and only when disposing is True and the field is not Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields, so assigning a new object to a field
    ''' moves its handlers to that object and detaches the old one.
    ''' </summary>
    Friend WithEvents ROI As ToolStripDropDownButton
    Friend WithEvents ShowROIoption As ToolStripMenuItem
    Friend WithEvents ButKOT As ToolStripButton
    Friend WithEvents Mag0120 As ToolStripButton
    Friend WithEvents PicCamDisplay As PictureBox
    Friend WithEvents Label1 As ToolStripLabel
    Friend WithEvents Fab1 As FAB
    Friend WithEvents paCamera As Panel
    Friend WithEvents paPictorMenuBar As Panel
    Friend WithEvents cbKOT As CheckBox
    Friend WithEvents cbROI As CheckBox
    Friend WithEvents laMag As Label
    Friend WithEvents buMagUp As Button
    Friend WithEvents buMagDwn As Button
    Friend WithEvents BuFormat As Button
    Friend WithEvents PaXedgeAdjust As Panel
    Friend WithEvents HsLeftEdge As HScrollBar
    Friend WithEvents HsRightEdge As HScrollBar
    Friend WithEvents BuFormatSet As Button
    Friend WithEvents LaXedgeSetRes As Label
    Friend WithEvents HsXtrim As HScrollBar
    Friend WithEvents VsYtrim As VScrollBar
    Friend WithEvents DirectorySearcher1 As DirectoryServices.DirectorySearcher
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents HsMiddle As HScrollBar
    Friend WithEvents AxActiveUSB1 As AxACTIVEUSBLib.AxActiveUSB
    Friend WithEvents laDebug As Label
    Friend WithEvents DebugPicture1 As PictureBox
    Friend WithEvents laScramble As Label

    ''' <summary>
    ''' StartNew begins counting at field initialization, which VB runs before the constructor body,
    ''' so these timers are already running before InitializeComponent.
    ''' </summary>
    Private ProcessTimer As Stopwatch = Stopwatch.StartNew()
    ''' <summary>
    ''' Ticks per second, so seconds equal ticks divided by frequency; for example 3,000,000 ticks
    ''' at 10,000,000 Hz is 0.3 s.
    ''' </summary>
    Private frequency As Long = Stopwatch.Frequency
    Private ProcessTime As Double = 0
    Private ProcessTimer2 As Stopwatch = Stopwatch.StartNew()
    Private ProcessTime2 As Double = 0
    Private RecordTimer As Stopwatch = Stopwatch.StartNew()
    Private RecordLogging As Boolean = False
    Private elapsedMs As Long

    ''' <summary>
    ''' Raising any of these events with no handler attached does nothing, so the form works without
    ''' subscribers.
    ''' </summary>
    Public Event Cam_FrameReady As Cam_FrameReadyEventHandler
    Public Event Cam_FrameAcquired As Cam_FrameAcquiredEventHandler
    Public Event Cam_FrameAcquiredX As Cam_FrameAcquiredXEventHandler
    Public Event Cam_RawFrameAcquired As Cam_RawFrameAcquiredEventHandler
    Public Event Cam_FrameRecorded As Cam_FrameRecordedEventHandler
    Public Event Cam_FrameDropped As Cam_FrameDroppedEventHandler
    Public Event Cam_MouseDownEvent As Cam_MouseDownEventEventHandler
    Public Event Cam_MouseMoveEvent As Cam_MouseMoveEventEventHandler
    Public Event Cam_MouseUpEvent As Cam_MouseUpEventEventHandler
    Public Event Cam_ShowROI As Cam_ShowROIEventHandler
    Public Event Cam_ShowZoom As Cam_ShowZoomEventHandler
    Public Event Cam_KeyPress As Cam_KeyPressEventHandler
    Public Event Cam_UpdateROIrequest As Cam_UpdateROIrequestEventHandler
    Public Event Cam_DoAutoROI As Cam_DoAutoROIEventHandler
    Public Event Cam_UpdateParade As Cam_UpdateParadeEventHandler
    Public Event Cam_UpdateHisto As Cam_UpdateHistoEventHandler
    Public Event Cam_UpdateVectorscope As Cam_UpdateVectorscopeEventHandler
    Public Event Cam_UpdateSDmonitor As Cam_UpdateSDmonitorEventHandler
    Public Event Cam_SetConditionalPreviewFlash As Cam_SetConditionalPreviewFlashEventHandler

    ''' <summary>
    ''' VB bounds are upper indices, so this array has 501 slots (0 to 500) and CapLogArray has
    ''' 100,001 slots.
    ''' </summary>
    Private FullCapLogArray(500) As FullCaptureLog
    Private CapLogArray(100000) As CaptureLog
    ''' <summary>
    ''' Starting at -1 means an increment before each write lands the first entry at index 0.
    ''' </summary>
    Private CapLogPointer As Integer = -1
    Private RAWpointer As Integer = -1
    Private FAXpointer As Integer = -1
    Private RDYpointer As Integer = -1
    Private RECpointer As Integer = -1
    ''' <summary>
    ''' Each of these jagged arrays has two slots, 0 and 1, and every slot is Nothing until a byte
    ''' or Boolean array is assigned to it.
    ''' </summary>
    Private rowsPackArray(1)() As Byte
    Private rows16bitArray(1)() As Byte
    Private rowsByteArray(1)() As Byte
    Private slicedPixelArray(1)() As Boolean
    Private m_CamAvailable As Boolean = False
    Private m_PlayRate As Single
    Private m_HistoBins As Integer
    Private m_HistoSteps As Short
    Private m_RoiX1 As Integer
    Private m_RoiY1 As Integer
    Private m_RoiX2 As Integer
    Private m_RoiY2 As Integer
    Private m_ShowROI As Boolean = False
    ''' <summary>
    ''' Nine Single coefficients, one for each pairing of the r, g and b letters in their names, all
    ''' starting at 0.0.
    ''' </summary>
    Private m_rr As Single
    Private m_rg As Single
    Private m_rb As Single
    Private m_gr As Single
    Private m_gg As Single
    Private m_gb As Single
    Private m_br As Single
    Private m_bg As Single
    Private m_bb As Single
    Private m_historead As Boolean
    Private m_deviceversion As String
    Private m_DeviceSerialNumber As String
    Private m_FocusAid As Boolean = False
    Private m_FocusCentre As Boolean = True
    Private m_FocusThreshold As Integer = 16
    Private m_FocusDetectMode As Boolean = False
    Private m_ShowFocusBox As Boolean = True
    Private m_ShowFocusPicture As Boolean = True
    ''' <summary>
    ''' A default of 255 is the top of the 8-bit range 0 to 255, matching the size of the 256-entry
    ''' RedHisto arrays below.
    ''' </summary>
    Private m_MaxRed As Integer = 255
    Private m_MaxGreen As Integer = 255
    Private m_MaxBlue As Integer = 255
    Private m_MaxLuma As Integer = 255
    Private m_PrevMaxRed As Integer = 255
    Private m_PrevMaxGreen As Integer = 255
    Private m_PrevMaxBlue As Integer = 255
    Private m_MinPixCntThreshold As Integer = 1
    Private m_RedHisto() As Integer
    Private m_GreenHisto() As Integer
    Private m_BlueHisto() As Integer
    Private m_LumaHisto() As Integer
    Private m_Red255pixels As Integer = 0
    Private m_Green255pixels As Integer = 0
    Private m_Blue255pixels As Integer = 0
    Private m_Luma255pixels As Integer = 0
    Private m_MaxRGBpntr As Integer = 0
    ''' <summary>
    ''' The two reverse factors start differently, at 1.0 for X and 0.0 for Y.
    ''' </summary>
    Private m_ReverseX As Single = 1.0F
    Private m_ReverseY As Single = 0.0F
    Private m_AllowCropAdjust As Boolean = True
    Private changeCropX As Boolean = False
    Private m_ChunkTimestampAvailable As Boolean = False
    Private m_ChunkFrameIDAvailable As Boolean = False
    Private m_Display As Boolean = True
    Private m_Draw As Boolean = False
    Private m_DoAutoROI As Boolean = True
    Private showFormat As Boolean = False
    Private closeFormat As Boolean = False
    Private calcXoffset As Integer = 0
    Private calcYoffset As Integer = 0
    Private startCapFlag As Boolean = False
    Private startCapAudioFlag As Boolean = False
    Private m_CaptureFileName As String = ""
    Private CaptureFileString As String = ""
    Private SetCaptureFPS As Boolean = False
    Private startNaudio As Boolean = False
    Private m_ShowSprkSearchArea As Boolean = True
    Private m_ShowFoundSprocketArea As Boolean = False
    Private m_ShowOffsets As Boolean = False
    Private m_SerialReceivedValue As Integer = 0
    Private m_S8_R8 As Boolean = True
    Private m_SearchAreaWidth As Integer = 0
    Private m_SearchAreaHeight As Integer = 0
    Private m_CropTopDefault As Integer = 0
    Private m_CropLeftDefault As Integer = 0
    Private m_RefXstartOffset As Integer = 0
    Private m_RefYstartOffset As Integer = 0
    Private startSearchRow As Integer = 0
    Private startSearchColumn As Integer = 0
    Private Ybias As Integer = 0
    Private Xbias As Integer = 0
    Private aspectMin As Double = 0.72
    Private aspectMax As Double = 0.88
    Private RightFound As Boolean = False
    Private TopFound As Boolean = False
    Private LeftFound As Boolean = False
    Private BottomFound As Boolean = False
    Private SprocketWidthMin As Integer
    Private SprocketWidthMax As Integer
    Private SprocketHeightMin As Integer
    Private SprocketHeightMax As Integer
    Private R1 As Short = 0
    Private R2 As Short = 0
    Private C1 As Short = 0
    Private C2 As Short = 0
    ''' <summary>
    ''' Bound 256 gives 257 entries, one more than RedHisto(255), which has 256 entries for levels 0
    ''' to 255.
    ''' </summary>
    Private m_LastRedHisto(256) As Integer
    Private m_LastGrnHisto(256) As Integer
    Private m_LastBluHisto(256) As Integer
    ''' <summary>
    ''' 100,001 by 5 integers, which is 500,005 values or about 2,000,020 bytes, allocated each time
    ''' the form is created.
    ''' </summary>
    Private TestResults(100000, 4) As Integer
    Private TestRespntr As Integer = 0
    Private m_SprocketLeftEdge As Integer = 0
    ''' <summary>
    ''' With these defaults the right edge is 400 past the left edge and the bottom edge is 600
    ''' below the top edge.
    ''' </summary>
    Private m_SprocketRightEdge As Integer = 400
    Private m_SprocketTopEdge As Integer = 450
    Private m_SprocketBottomEdge As Integer = 1050
    Private m_SprocketHoleFound As Boolean = False
    Private m_Crop As Boolean = False
    ''' <summary>
    ''' The default crop size is 1920 by 1080 pixels.
    ''' </summary>
    Private m_CropXsize As Integer = 1920
    Private m_CropYsize As Integer = 1080
    Private m_CropAdjustMode As Boolean = False
    Private m_SprocketSearchAreaSet As Boolean = False
    Private UpdateROI As Boolean = False
    Private m_FindSprocket As Boolean = True
    Private m_StabTop As Boolean = True
    Private m_StabRight As Boolean = True
    Private xStart As Integer = 280
    Private yStart As Integer = 590
    ''' <summary>
    ''' Field initializers run in declaration order, so xStart and yStart must stay declared above
    ''' these lines; if they were moved below, these fields would copy 0 instead of 280 and 590.
    ''' </summary>
    Private LastValidStartX As Integer = xStart
    Private LastValidStartY As Integer = yStart
    Private lastStabDiffX As Integer = 0
    Private lastStabDiffY As Integer = 0
    ''' <summary>
    ''' The pixel slice defaults to 38, while the row and column slice levels both default to 40.
    ''' </summary>
    Private m_PixelSlice As Integer = 38
    Private m_rowSliceLevel As Integer = 40
    Private m_colSliceLevel As Integer = 40
    Private SprocketFound As Boolean = False
    Private m_XedgeTrimMode As Boolean = False
    Private m_leftXtrim As Integer = 0
    Private m_rightXtrim As Integer = 0
    Private m_ActiveUSB_Invalidate As Boolean = False
    Private validity As Integer = 0
    Private m_Timestamp As Double = 0
    Private imageBytes As Integer
    Private DIBimage(1)() As Byte
    ''' <summary>
    ''' Two bytes (indices 0 and 1), unlike DIBimage, whose two slots hold whole arrays.
    ''' </summary>
    Private DIBimageDec(1) As Byte
    ''' <summary>
    ''' Indices 0 to 39 give 40 bytes.
    ''' </summary>
    Private DIBheader(39) As Byte
    Private decimate As Integer = 8
    ''' <summary>
    ''' Each of these has 257 inner arrays (0 to 256), all Nothing until allocated.
    ''' </summary>
    Private colHistoDataB(256)() As Integer
    Private colHistoDataG(256)() As Integer
    Private colHistoDataR(256)() As Integer
    Private colMaxR() As Integer
    Private colMaxG() As Integer
    Private colMaxB() As Integer
    Private RedHisto(255) As Integer
    Private GreenHisto(255) As Integer
    Private BlueHisto(255) As Integer
    ''' <summary>
    ''' Four inner Single arrays (0 to 3), all Nothing until assigned.
    ''' </summary>
    Private m_chanStats(3)() As Single
    Private m_showDigitalSprocket As Boolean = False
    Private scopesBusy As Boolean = False
    Private m_ValidDongle As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This attribute makes the debugger step over the method by default when Just My Code is on.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees that MyBase.Dispose runs even if components.Dispose throws.
        Try
            ' AndAlso short-circuits, so components is never touched when disposing is False,
            ' which is the finalizer path, or when it is Nothing.
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
