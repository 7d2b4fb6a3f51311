' Wraps the AxActiveUSB1 camera control for the rest of the form, and keeps the form's own
' processing state in the same place. Most setters either store a flag or number in an m_ field,
' or forward a value to a named camera feature inside a Try block. Camera exceptions are swallowed
' or turned into fixed fallback values, so a caller never sees a control failure. Changes that
' touch the sensor readout (crop, reverse, ISP) are made with acquisition paused, and the previous
' acquire state is then restored. S8_R8 sets the film geometry that the sprocket search and the
' crop defaults depend on, so it should be set before ResetXstart and ResetYstart are used.
Option Explicit On
Option Strict Off

Imports System.Threading
Imports System.Math
Imports System.Management
Imports System.Runtime.InteropServices  'for DLLimport
Imports System.IO 'for Internal Files dll
Imports AForge.Imaging
Imports AForge.Imaging.Filters
Imports System.Drawing.Drawing2D
Imports ACTIVEUSBLib
Imports NAudio
Imports NAudio.Wave
Imports FlashFillLib6410M2
Imports System.Net.Sockets
Imports ClientServerCom7

Partial Public Class USBcamForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The getter returns the stored flag. The setter also shows laScramble whenever the value is
    ''' False and hides it when True, so the label always mirrors the flag.
    ''' </summary>
    Public Property ValidDongle As Boolean
        Get
            Return m_ValidDongle
        End Get
        Set(ByVal value As Boolean)
            m_ValidDongle = value
            laScramble.Visible = Not value
        End Set
    End Property

    ''' <summary>
    ''' The assigned value is not consulted: any assignment, True or False, issues the same fixed
    ''' WriteRegister call on the control.
    ''' </summary>
    Public WriteOnly Property EnableAUSBStreaming As Boolean
        Set(ByVal value As Boolean)
            AxActiveUSB1.WriteRegister(-1, 12345)
        End Set
    End Property

    ''' <summary>
    ''' Stores the flag and shows or hides DebugPicture1 to match, so the two never disagree.
    ''' </summary>
    Public WriteOnly Property ShowDigSprkt() As Boolean
        Set(ByVal value As Boolean)
            m_showDigitalSprocket = value
            DebugPicture1.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Besides storing the flag, every assignment raises changeCropX, so the crop X position is
    ''' marked for recalculation whichever way the flag goes.
    ''' </summary>
    Public WriteOnly Property SprocketSearchAreaSet As Boolean
        Set(ByVal value As Boolean)
            m_SprocketSearchAreaSet = value
            changeCropX = True
        End Set
    End Property

    Public WriteOnly Property AllowCropAdjust() As Boolean
        Set(ByVal value As Boolean)
            m_AllowCropAdjust = value
        End Set
    End Property

    ''' <summary>
    ''' Selects the control's processing back end through Affinity: True writes -2 and False writes
    ''' -1, per the inline comments. Convert.ToInt16 is used because Affinity is a Short. The
    ''' Affinity property further down reads and writes the same value raw.
    ''' </summary>
    Public WriteOnly Property Cuda() As Boolean
        Set(ByVal value As Boolean)
            Try
                If value = True Then
                    AxActiveUSB1.Affinity = Convert.ToInt16(-2) 'cuda
                Else
                    AxActiveUSB1.Affinity = Convert.ToInt16(-1)  'opencl
                End If

            Catch ex As Exception

            End Try
        End Set
    End Property

    Public Property ShowROI As Boolean
        Get
            Return m_ShowROI
        End Get
        Set(ByVal value As Boolean)
            m_ShowROI = value
        End Set
    End Property

    ''' <summary>
    ''' True means Super8 and False means Regular 8. The setter rebuilds the aspect window, start
    ''' point, default crop and search area, and sprocket size limits as one set, and the values
    ''' depend on both the film type and CFLEDconstvar.pictorVersion.
    ''' </summary>
    Public Property S8_R8() As Boolean
        Get
            Return m_S8_R8
        End Get
        Set(ByVal value As Boolean)
            m_S8_R8 = value
            ' Aspect limits bound an accepted sprocket shape. Super8 accepts 0.72 to 0.88 and
            ' Regular 8 accepts 1.29 to 1.58, so the two ranges never overlap.
            If m_S8_R8 Then 'Super8
                aspectMin = 0.72
                aspectMax = 0.88
            Else 'Regular 8
                aspectMin = 1.29
                aspectMax = 1.58
            End If

            ' The "pro" branch uses larger pixel figures than the other branch throughout. For
            ' example, Super8 sprocket width runs 290 to 430 here against 200 to 320 otherwise,
            ' and the search area is 576 by 1008 against 384 by 768.
            If CFLEDconstvar.pictorVersion = "pro" Then
                xStart = 398
                yStart = 622
                m_CropTopDefault = 312
                ' This reads the S8_R8 getter, which returns m_S8_R8. The field was assigned at
                ' the top of the setter, so the new film type is already in effect here; moving
                ' that assignment below this point would select the wrong branch.
                If S8_R8 Then
                    m_CropLeftDefault = 684
                    m_SearchAreaWidth = 576
                    m_SearchAreaHeight = 1008
                    m_RefXstartOffset = 460
                    CFLEDconstvar.SearchStartS8offsetY = 576
                    SprocketWidthMin = 290
                    SprocketWidthMax = 430
                    SprocketHeightMin = 370
                    SprocketHeightMax = 540
                Else
                    m_CropLeftDefault = 684
                    m_SearchAreaWidth = 960
                    m_SearchAreaHeight = 888
                    m_RefXstartOffset = 950
                    CFLEDconstvar.SearchStartR8offsetY = 0
                    SprocketWidthMin = 570
                    SprocketWidthMax = 850
                    SprocketHeightMin = 400
                    SprocketHeightMax = 590
                End If
            Else
                xStart = 280
                yStart = 590
                m_CropTopDefault = 484
                If S8_R8 Then
                    m_CropLeftDefault = 50
                    m_SearchAreaWidth = 384
                    m_SearchAreaHeight = 768
                    m_RefXstartOffset = 324
                    CFLEDconstvar.SearchStartS8offsetY = 590 'pictor
                    SprocketWidthMin = 200
                    SprocketWidthMax = 320
                    SprocketHeightMin = 255
                    SprocketHeightMax = 415
                Else
                    m_CropLeftDefault = 50
                    m_SearchAreaWidth = 736 ' relative to search start x.
                    m_SearchAreaHeight = 752
                    m_RefXstartOffset = 670
                    CFLEDconstvar.SearchStartR8offsetY = 0
                    SprocketWidthMin = 400
                    SprocketWidthMax = 650
                    SprocketHeightMin = 280
                    SprocketHeightMax = 460
                End If
            End If

            ' The crop height depends only on the version, not on the film type: 1536 for "pro"
            ' and 1080 otherwise. ResetYstart uses this value to centre the crop vertically.
            If CFLEDconstvar.pictorVersion = "pro" Then
                m_CropYsize = 1536

            Else
                m_CropYsize = 1080

            End If

        End Set
    End Property

    ''' <summary>
    ''' Returns the IspEnable feature value. If the control throws, it returns -10 so callers can
    ''' tell a read failure from a genuine feature value.
    ''' </summary>
    Public ReadOnly Property GetISPstate As Single
        Get
            Try
                Return AxActiveUSB1.GetFeature("IspEnable")
            Catch ex As Exception
                Return -10
            End Try
        End Get

    End Property
    ''' <summary>
    ''' Acts only when GetBayerLayout is below 4. It stops CamAcquire, writes IspEnable as 0 and
    ''' then sets CamAcquire back to True; the assigned value is not consulted.
    ''' </summary>
    Public WriteOnly Property DisableISP As Single
        Set(ByVal mode As Single)
            If GetBayerLayout < 4 Then
                CamAcquire = False
                Try
                    AxActiveUSB1.SetFeature("IspEnable", 0)
                Catch ex As Exception

                End Try
                CamAcquire = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Centres the crop horizontally, with the result forced to an even number. Example: sensor
    ''' 2048 and crop 1440 give a difference of 608, then 608 \ 4 = 152, then 152 * 2 = 304. A
    ''' difference of 610 also gives 304, because integer division drops the remainder.
    ''' </summary>
    Public WriteOnly Property ResetXstart As Boolean
        Set(ByVal mode As Boolean)
            xStart = ((SensorWidth - m_CropXsize) \ 4) * 2 'must be 2x
        End Set
    End Property

    ''' <summary>
    ''' Centres the crop vertically without the even rounding. Example: sensor 2048 and m_CropYsize
    ''' 1536 give (2048 - 1536) \ 2 = 256.
    ''' </summary>
    Public WriteOnly Property ResetYstart As Boolean
        Set(ByVal mode As Boolean)
            yStart = (SensorHeight - m_CropYsize) \ 2
        End Set
    End Property

    ''' <summary>
    ''' Sets both the search area overlay and the found sprocket overlay. ShowSearchRegion below
    ''' writes only the first of these two flags.
    ''' </summary>
    Public WriteOnly Property ShowAreas As Boolean
        Set(ByVal mode As Boolean)
            m_ShowSprkSearchArea = mode
            m_ShowFoundSprocketArea = mode
        End Set
    End Property

    Public WriteOnly Property ShowOffsets As Boolean
        Set(ByVal mode As Boolean)
            m_ShowOffsets = mode
        End Set
    End Property

    Public Property PixelSlice As Integer
        Get
            Return m_PixelSlice
        End Get
        Set(ByVal mode As Integer)
            m_PixelSlice = mode
        End Set
    End Property

    Public Property rowSliceLevel As Integer
        Get
            Return m_rowSliceLevel
        End Get
        Set(ByVal mode As Integer)
            m_rowSliceLevel = mode
        End Set
    End Property

    Public Property colSliceLevel As Integer
        Get
            Return m_colSliceLevel
        End Get
        Set(ByVal mode As Integer)
            m_colSliceLevel = mode
        End Set
    End Property

    Public Property CropEnable() As Boolean
        Get
            Return m_Crop
        End Get
        Set(ByVal mode As Boolean)
            ' Crop is changed with Acquire off. The saved Acquire value is then written back, so a
            ' stream that was running keeps running and a stopped one stays stopped.
            Dim oldmode As Boolean = AxActiveUSB1.Acquire
            AxActiveUSB1.Acquire = False
            AxActiveUSB1.Crop = mode
            m_Crop = mode
            AxActiveUSB1.Acquire = oldmode
        End Set
    End Property

    ''' <summary>
    ''' Turning the search on also resets TestRespntr to 0; turning it off leaves TestRespntr
    ''' unchanged.
    ''' </summary>
    Public WriteOnly Property FindSprocket As Boolean
        Set(ByVal mode As Boolean)
            m_FindSprocket = mode
            If mode Then
                TestRespntr = 0
            End If
        End Set
    End Property
    Public WriteOnly Property ShowSearchRegion() As Boolean
        Set(ByVal mode As Boolean)
            m_ShowSprkSearchArea = mode
        End Set
    End Property
    Public WriteOnly Property ReverseX() As Boolean
        Set(ByVal mode As Boolean)
            ' The flag is stored as 1 or 0 because SetFeature takes a number rather than a
            ' Boolean.
            If (mode) Then
                m_ReverseX = 1
            Else
                m_ReverseX = 0
            End If
            ' The caller's acquire state is saved before acquisition is paused for the feature
            ' write, and it is put back at the end.
            Dim tmpAcquire As Boolean = CamAcquire
            CamAcquire = False 'don't call with top UI thread or we deadlock
            Try
                AxActiveUSB1.SetFeature("ReverseX", m_ReverseX)
                ' BayerMode is read, then 0 is written and then the saved value is written back.
                ' This makes the setter run again with the same mode after the mirror change.
                Dim tmp As Short = BayerMode
                BayerMode = 0 'necessary to flip order of bayer
                BayerMode = tmp
            Catch ex As Exception

            End Try

            CamAcquire = True
            CamAcquire = tmpAcquire
        End Set
    End Property
    ''' <summary>
    ''' Mirrors ReverseX exactly but for the vertical axis, with the same pause, Bayer re-apply and
    ''' restore sequence.
    ''' </summary>
    Public WriteOnly Property ReverseY() As Boolean
        Set(ByVal mode As Boolean)
            If (mode) Then
                m_ReverseY = 1
            Else
                m_ReverseY = 0
            End If
            Dim tmpAcquire As Boolean = CamAcquire
            CamAcquire = False 'don't call with top UI thread or we deadlock
            Try
                AxActiveUSB1.SetFeature("ReverseY", m_ReverseY)
                Dim tmp As Short = BayerMode
                BayerMode = 0 'necessary to flip order of bayer
                BayerMode = tmp
            Catch
            End Try
            CamAcquire = True
            CamAcquire = tmpAcquire
        End Set
    End Property

    Public WriteOnly Property FocusAid() As Boolean
        Set(ByVal mode As Boolean)
            m_FocusAid = mode
        End Set
    End Property
    Public WriteOnly Property FocusCentre() As Boolean
        Set(ByVal mode As Boolean)
            m_FocusCentre = mode
        End Set
    End Property
    Public WriteOnly Property FocusThreshold() As Integer
        Set(ByVal mode As Integer)
            m_FocusThreshold = mode
        End Set
    End Property
    Public WriteOnly Property FocusDetectMode() As Boolean
        Set(ByVal mode As Boolean)
            m_FocusDetectMode = mode
        End Set
    End Property
    Public WriteOnly Property ShowFocusBox() As Boolean
        Set(ByVal mode As Boolean)
            m_ShowFocusBox = mode
        End Set
    End Property
    Public WriteOnly Property ShowFocusPicture() As Boolean
        Set(ByVal mode As Boolean)
            m_ShowFocusPicture = mode
        End Set
    End Property
    ''' <summary>
    ''' Being Default, this property lets the form be indexed by a feature name to get its step
    ''' size. It returns 8 when the control throws.
    ''' </summary>
    Default Public ReadOnly Property GetFeatureIncrement(ByVal featurename As String) As Integer
        Get
            Try
                Return AxActiveUSB1.GetFeatureIncrement(featurename)
            Catch ex As Exception
                Return 8
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Returns the text "Not Supported" instead of raising when the control cannot report the type.
    ''' </summary>
    Public ReadOnly Property GetFeatureType(ByVal featurename As String) As String
        Get
            Try
                Return AxActiveUSB1.GetFeatureType(featurename)
            Catch ex As Exception

                Return "Not Supported"
            End Try
        End Get
    End Property
    ''' <summary>
    ''' A failed read returns 0, which callers cannot tell apart from a real zero value.
    ''' </summary>
    Public ReadOnly Property GetFeature(ByVal featurename As String) As Single
        Get
            Try
                Return AxActiveUSB1.GetFeature(featurename)
            Catch ex As Exception
                Return 0
            End Try


        End Get
    End Property
    ''' <summary>
    ''' Any exception from the control is reported as False, meaning the feature is not available.
    ''' </summary>
    Public ReadOnly Property IsFeatureAvailable(ByVal featurename As String) As Boolean 'may require reading registers but shouldn't change state
        Get
            Try
                Return AxActiveUSB1.IsFeatureAvailable(featurename)
            Catch ex As Exception
                Return False
            End Try

        End Get

    End Property
    ''' <summary>
    ''' Width, Height, OffsetX and OffsetY setters each forward a value to the matching named
    ''' feature. Errors are discarded, so a rejected value leaves the camera unchanged without any
    ''' signal to the caller.
    ''' </summary>
    Public WriteOnly Property SetFeatureWidth() As Single
        Set(ByVal mode As Single)
            Try
                AxActiveUSB1.SetFeature("Width", mode)
            Catch ex As Exception

            End Try
        End Set
    End Property
    Public WriteOnly Property SetFeatureHeight() As Single
        Set(ByVal mode As Single)
            Try
                AxActiveUSB1.SetFeature("Height", mode)
            Catch ex As Exception

            End Try
        End Set
    End Property
    Public WriteOnly Property SetFeatureXoffset() As Single
        Set(ByVal mode As Single)
            Try
                AxActiveUSB1.SetFeature("OffsetX", mode)
            Catch ex As Exception

            End Try
        End Set
    End Property
    Public WriteOnly Property SetFeatureYoffset() As Single
        Set(ByVal mode As Single)
            Try
                AxActiveUSB1.SetFeature("OffsetY", mode)
            Catch ex As Exception

            End Try
        End Set
    End Property

    ''' <summary>
    ''' Gives raw access to the back-end selector that Cuda sets. The getter returns 0 when the
    ''' control throws.
    ''' </summary>
    Public Property Affinity() As Short
        Get
            Try
                Return AxActiveUSB1.Affinity
            Catch ex As Exception
                Return 0
            End Try

        End Get
        Set(ByVal mode As Short)
            Try
                AxActiveUSB1.Affinity = mode
            Catch ex As Exception

            End Try

        End Set

    End Property
    ''' <summary>
    ''' The getter asks the control directly rather than reading m_Display.
    ''' </summary>
    Public Property Display() As Boolean
        Get
            Return AxActiveUSB1.Display
        End Get
        Set(ByVal mode As Boolean)
            m_Display = mode
            ' m_Draw is always kept as the opposite of m_Display, so only one of the two output
            ' paths is flagged at a time.
            m_Draw = Not mode
            Try
                AxActiveUSB1.Display = mode '*** this does not follow the acquire state, so we must set it here
            Catch ex As Exception 'may be inappropriate to call this unless aquire is false????

            End Try
        End Set
    End Property

    ''' <summary>
    ''' The assigned value is ignored; each assignment calls the control's Draw method once.
    ''' </summary>
    Public WriteOnly Property Draw() As Boolean
        Set(ByVal mode As Boolean) 'draw is not fullyimplemented, but it works, and it seems to be the same speed as directx9.
            Try
                AxActiveUSB1.Draw()
            Catch ex As Exception 'may be inappropriate to call this unless aquire is false????

            End Try

        End Set

    End Property

    ''' <summary>
    ''' These nine setters only store coefficients. Nothing reaches the camera until SetColorMatrix
    ''' is assigned True.
    ''' </summary>
    Public WriteOnly Property CMrr() As Single
        Set(ByVal mode As Single)
            m_rr = mode

        End Set
    End Property
    Public WriteOnly Property CMrg() As Single
        Set(ByVal mode As Single)
            m_rg = mode
        End Set
    End Property
    Public WriteOnly Property CMrb() As Single
        Set(ByVal mode As Single)
            m_rb = mode
        End Set
    End Property
    Public WriteOnly Property CMgr() As Single
        Set(ByVal mode As Single)
            m_gr = mode
        End Set
    End Property
    Public WriteOnly Property CMgg() As Single
        Set(ByVal mode As Single)
            m_gg = mode
        End Set
    End Property
    Public WriteOnly Property CMgb() As Single
        Set(ByVal mode As Single)
            m_gb = mode
        End Set
    End Property
    Public WriteOnly Property CMbr() As Single
        Set(ByVal mode As Single)
            m_br = mode
        End Set
    End Property
    Public WriteOnly Property CMbg() As Single
        Set(ByVal mode As Single)
            m_bg = mode
        End Set
    End Property
    Public WriteOnly Property CMbb() As Single
        Set(ByVal mode As Single)
            m_bb = mode
        End Set
    End Property


    ''' <summary>
    ''' Sends all nine stored coefficients in one call, in the order rr, rg, rb, gr, gg, gb, br, bg,
    ''' bb. Assigning False does nothing.
    ''' </summary>
    Public WriteOnly Property SetColorMatrix() As Boolean
        Set(ByVal mode As Boolean)
            If mode Then

                Try
                    AxActiveUSB1.SetColorMatrix(m_rr, m_rg, m_rb, m_gr, m_gg, m_gb, m_br, m_bg, m_bb)

                Catch ex As Exception

                End Try
            End If
        End Set

    End Property
    Public WriteOnly Property SetColorCorrect() As Boolean
        Set(ByVal mode As Boolean)
            Try
                AxActiveUSB1.ColorCorrect = mode
            Catch ex As Exception
            End Try
        End Set
    End Property
    ''' <summary>
    ''' The getter first copies the control's current Flip into My.Settings.CamFlip. If that read
    ''' fails, it returns the last stored setting instead.
    ''' </summary>
    Public Property GetFlip() As Integer
        Get
            Try
                My.Settings.CamFlip = AxActiveUSB1.Flip
            Catch ex As Exception

            End Try
            Return My.Settings.CamFlip

        End Get
        Set(ByVal mode As Integer)

            ' The setting is written before the control is called, so the requested value is kept
            ' even if the control rejects it.
            My.Settings.CamFlip = mode
            Try
                AxActiveUSB1.Flip = My.Settings.CamFlip
            Catch ex As Exception

            End Try
        End Set
    End Property
    Public Property GetRotate() As Integer
        Get
            Try
                My.Settings.CamRotate = AxActiveUSB1.Rotate
            Catch ex As Exception
                ' Unlike GetFlip, a failed read here resets the stored rotation to 0 rather than
                ' keeping the previous setting.
                My.Settings.CamRotate = 0
            End Try
            Return My.Settings.CamRotate
        End Get
        Set(ByVal mode As Integer)
            ' The setting is stored first and then applied to the control; a failure to apply
            ' leaves the stored value in place.
            My.Settings.CamRotate = mode
            Try
                AxActiveUSB1.Rotate = mode
            Catch ex As Exception

            End Try
        End Set
    End Property

End Class
