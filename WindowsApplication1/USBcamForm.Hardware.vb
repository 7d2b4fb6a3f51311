' Exposes the camera control AxActiveUSB1 to the rest of the form as a set of properties and
' methods, most of which forward one call to the control inside a Try block that swallows failures
' and returns a fixed fallback value. Some settings are kept in form fields and applied later: the
' ROI corners are stored one at a time and then used by SetROI and OverlayRectangle, and the
' histogram bin and step values are used by every histogram getter. Each histogram getter also
' refreshes the per-channel maximum-level and bin-255 fields, which the GetMax and 255count
' getters only read back. StartCapture does not call the control; it only sets the path and flags
' that are read elsewhere.
Option Strict On

Imports System.Threading

Partial Public Class USBcamForm
    Inherits System.Windows.Forms.Form

    '''  Hardware Declarations  '''
#Region "Hardware Declarations"



    ''' <summary>
    ''' Reads the two characters at positions 6 and 7 (1-based) of the current mode's name from
    ''' ModeList, so a name whose 6th and 7th characters are "BG" gives 2. A Format index outside
    ''' ModeList, or a name shorter than 6 characters, throws inside the Try and gives 4, the same
    ''' as a non-Bayer camera.
    ''' </summary>
    Public ReadOnly Property GetBayerLayout As Integer
        Get
            'returns 0=GB.RG;1=GR.BG;2=BG.GR;3=RG.GB, ELSE returns 4 meaning unknown
            'following is documentation oddity.....does not match axactiveUSB documentation??
            Dim rtnval As Integer : rtnval = 4
            If BayerCamera Then
                Try
                    Dim mode As String : mode = Mid$(ModeList(AxActiveUSB1.Format), 6, 2)
                    Select Case mode
                        Case "GB"
                            rtnval = 0
                        Case "GR"
                            rtnval = 1
                        Case "BG"
                            rtnval = 2
                        Case "RG"
                            rtnval = 3
                        Case Else
                            rtnval = 4
                    End Select
                Catch ex As Exception
                    rtnval = 4
                End Try
            Else
                rtnval = 4
            End If
            Return rtnval
        End Get
    End Property
    ''' <summary>
    ''' Reads and writes the control's Bayer setting only when BayerCamera is set. Otherwise, or
    ''' when the control throws, the getter returns 0 and the setter does nothing.
    ''' </summary>
    Public Property BayerMode As Short
        Get
            Dim bayer As Short
            bayer = 0
            If BayerCamera Then
                Try
                    bayer = AxActiveUSB1.Bayer
                Catch ex As Exception

                End Try
            End If
            Return bayer
        End Get
        Set(value As Short)

            If BayerCamera Then
                Try
                    AxActiveUSB1.Bayer = value
                Catch ex As Exception
                End Try
            End If
        End Set
    End Property
    Public Property SwapBytes As Boolean
        Get
            Return False
        End Get
        Set(value As Boolean)

        End Set
    End Property
    ''' <summary>
    ''' Draws a rectangle using the corners stored by RoiX1 to RoiY2, so those must be set first;
    ''' the assigned value is passed as the control's last argument. A corner above 32767 makes the
    ''' Short conversion throw, and the error is swallowed, so nothing is drawn.
    ''' </summary>
    Public WriteOnly Property OverlayRectangle As Short

        Set(value As Short)

            Try
                AxActiveUSB1.OverlayRectangle(CType(m_RoiX1, Short), CType(m_RoiY1, Short), CType(m_RoiX2, Short), CType(m_RoiY2, Short), value)
            Catch ex As Exception

            End Try
        End Set

    End Property

    ''' <summary>
    ''' Only True clears the overlay; False is ignored.
    ''' </summary>
    Public WriteOnly Property ClearOverlay As Boolean
        Set(value As Boolean)
            If value Then
                Try
                    AxActiveUSB1.OverlayClear()
                Catch ex As Exception

                End Try
            End If
        End Set
    End Property
    Public WriteOnly Property OverlayColour As System.Drawing.Color
        Set(value As System.Drawing.Color)

            Try
                AxActiveUSB1.OverlayColor = value
            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' The text is always placed at the fixed position 5,5.
    ''' </summary>
    Public WriteOnly Property OverlayForText As String

        Set(value As String)

            Try
                AxActiveUSB1.OverlayText(CType(5, Short), CType(5, Short), value)
            Catch ex As Exception

            End Try
        End Set
    End Property
    Public Property Overlay As Boolean
        Get
            Dim rtnval As Boolean
            Try
                rtnval = AxActiveUSB1.Overlay
            Catch ex As Exception
                rtnval = False
            End Try


            Return rtnval

        End Get
        Set(value As Boolean)

            Try
                AxActiveUSB1.Overlay = value
            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' Failures are swallowed here, but the two sequence capture properties below have no Try, so
    ''' control errors from them reach the caller.
    ''' </summary>
    Public WriteOnly Property CreateSequence As Integer
        Set(value As Integer)

            Try
                AxActiveUSB1.CreateSequence(value)
            Catch ex As Exception

            End Try
        End Set
    End Property
    Public WriteOnly Property StartSequenceCapture As Integer
        Set(value As Integer)
            AxActiveUSB1.StartSequenceCapture(value)
        End Set
    End Property
    ''' <summary>
    ''' The assigned value is ignored; any assignment stops the sequence capture.
    ''' </summary>
    Public WriteOnly Property StopSequenceCapture As Boolean
        Set(value As Boolean)
            AxActiveUSB1.StopSequenceCapture()
        End Set
    End Property
    ''' <summary>
    ''' The four corner setters only store values; nothing reaches the camera until SetROI or
    ''' OverlayRectangle is assigned.
    ''' </summary>
    Public WriteOnly Property RoiX1 As Integer
        Set(value As Integer)
            m_RoiX1 = value
        End Set
    End Property
    Public WriteOnly Property RoiY1 As Integer
        Set(value As Integer)
            m_RoiY1 = value
        End Set
    End Property
    Public WriteOnly Property RoiX2 As Integer
        Set(value As Integer)
            m_RoiX2 = value
        End Set
    End Property
    Public WriteOnly Property RoiY2 As Integer
        Set(value As Integer)
            m_RoiY2 = value
        End Set
    End Property

    ''' <summary>
    ''' Applies the stored corners only when assigned True.
    ''' </summary>
    Public WriteOnly Property SetROI As Boolean
        Set(value As Boolean)
            If value Then
                Try
                    AxActiveUSB1.SetROI(m_RoiX1, m_RoiY1, m_RoiX2, m_RoiY2)
                Catch ex As Exception
                End Try
            End If
        End Set
    End Property
    ''' <summary>
    ''' Stored for the Get*Histo getters, which pass both values on every histogram request.
    ''' </summary>
    Public WriteOnly Property HistoBins As Integer
        Set(value As Integer)

            m_HistoBins = value
        End Set
    End Property
    Public WriteOnly Property HistoSteps As Short
        Set(value As Short)

            m_HistoSteps = value
        End Set
    End Property

    ''' <summary>
    ''' Requests the red histogram (channel 1), takes bin 255 as the saturated-pixel count, and
    ''' scans down from 255 to the first non-empty bin to find the highest level present; an
    ''' all-empty histogram gives 0. With ALaverage set, the reported maximum becomes the integer
    ''' average of the last reported maximum and the previous call's raw maximum, so if those are
    ''' 200 and 210 it becomes 205. The new raw maximum only takes effect on a later call. A
    ''' histogram with fewer than 256 entries throws at index 255 and falls into the Catch.
    ''' </summary>
    Public ReadOnly Property GetRedHisto As Integer()

        Get

            Dim tmpmax As Integer
            Try
                m_RedHisto = CType(AxActiveUSB1.GetHistogram(1, m_HistoBins, m_HistoSteps), Integer())
                m_Red255pixels = m_RedHisto(255)
                For i = 255 To 0 Step -1
                    If m_RedHisto(i) > 0 Then
                        tmpmax = i
                        Exit For
                    End If
                Next
                If My.Settings.ALaverage Then
                    m_MaxRed = (m_MaxRed + m_PrevMaxRed) \ 2
                Else
                    m_MaxRed = tmpmax
                End If
                ' Saved after the average is taken so that the next call averages against this
                ' frame's raw maximum.
                m_PrevMaxRed = tmpmax
            Catch ex As Exception
                ' Fallback is an all-zero array with 257 entries (indices 0 to 256) and a maximum
                ' of 255, so callers can still index bin 255.
                Dim dum(256) As Integer
                m_RedHisto = dum
                m_MaxRed = 255
                m_Red255pixels = 0

            End Try

            Return m_RedHisto
        End Get

    End Property
    ''' <summary>
    ''' Same steps as GetRedHisto, using channel 2 and the green fields.
    ''' </summary>
    Public ReadOnly Property GetGreenHisto As Integer()

        Get
            Dim tmpmax As Integer
            Try
                m_GreenHisto = CType(AxActiveUSB1.GetHistogram(2, m_HistoBins, m_HistoSteps), Integer())
                m_Green255pixels = m_GreenHisto(255)
                For i = 255 To 0 Step -1
                    If m_GreenHisto(i) > 0 Then
                        tmpmax = i
                        Exit For
                    End If
                Next
                If My.Settings.ALaverage Then
                    m_MaxGreen = (m_MaxGreen + m_PrevMaxGreen) \ 2
                Else
                    m_MaxGreen = tmpmax
                End If
                m_PrevMaxGreen = tmpmax
            Catch ex As Exception
                Dim dum(256) As Integer
                m_GreenHisto = dum
                m_MaxGreen = 255
                m_Green255pixels = 0

            End Try
            Return m_GreenHisto

        End Get

    End Property

    ''' <summary>
    ''' Same steps as GetRedHisto, using channel 3 and the blue fields.
    ''' </summary>
    Public ReadOnly Property GetBlueHisto As Integer()
        Get
            Dim tmpmax As Integer
            Try
                m_BlueHisto = CType(AxActiveUSB1.GetHistogram(3, m_HistoBins, m_HistoSteps), Integer())
                m_Blue255pixels = m_BlueHisto(255)
                For i = 255 To 0 Step -1
                    If m_BlueHisto(i) > 0 Then
                        tmpmax = i
                        Exit For
                    End If
                Next
                If My.Settings.ALaverage Then
                    m_MaxBlue = (m_MaxBlue + m_PrevMaxBlue) \ 2
                Else
                    m_MaxBlue = tmpmax
                End If
                m_PrevMaxBlue = tmpmax
            Catch ex As Exception
                Dim dum(256) As Integer
                m_BlueHisto = dum
                m_MaxBlue = 255
                m_Blue255pixels = 0

            End Try
            Return m_BlueHisto

        End Get

    End Property

    ''' <summary>
    ''' Luma (channel 0) gets no averaging. If every bin is empty, the loop never assigns, so
    ''' m_MaxLuma keeps its previous value.
    ''' </summary>
    Public ReadOnly Property GetLumaHisto As Integer()

        Get
            Try
                m_LumaHisto = CType(AxActiveUSB1.GetHistogram(0, m_HistoBins, m_HistoSteps), Integer())
                m_Luma255pixels = m_LumaHisto(255)
                For i = 255 To 0 Step -1
                    If m_LumaHisto(i) > 0 Then
                        m_MaxLuma = i
                        Exit For
                    End If
                Next
            Catch ex As Exception
                Dim dum(256) As Integer
                m_LumaHisto = dum
                m_MaxLuma = 255
                m_Luma255pixels = 0

            End Try

            ' After a luma request, all three colour maxima and bin-255 counts are overwritten
            ' with the luma values. GetMaxRed and the others therefore report luma until a colour
            ' histogram is read again.
            m_Red255pixels = m_Luma255pixels
            m_Green255pixels = m_Luma255pixels
            m_Blue255pixels = m_Luma255pixels

            m_MaxRed = m_MaxLuma
            m_MaxGreen = m_MaxLuma
            m_MaxBlue = m_MaxLuma
            Return m_LumaHisto


        End Get

    End Property
    Public Property MinPixCountThreshold As Integer
        Get
            Return m_MinPixCntThreshold
        End Get
        Set(value As Integer)
            m_MinPixCntThreshold = value
        End Set
    End Property
    ''' <summary>
    ''' These getters return cached values only; they change only when the matching Get*Histo
    ''' getter, or GetLumaHisto, is called.
    ''' </summary>
    Public ReadOnly Property GetMaxRed As Integer
        Get
            Return m_MaxRed

        End Get
    End Property
    Public ReadOnly Property GetMaxGreen As Integer
        Get
            Return m_MaxGreen
        End Get
    End Property
    Public ReadOnly Property GetMaxBlue As Integer
        Get
            Return m_MaxBlue
        End Get
    End Property
    Public ReadOnly Property GetmaxLuma As Integer
        Get
            Return m_MaxLuma
        End Get
    End Property
    Public ReadOnly Property GetRed255count As Integer
        Get
            Return m_Red255pixels
        End Get
    End Property
    Public ReadOnly Property GetGreen255count As Integer
        Get
            Return m_Green255pixels
        End Get
    End Property
    Public ReadOnly Property GetBlue255count As Integer
        Get
            Return m_Blue255pixels
        End Get
    End Property
    Public ReadOnly Property GetLuma255count As Integer
        Get
            Return m_Luma255pixels
        End Get
    End Property

    ''' <summary>
    ''' Stores the control's statistics array for the channel in m_chanStats. The channel must be a
    ''' valid index into m_chanStats; on failure the existing entry is left unchanged.
    ''' </summary>
    Public Sub GetImageStats(chan As Short)

        Try
            m_chanStats(chan) = CType(AxActiveUSB1.GetImageStat(chan), Single())
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Calls GetImageStat with a second argument of 2 and returns element 5 of the result. The
    ''' preset valstat array is replaced by the returned one, and any failure, including a result
    ''' that is too short, returns 0.
    ''' </summary>
    Public ReadOnly Property ChanImageStatMax(ByVal chan As Short) As Single
        Get

            Dim valstat(8) As Single
            Try
                valstat = CType(AxActiveUSB1.GetImageStat(chan, CType(2, Short)), Single())
                Return valstat(5)
            Catch ex As Exception
                Return 0
            End Try

        End Get
    End Property
    ''' <summary>
    ''' Returns element 0 of the channel's statistics, or 0 on failure, which callers cannot tell
    ''' apart from a real zero.
    ''' </summary>
    Public ReadOnly Property GetImageStatMean(ByVal chan As Short) As Single
        Get

            Dim valstat(8) As Single
            Try
                valstat = CType(AxActiveUSB1.GetImageStat(chan), Single())
                Return valstat(0)
            Catch ex As Exception
                Return 0
            End Try

        End Get
    End Property

    Public ReadOnly Property GetBitsPerChannel As Long
        Get
            Try
                Return AxActiveUSB1.GetBitsPerChannel()
            Catch ex As Exception
                Return 0
            End Try


        End Get
    End Property

    ''' <summary>
    ''' Sends the NewLUT field as an Object, with the assigned value as the second argument, so
    ''' NewLUT must be filled before assigning.
    ''' </summary>
    Public WriteOnly Property SetLUT As Short

        Set(value As Short)

            Try
                AxActiveUSB1.SetLUT(CType(NewLUT, Object), value)
            Catch ex As Exception

            End Try
        End Set

    End Property

    ''' <summary>
    ''' Both frame-rate getters return 0 when the control throws.
    ''' </summary>
    Public ReadOnly Property GetFPSAcquired As Single
        Get
            Try
                Return AxActiveUSB1.GetFPSAcquired()
            Catch ex As Exception
                Return 0
            End Try

        End Get
    End Property

    Public ReadOnly Property GetFPS As Single
        Get
            Try
                Return AxActiveUSB1.GetFPS()
            Catch ex As Exception
                Return 0
            End Try


        End Get
    End Property
    ''' <summary>
    ''' Unlike most members here, a failed save is reported to the user in a message box.
    ''' </summary>
    Public WriteOnly Property SaveImage As String
        Set(value As String)

            Try
                AxActiveUSB1.SaveImage(value)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set

    End Property
    Public WriteOnly Property PlayRate As Single
        Set(value As Single)

            m_PlayRate = value
        End Set
    End Property


    ''' <summary>
    ''' Records the path and picks the flags from capMode: 1 sets only SetCaptureFPS, 3 sets only
    ''' startNaudio, and any other value, such as 2, clears both. Setting startCapFlag last arms the
    ''' capture that other code starts later.
    ''' </summary>
    Public Sub StartCapture(ByVal path As String, ByVal capMode As Integer)
        CaptureFileString = path
        m_CaptureFileName = path
        Select Case capMode
            Case 1
                SetCaptureFPS = True
                startNaudio = False
            Case 3
                SetCaptureFPS = False
                startNaudio = True
            Case Else

                SetCaptureFPS = False
                startNaudio = False
        End Select
        startCapFlag = True

    End Sub
    ''' <summary>
    ''' Acts only on True. The record log is written even if the control's StopCapture call failed.
    ''' </summary>
    Public WriteOnly Property StopCapture As Boolean
        Set(value As Boolean)
            If value Then
                ' A capture still waiting for its first frame is not started afterwards.
                startCapFlag = False
                Try
                    AxActiveUSB1.StopCapture()
                Catch ex As Exception

                End Try

                If RecordLogging Then
                    WriteRecLog()
                End If
            End If
        End Set
    End Property
    Public WriteOnly Property CreateVideo As String
        Set(value As String)

            Try
                AxActiveUSB1.CreateVideo(value)
            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' The assigned value is ignored, and the control is always called with 0, 0, 0.
    ''' </summary>
    Public WriteOnly Property StartVideoCapture As Boolean
        Set(value As Boolean)

            Try
                AxActiveUSB1.StartVideoCapture(0, 0, 0)
            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' The assigned value is ignored. After stopping, Trigger is turned off, the calling thread
    ''' waits 100 ms, and Trigger is turned on again, so Trigger is left True whatever it was
    ''' before.
    ''' </summary>
    Public WriteOnly Property StopVideoCapture As Boolean
        Set(value As Boolean)

            Try
                AxActiveUSB1.StopVideoCapture()
            Catch ex As Exception

            End Try
            Try
                AxActiveUSB1.Trigger = False
            Catch ex As Exception

            End Try
            Thread.Sleep(100)
            Try
                AxActiveUSB1.Trigger = True
            Catch ex As Exception

            End Try
        End Set
    End Property

    ''' <summary>
    ''' The title bar is rebuilt after the dialog closes so that it shows the camera and video mode
    ''' selected at that point. A Camera or Format index outside CamList or ModeList leaves the
    ''' title unchanged.
    ''' </summary>
    Public WriteOnly Property ShowPropPages As Boolean
        Set(value As Boolean)
            If value Then
                Try
                    AxActiveUSB1.ShowPropertyPages()
                Catch ex As Exception

                End Try
                Try
                    Me.Text = CamList(AxActiveUSB1.Camera) _
                        & "   Video Mode: " & ModeList(AxActiveUSB1.Format)
                Catch ex As Exception

                End Try
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns 100 when the control cannot be read.
    ''' </summary>
    Public Property Magnification As Single
        Get
            Try
                Return AxActiveUSB1.Magnification
            Catch ex As Exception
                Return 100
            End Try


        End Get
        Set(value As Single)
            Try
                AxActiveUSB1.Magnification = value
            Catch ex As Exception

            End Try
        End Set
    End Property
    ''' <summary>
    ''' On failure, returns a two-element array whose entries are Nothing, while the audio list
    ''' below falls back to two "None" entries.
    ''' </summary>
    Public ReadOnly Property GetListOfCODECs As Array
        Get
            Try
                Return CType(AxActiveUSB1.GetCodecList(), String())
            Catch ex As Exception
                Dim arrayDimA(0 To 1) As String
                Return arrayDimA
            End Try
        End Get
    End Property
    Public WriteOnly Property ShowCodecDlg As Boolean
        Set(value As Boolean)
            If value Then
                Try
                    AxActiveUSB1.ShowCodecDlg()
                Catch ex As Exception
                    MsgBox("No settings available for this CODEC")
                End Try
            End If
        End Set
    End Property
    Public WriteOnly Property SetCodec As String
        Set(value As String)

            Try
                AxActiveUSB1.SetCodec(value)
            Catch ex As Exception

            End Try
        End Set
    End Property
    Public ReadOnly Property GetListOfAudioDevices As Array
        Get

            Try
                Return CType(AxActiveUSB1.GetAudioList(), String())
            Catch ex As Exception
                Dim arrayDimA(0 To 1) As String
                arrayDimA(0) = "None"
                arrayDimA(1) = "None"
                Return arrayDimA
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Uses the control's own format list, indexed by its current Format, and returns "None" on any
    ''' failure, including an index out of range.
    ''' </summary>
    Public ReadOnly Property GetCurrentFormat As String
        Get
            Try
                Dim formatList() As String = CType(AxActiveUSB1.GetFormatList(), String())
                Return formatList(AxActiveUSB1.Format)
            Catch ex As Exception
                Return "None"
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Returns -1 when the audio source cannot be read.
    ''' </summary>
    Public Property AudioSource As Short
        Get
            Try
                Return AxActiveUSB1.GetAudioSource()
            Catch ex As Exception
                Return -1
            End Try

        End Get
        Set(value As Short)
            Try
                AxActiveUSB1.SetAudioSource(value)
            Catch ex As Exception

            End Try
        End Set
    End Property
    Public Property AudioLevel As Single
        Get
            Try
                AudioLevel = AxActiveUSB1.GetAudioLevel()
            Catch ex As Exception

            End Try
            Return 0           ' there is Not Get Audio Level popr request in the dll
        End Get
        Set(value As Single)
            Try
                AxActiveUSB1.SetAudioLevel(value)
            Catch ex As Exception

            End Try
        End Set

    End Property
    ''' <summary>
    ''' Opens the dialog on any assignment, True or False.
    ''' </summary>
    Public WriteOnly Property ShowAudioDlg As Boolean
        Set(value As Boolean)
            Try
                AxActiveUSB1.ShowAudioDlg()
            Catch ex As Exception

            End Try
        End Set

    End Property
    ''' <summary>
    ''' The getter returns True only when the control reports "RisingEdge". In every other case,
    ''' including a failed read, it also writes "FallingEdge" to the control, so reading this
    ''' property can change the camera setting.
    ''' </summary>
    Public Property TrigPolarity As Boolean
        Get
            Dim trgstr As String
            Try
                trgstr = AxActiveUSB1.TriggerActivation

            Catch ex As Exception
                trgstr = ""
            End Try
            If trgstr = "RisingEdge" Then
                Return True
            Else
                Try
                    AxActiveUSB1.TriggerActivation = "FallingEdge"
                Catch ex As Exception

                End Try
                Return False
            End If

        End Get

        Set(value As Boolean)

            If value Then
                Try
                    AxActiveUSB1.TriggerActivation = "RisingEdge"
                Catch ex As Exception

                End Try

            Else
                Try
                    AxActiveUSB1.TriggerActivation = "FallingEdge"
                Catch ex As Exception

                End Try
            End If

        End Set
    End Property
    ''' <summary>
    ''' As with TrigPolarity, True means "ExposureActive". Any other value, or a failed read, causes
    ''' the getter to write "FrameStart" to the camera before returning False.
    ''' </summary>
    Public Property TrigMode1 As Boolean
        Get
            Dim trgstr As String : trgstr = "FrameStart"
            Try
                trgstr = AxActiveUSB1.TriggerSelector

            Catch ex As Exception
                trgstr = "FrameStart"
            End Try
            If trgstr = "ExposureActive" Then
                Return True
            Else
                Try
                    AxActiveUSB1.TriggerSelector = "FrameStart"
                Catch ex As Exception

                End Try
                Return False
            End If

        End Get

        Set(value As Boolean)

            If value Then
                Try
                    AxActiveUSB1.TriggerSelector = "ExposureActive"
                Catch ex As Exception

                End Try

            Else
                Try
                    AxActiveUSB1.TriggerSelector = "FrameStart"
                Catch ex As Exception

                End Try
            End If

        End Set
    End Property


    ''' <summary>
    ''' Saves the current trigger source, using "Line0" if it cannot be read, switches to
    ''' "Software", fires one trigger and restores the saved source. Each step has its own Try, so
    ''' the restore still runs if the trigger fails. The assigned value is ignored.
    ''' </summary>
    Public WriteOnly Property DoSingleSWtrigger As Boolean
        Set(value As Boolean)
            Dim prevtrigsrc As String : prevtrigsrc = "Line0"
            Try
                prevtrigsrc = AxActiveUSB1.TriggerSource

            Catch ex As Exception

            End Try
            Try
                AxActiveUSB1.TriggerSource = "Software"
            Catch ex As Exception

            End Try
            Try
                AxActiveUSB1.SoftTrigger()
            Catch ex As Exception

            End Try
            Try
                AxActiveUSB1.TriggerSource = prevtrigsrc
            Catch ex As Exception

            End Try
        End Set

    End Property

    Public ReadOnly Property CameraAvailable As Boolean
        Get
            Return m_CamAvailable
        End Get
    End Property
    ''' <summary>
    ''' Both this getter and CamAcquire report False when the control cannot be read.
    ''' </summary>
    Public Property ExtTrigger As Boolean
        Get
            Dim Trig As Boolean
            Try
                Trig = AxActiveUSB1.Trigger
            Catch ex As Exception
                Trig = False
            End Try

            Return Trig
        End Get

        Set(value As Boolean)

            Try
                AxActiveUSB1.Trigger = value
            Catch ex As Exception

            End Try

        End Set
    End Property
    Public Property CamAcquire As Boolean
        Get
            Dim cmacapture As Boolean
            Try
                cmacapture = AxActiveUSB1.Acquire
            Catch ex As Exception
                cmacapture = False
            End Try

            Return cmacapture
        End Get

        Set(value As Boolean)

            Try
                AxActiveUSB1.Acquire = value
            Catch ex As Exception

            End Try

        End Set
    End Property
    Public WriteOnly Property SetLUTmode As Boolean
        Set(value As Boolean)

            Try
                AxActiveUSB1.LUTMode = value
            Catch ex As Exception

            End Try
        End Set
    End Property

    ''' <summary>
    ''' The assigned value is ignored. The file name joins the firmware version and serial number
    ''' and then removes characters that are not allowed in file names. For example, version "1.2/3"
    ''' and serial "A:7" give "fw1.23snA7" and the file DataDir\c2dcamsettingsfw1.23snA7.dat.
    ''' </summary>
    Public WriteOnly Property SaveSettings As Boolean
        Set(value As Boolean)

            Dim newfilename As String : newfilename = "fw" & DeviceFirmwareVersion & "sn" & DeviceSerialNumber

            For Each c As Char In System.IO.Path.GetInvalidFileNameChars()
                newfilename = newfilename.Replace(c, "")
            Next

            Dim settingsfilename As String : settingsfilename = DataDir & "\c2dcamsettings" & newfilename & ".dat"
            Try
                AxActiveUSB1.SaveSettings(settingsfilename)

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Reads the firmware string and caches it in m_deviceversion. On failure, assigning to the
    ''' property name sets the value returned when the Get ends, so the caller receives "0", and
    ''' SaveSettings then builds a name starting with "fw0sn".
    ''' </summary>
    Public ReadOnly Property DeviceFirmwareVersion As String
        Get
            Try
                m_deviceversion = AxActiveUSB1.GetFeatureString("DeviceFirmwareVersion")
                Return m_deviceversion
            Catch ex As Exception
                DeviceFirmwareVersion = "0"
                m_deviceversion = "0"

            End Try

        End Get

    End Property

#End Region


End Class
