' Wraps a native audio-correction library behind instance methods that turn its Boolean results
' into 0 or -1 codes and absorb any exception a native call throws. Settings are kept in fields
' and reach the library only when a call reads them. The hardware fields are sent by
' setHardwareParameters, and frame rate, film format and playback offset are sent by start. The
' write-only properties therefore only change what the next such call sends. Each wrapper
' overwrites m_Ret with its own outcome, so m_Ret only reflects the most recent call.
Imports System.Runtime.InteropServices
Imports System.Text

Public Class AudioCorrector

    Const dllPath As String = "CorrectorLib.dll"

    'Audio return
    Dim m_Ret As Integer
    Dim m_Directory As String = "c:\default.wav"
    ''' <summary>
    ''' Frames per second that start passes to the library. It defaults to 24 and is changed through
    ''' SetAudioFPS.
    ''' </summary>
    Dim m_FPS As Integer = 24
    Const SUPER8 As Integer = 1
    Const REGULAR8 As Integer = 2
    ''' <summary>
    ''' Film format code sent as film_format by start. SetFormat sets it to SUPER8 (1) or REGULAR8
    ''' (2).
    ''' </summary>
    Dim Format8 As Integer = SUPER8

    ''' <summary>
    ''' This field is passed ByRef as distance_soundhead_camera, so the native setHardwareParameters
    ''' call can overwrite it. A value set through SetSoundDelay may therefore be replaced after the
    ''' next hardware call.
    ''' </summary>
    Dim m_SoundDelay As Double = 202.6

    'Hardware
    Dim m_encoderPPR As Integer = 500
    Dim m_RecordLeft As Integer = 3
    Dim m_RecordRight As Integer = 3
    Dim m_LR_switch As Boolean = False
    ''' <summary>
    ''' Together with m_encoderPPR, m_radius and m_LR_switch, this value only reaches the library
    ''' through the parameterless setHardwareParameters.
    ''' </summary>
    Dim m_sampleRate As Integer = 48000
    Dim m_radius As Double = 15
    ''' <summary>
    ''' Kept in step by setAudioOffsetDelay so that a later start sends the same offset.
    ''' </summary>
    Dim m_offsetPlayback As Integer = 0


    ''' <summary>
    ''' Every import uses Cdecl. A calling convention that does not match the library's exports
    ''' would unbalance the stack on return.
    ''' </summary>
    <DllImport("CorrectorLib.dll", EntryPoint:="init", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function init() As Integer
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="terminateCorrector", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub terminateCorrector()
    End Sub
    ''' <summary>
    ''' With no MarshalAs attribute, the Boolean parameter and result marshal as a 4-byte Win32
    ''' BOOL. The ByRef Double passes a pointer that the library may write through.
    ''' </summary>
    <DllImport("CorrectorLib.dll", EntryPoint:="setHardwareParameters", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function setHardwareParameters(ByVal samplerate As Integer, ByVal PPR As Integer, ByVal radius As Double, ByVal LR_Switch As Boolean, ByRef distance_soundhead_camera As Double) As Boolean
    End Function
    ''' <summary>
    ''' The caller supplies the StringBuilder as the buffer and passes its size, and the library
    ''' fills it with an ANSI string.
    ''' </summary>
    <DllImport("CorrectorLib.dll", EntryPoint:="getLibraryVersion", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub getLibraryVersion(<MarshalAs(UnmanagedType.LPStr)> ByVal dllVersion As StringBuilder, ByVal bufSize As Integer)
    End Sub
    <DllImport("CorrectorLib.dll", EntryPoint:="getFirmwareVersion", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub getFirmwareVersion(<MarshalAs(UnmanagedType.LPStr)> ByVal dllVersion As StringBuilder, ByVal bufSize As Integer)
    End Sub
    <DllImport("CorrectorLib.dll", EntryPoint:="start", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function start(fps As Integer, film_format As Integer, offsetPlayback As Integer) As Boolean
    End Function
    ''' <summary>
    ''' Brackets are needed because Stop is a Visual Basic keyword. The import is still bound to the
    ''' exported name "stop".
    ''' </summary>
    <DllImport("CorrectorLib.dll", EntryPoint:="stop", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function [stop]() As Boolean
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="startRecord", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function startRecord(directory As String) As Boolean
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="stopRecord", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function stopRecord() As Boolean
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="setChannelsLayout", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function setChannelsLayout(layout As Byte) As Boolean
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="setLineLevel", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function setLineLevel(left As Integer, right As Integer) As Boolean
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="setLineLevelLeft", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function setLineLevelLeft(left As Integer) As Boolean
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="setLineLevelRight", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function setLineLevelRight(right As Integer) As Boolean
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="getEnvelopeLeft", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function getEnvelopeLeft() As Double
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="getEnvelopeRight", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function getEnvelopeRight() As Double
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="getState", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function getState() As Integer
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="getLastError", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function getLastError() As Integer
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="delayPlayback", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function delayPlayback(delay As Integer) As Integer
    End Function
    <DllImport("CorrectorLib.dll", EntryPoint:="setLogVerbosity", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Function setLogVerbosity(level As Integer) As Integer
    End Function


    ''' <summary>
    ''' Returns init's own code unchanged when the call succeeds. If the call throws, for example
    ''' when the library cannot be loaded, it returns -2 instead.
    ''' </summary>
    Public Function InitAudioCorrector() As Integer
        Try
            m_Ret = init()
        Catch ex As Exception
            m_Ret = -2
        End Try
        Return m_Ret
    End Function


    ''' <summary>
    ''' Reports 0 whenever terminateCorrector returns without throwing, because the native routine
    ''' gives no status.
    ''' </summary>
    Public Function TerminateAudio() As Integer
        Try
            terminateCorrector()
            m_Ret = 0
        Catch ex As Exception
            m_Ret = -1
        End Try
        Return m_Ret
    End Function


    ''' <summary>
    ''' The call inside resolves to the private five-argument import by its parameter list, not to
    ''' this method. Its Boolean result is discarded and exceptions are swallowed, so the caller
    ''' gets no signal of failure.
    ''' </summary>
    Public Sub setHardwareParameters()
        Try
            Dim ret As Boolean = setHardwareParameters(m_sampleRate, m_encoderPPR, m_radius, m_LR_switch, m_SoundDelay)
        Catch ex As Exception
        End Try
    End Sub


    Public Function getLibraryVersion() As String
        Dim retVersion As String
        Try
            ' The capacity and the size passed to the library are both 30. A version string that
            ' does not fit depends on how the library handles the buffer limit.
            Dim bufSize As Integer = 30
            Dim dllVersion As StringBuilder = New StringBuilder(bufSize)
            getLibraryVersion(dllVersion, bufSize)
            retVersion = dllVersion.ToString()
        Catch ex As Exception
            ' "n/a" marks a failed call, so callers can tell it apart from an empty version
            ' string.
            retVersion = "n/a"
        End Try
        Return retVersion
    End Function


    Public Function getFirmwareVersion() As String
        Dim retVersion As String
        Try
            Dim bufSize As Integer = 30
            Dim dllVersion As StringBuilder = New StringBuilder(bufSize)
            getFirmwareVersion(dllVersion, bufSize)
            retVersion = dllVersion.ToString()
        Catch ex As Exception
            retVersion = "n/a"
        End Try
        Return retVersion
    End Function


    ''' <summary>
    ''' Reads m_FPS, Format8 and m_offsetPlayback at call time, so the properties and
    ''' setAudioOffsetDelay must be set before this method to take effect.
    ''' </summary>
    Public Function start() As Integer
        Try
            If start(m_FPS, Format8, m_offsetPlayback) = True Then
                m_Ret = 0
            Else
                m_Ret = -1
            End If
        Catch ex As Exception
            m_Ret = -1
        End Try
        Return m_Ret
    End Function


    Public Function StopCorrector() As Integer
        Try
            If [stop]() = True Then
                m_Ret = 0
            Else
                m_Ret = -1
            End If
        Catch ex As Exception
            m_Ret = -1
        End Try
        Return m_Ret
    End Function


    Public Function StartAudioRecord() As Integer
        Try
            ' The library receives the path in m_Directory, which defaults to "c:\default.wav"
            ' unless SetDirectory has set it.
            If startRecord(m_Directory) = True Then
                m_Ret = 0
            Else
                m_Ret = -1
            End If
        Catch ex As Exception
            m_Ret = -1
        End Try
        Return m_Ret
    End Function


    Public Function StopAudioRecord() As Integer
        Try
            If stopRecord() = True Then
                m_Ret = 0
            Else
                m_Ret = -1
            End If
        Catch ex As Exception
            m_Ret = -1
        End Try
        Return m_Ret
    End Function


    Public Function SetChanLayout(layout As Byte) As Integer
        Try
            ' The layout byte is forwarded unchanged and this wrapper does no range check.
            If setChannelsLayout(layout) = True Then
                m_Ret = 0
            Else
                m_Ret = -1
            End If
        Catch ex As Exception
            m_Ret = -1
        End Try
        Return m_Ret
    End Function


    Public Function SetInputLevel(inLevL As Integer, inLevR As Integer) As Integer
        Try
            ' Both channel levels go in a single native call. The Left and Right variants below
            ' change one channel each.
            If setLineLevel(inLevL, inLevR) = True Then
                m_Ret = 0
            Else
                m_Ret = -1
            End If
        Catch ex As Exception
            m_Ret = -1
        End Try
        Return m_Ret
    End Function


    Public Function SetInputLevelLeft(inLevL As Integer) As Integer
        Try
            If setLineLevelLeft(inLevL) = True Then
                m_Ret = 0
            Else
                m_Ret = -1
            End If
        Catch ex As Exception
            m_Ret = -1
        End Try
        Return m_Ret
    End Function


    Public Function SetInputLevelRight(inLevR As Integer) As Integer
        Try
            If setLineLevelRight(inLevR) = True Then
                m_Ret = 0
            Else
                m_Ret = -1
            End If
        Catch ex As Exception
            m_Ret = -1
        End Try
        Return m_Ret
    End Function


    Public Function GetLeftLevel() As Double
        Try
            ' A failed native call yields 0.0, which callers cannot tell apart from a real zero
            ' level.
            Return getEnvelopeLeft()
        Catch ex As Exception
            Return 0.0
        End Try
    End Function


    Public Function GetRightLevel() As Double
        Try
            Return getEnvelopeRight()
        Catch ex As Exception
            Return 0.0
        End Try
    End Function


    Public Function GetAudioState() As Integer
        Try
            ' Returns 0 if the native call throws, so 0 is also what a failed query looks like.
            Return getState()
        Catch ex As Exception
            Return 0
        End Try
    End Function


    Public Function GetAudioLastError() As String
        Try
            ' Codes 1 to 8 map to fixed names. Zero, any other code and an exception all give
            ' "Last Error Unknown".
            Select Case getLastError()
                Case 1
                    Return "SERIAL_CONN_FAILED"
                Case 2
                    Return "HW_PARAMS_ERROR"
                Case 3
                    Return "VERSION_INCOMPATIBILITY"
                Case 4
                    Return "PA_INIT_FAILED"
                Case 5
                    Return "PA_DEVICE_ERROR"
                Case 6
                    Return "PA_STREAM_ERROR"
                Case 7
                    Return "PA_TERMINATION_FAILED"
                Case 8
                    Return "SRC_INIT_FAILED"
                Case Else
                    Return "Last Error Unknown"
            End Select
        Catch ex As Exception
            Return "Last Error Unknown"
        End Try
    End Function

    Public Function setAudioOffsetDelay(delay As Integer) As Integer
        ' The offset is stored before the native call, so it is kept for the next start even if
        ' delayPlayback throws.
        m_offsetPlayback = delay
        Try
            Return delayPlayback(delay)
        Catch ex As Exception
            ' A thrown exception also yields 0, which may match a value the library itself
            ' returns.
            Return 0
        End Try
    End Function

    Public Sub setLogLevel(level As Integer)
        Try
            ' The library's return value is ignored.
            setLogVerbosity(level)
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' The new value is only stored and is sent by the next start.
    ''' </summary>
    Public WriteOnly Property SetAudioFPS As Integer
        Set(value As Integer)
            m_FPS = value
        End Set
    End Property


    Public WriteOnly Property SetDirectory As String
        Set(value As String)
            m_Directory = value
        End Set
    End Property


    Public WriteOnly Property SetFormat As String
        Set(value As String)
            ' Only the exact, case-sensitive "R8" selects REGULAR8. Any other text, including
            ' Nothing, falls back to SUPER8.
            Select Case value
                Case "R8"
                    Format8 = REGULAR8
                Case Else
                    Format8 = SUPER8
            End Select
        End Set
    End Property


    Public WriteOnly Property SetEncPPR As Integer
        Set(value As Integer)
            m_encoderPPR = value
        End Set
    End Property


    Public WriteOnly Property SetSoundDelay As Double
        Set(value As Double)
            ' This value only reaches the library on the next setHardwareParameters call, which
            ' may then write a different value back into the field.
            m_SoundDelay = value
        End Set
    End Property
End Class
