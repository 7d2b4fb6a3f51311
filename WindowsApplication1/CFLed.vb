Imports WindowsApplication1.capstan
Imports System.IO
Imports System.Security.Cryptography
Imports WindowsApplication1.BootLoader2
Imports System.ComponentModel
Imports System.Threading
Imports WindowsApplication1.Dongle
Imports System.Management
Imports NAudio.Wave

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CFLed
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Designer-managed container; components added to it are disposed along with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' System.Windows.Forms.Timer raises Tick on the UI thread through the message loop, so its
    ''' handlers can touch controls directly. A slow Tick handler, though, delays every other timer
    ''' and UI event on this form.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents StatusStrip3 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Capframecount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents trigframecount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel8 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Framedrop As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar7 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar8 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar4 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar3 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar2 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents picLUTgraph As System.Windows.Forms.PictureBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents NoIdleTimer As System.Windows.Forms.Timer
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents chkSetColour As System.Windows.Forms.CheckBox
    Friend WithEvents CmControl1 As CMControl
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents buCMreset As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents laCorrectorStatus As System.Windows.Forms.Label
    Friend WithEvents cbAllowDelaySave As System.Windows.Forms.CheckBox
    Friend WithEvents HcHistogram As HistoClass
    Friend WithEvents ButHistoMenu As System.Windows.Forms.Button
    Friend WithEvents cbALAverage As System.Windows.Forms.CheckBox
    Friend WithEvents laDetectedVersion As System.Windows.Forms.Label
    Friend WithEvents rcSprocketFrameShift As RotaryControl3
    Friend WithEvents rbVerbose3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbVerbose2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbVerbose1 As System.Windows.Forms.RadioButton
    Friend WithEvents paAudioLog As System.Windows.Forms.Panel
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents laValidity As System.Windows.Forms.Label
    Friend WithEvents PbC2DUSBactive As System.Windows.Forms.ProgressBar
    Friend WithEvents tiWake As System.Windows.Forms.Timer
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbCuda As System.Windows.Forms.CheckBox
    Friend WithEvents LaR2R As System.Windows.Forms.Label
    Friend WithEvents OsAllowR2R As OptionSwitch
#End Region

    'Audio Recording
    ''' <summary>
    ''' WaveFileWriter writes the RIFF and data chunk sizes only when it is disposed, so an
    ''' undisposed file has a header that players read as empty or truncated. Dispose it only after
    ''' waveIn has stopped, so that no DataAvailable buffer is written to a closed writer.
    ''' </summary>
    Dim writer As NAudio.Wave.WaveFileWriter
    '

    ' {-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_}
    ' {-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_- Recording -_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-}
    ' {-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_-_}
    ''' <summary>
    ''' These three values form a state set held in a plain Integer rather than an Enum, so nothing
    ''' rejects an out-of-range value. A new state needs a number other than 0, 1 or 2.
    ''' </summary>
    Const RECORD_NOT_REQUESTED As Integer = 0
    Const RECORD_PENDING As Integer = 1
    Const RECORD_ACTIVE As Integer = 2
    Dim MinimumRecordDelay As Long
    Const R8FRAMESDELAY As Double = 89200      'R8(89200 with B&W; and Pwm 300. Norm = 72000 with Pwm 280.)
    Const S8FRAMESDELAY As Double = 47900    'S8 - The same as R8
    ' -- Histo --

    '
    Dim EmbedPixelData As Integer
    '
    '
    'Draw Rectangle as ROI selector
    Dim ROIXdwn As Integer
    Dim ROIYdwn As Integer
    Dim ROIXmove As Integer
    Dim ROIYmove As Integer
    Dim ROIleft As Integer            'Left
    Dim ROItop As Integer             'Top
    Dim ROIwidth As Integer
    Dim ROIheight As Integer
    Dim ROIdragmode As Integer          'Drag mode SIZE MOVE
    ''' <summary>
    ''' Declared As Object, so member calls on it are late-bound. A wrong member name fails only at
    ''' run time, with MissingMemberException.
    ''' </summary>
    Dim CurROI As Object
    'These get set with the position of the raw image from the top left as 0,0 after we will...
    'have to remove the digital stabilisation offset from BayXoffset amd BayYoffset
    'Mousing down on graphs
    '
    Dim m_Cursor_Offset As Point
    Dim mousewheel_target As Integer
    Dim mouse_downX As Integer
    '
    ' --- Recording
    'R8 / S8 recording flag
    'Flash to signify recording
    'Video Mode
    'Frames dropped
    'File stuff
    Dim savefilename As String

    ' --- Transport / Record 

    ''' <summary>
    ''' Stopwatch.ElapsedTicks counts in Stopwatch.Frequency units, not the 100 ns ticks of
    ''' TimeSpan. For example, at a frequency of 3,000,000 a reading of 75,000 ticks is 25 ms.
    ''' Mixing the two units gives times that are off by the ratio of the two frequencies.
    ''' </summary>
    Dim ticksThisTime As Long
    Dim ProcTime As Double
    Dim FrameTime As Double
    Dim ProcStrt As Double
    Dim ProcStep As Double
    Dim ProcRecTime As Double
    ' DAQ Data Values
    Dim m_SearchOffsetX As Integer
    Dim m_SearchOffsetY As Integer

    ' -- Buffer/Time average --

    ' -- Perfomance monitoring

    Private Const ES_DISPLAY_REQUIRED As Integer = &H2

    ''' <summary>
    ''' Win32 call that tells Windows the system or display is in use, so it does not sleep or blank
    ''' the screen. The state belongs to the calling thread. With ES_CONTINUOUS (&amp;H80000000,
    ''' which in this Integer parameter is -2147483648) it lasts until that same thread calls again
    ''' with ES_CONTINUOUS alone. It returns the previous state, or 0 on failure.
    ''' </summary>
    Private Declare Function SetThreadExecutionState Lib "kernel32" (ByVal esFlags As Integer) As Integer
End Class
