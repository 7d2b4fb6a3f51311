Imports System.Runtime.InteropServices

Public Delegate Sub Cam_FrameReadyEventHandler()
Public Delegate Sub Cam_FrameAcquiredEventHandler()
Public Delegate Sub Cam_FrameAcquiredXEventHandler()
Public Delegate Sub Cam_RawFrameAcquiredEventHandler()
Public Delegate Sub Cam_FrameRecordedEventHandler(ByVal frame As Integer)
Public Delegate Sub Cam_FrameDroppedEventHandler()
Public Delegate Sub Cam_MouseDownEventEventHandler(ByVal x As Integer, ByVal y As Integer)
Public Delegate Sub Cam_MouseMoveEventEventHandler(ByVal x As Integer, ByVal y As Integer)
Public Delegate Sub Cam_MouseUpEventEventHandler()
Public Delegate Sub Cam_ShowROIEventHandler(ByVal show As Boolean)
Public Delegate Sub Cam_ShowZoomEventHandler()
Public Delegate Sub Cam_KeyPressEventHandler(ByVal k As Char)
Public Delegate Sub Cam_UpdateROIrequestEventHandler(ByVal cropXsize As Integer)
Public Delegate Sub Cam_DoAutoROIEventHandler()
Public Delegate Sub Cam_UpdateParadeEventHandler(ByVal w As Integer, ByVal h As Integer, ByVal data As Byte())
Public Delegate Sub Cam_UpdateHistoEventHandler()
Public Delegate Sub Cam_UpdateVectorscopeEventHandler()
Public Delegate Sub Cam_UpdateSDmonitorEventHandler(ByVal w As Integer, ByVal h As Integer)
Public Delegate Sub Cam_SetConditionalPreviewFlashEventHandler()

''' <summary>
''' One entry of the capture timing log, written in place in CapLogArray for each raw frame.
''' </summary>
Public Structure CaptureLog
    Public RAWtime As Long          'ms since the first captured frame
    Public camTimestamp As Long     'camera timestamp in ms
    Public camFrameID As Single
    Public SyncByte As Integer
End Structure

''' <summary>
''' Times of one frame at each camera event (raw, acquired, ready, recorded).
''' </summary>
Public Structure FullCaptureLog
    Public RAWtime As Long
    Public FAXtime As Long
    Public RDYtime As Long
    Public RECtime As Long
End Structure

Partial Public Class USBcamForm
    Inherits System.Windows.Forms.Form

    Private ScrambleRnd As New Random()

    ''' <summary>
    ''' Licence gate, run on every frame while no valid dongle is present: every other row of the
    ''' processed frame is overwritten with one row of noise before it is drawn or recorded.
    ''' </summary>
    Private Sub Scramble()
        Try
            Dim w As Integer = AxActiveUSB1.SizeX * AxActiveUSB1.GetBytesPerPixel
            Dim row(w - 1) As Byte
            ScrambleRnd.NextBytes(row)
            For y As Integer = 0 To AxActiveUSB1.SizeY - 1 Step 2
                Marshal.Copy(row, 0, New IntPtr(CLng(AxActiveUSB1.GetImagePointer(0, y))), w)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the timing log of the capture (CapLogArray up to CapLogPointer) as a .csv beside the
    ''' capture file when the save options ask for log files, and ends logging.
    ''' </summary>
    Private Sub WriteRecLog()
        RecordLogging = False
        If Not My.Settings.LogFiles Or CapLogPointer < 0 Then Exit Sub
        Try
            Using tf As IO.StreamWriter = IO.File.CreateText(IO.Path.ChangeExtension(m_CaptureFileName, ".csv"))
                tf.WriteLine("start ms," & elapsedMs.ToString)
                tf.WriteLine("RAWtime,camTimestamp,camFrameID,SyncByte")
                For i As Integer = 0 To CapLogPointer - 1
                    With CapLogArray(i)
                        tf.WriteLine(.RAWtime & "," & .camTimestamp & "," & .camFrameID & "," & .SyncByte)
                    End With
                Next
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' While the scopes are shown and the last scope data has been taken, builds it from every
    ''' decimate-th pixel of the processed frame: the parade as HistoArray(level * w + column), the
    ''' columns being the red, green and blue thirds, and DecimatedUV as (U, V) pairs of -128 to 127.
    ''' </summary>
    Private Sub AxActiveUSB1_FrameReady(sender As Object, e As EventArgs) Handles AxActiveUSB1.FrameReady
        If My.Settings.DoScopes And Not scopesBusy Then
            scopesBusy = True
            Try
                Dim bpp As Integer = AxActiveUSB1.GetBytesPerPixel
                Dim chans As Integer = 1
                If bpp Mod 3 = 0 Then chans = 3
                Dim wide As Boolean = bpp \ chans = 2
                Dim shift As Integer = 0
                If wide Then shift = AxActiveUSB1.GetBitsPerChannel - 8
                Dim cols As Integer = AxActiveUSB1.SizeX \ decimate
                Dim rows As Integer = AxActiveUSB1.SizeY \ decimate
                Dim w As Integer = cols * 3
                Dim parade(w * 256 - 1) As Byte
                Dim uv(cols * rows * 2 - 1) As Integer
                Dim line(AxActiveUSB1.SizeX * bpp - 1) As Byte
                Dim bgr(2) As Integer
                For r As Integer = 0 To rows - 1
                    Marshal.Copy(New IntPtr(CLng(AxActiveUSB1.GetImagePointer(0, r * decimate))), line, 0, line.Length)
                    For c As Integer = 0 To cols - 1
                        For k As Integer = 0 To 2
                            Dim p As Integer = c * decimate * bpp + (k Mod chans) * (bpp \ chans)
                            If wide Then
                                bgr(k) = Math.Min(255, BitConverter.ToUInt16(line, p) >> shift)
                            Else
                                bgr(k) = line(p)
                            End If
                            Dim cell As Integer = bgr(k) * w + (2 - k) * cols + c
                            parade(cell) = Math.Min(255, parade(cell) + 64)
                        Next
                        Dim y As Double = 0.299 * bgr(2) + 0.587 * bgr(1) + 0.114 * bgr(0)
                        uv(2 * (r * cols + c)) = Math.Max(-128, Math.Min(127, CInt(0.564 * (bgr(0) - y))))
                        uv(2 * (r * cols + c) + 1) = Math.Max(-128, Math.Min(127, CInt(0.713 * (bgr(2) - y))))
                    Next
                Next
                DecimatedUV = uv
                RaiseEvent Cam_UpdateParade(w, 256, parade)
                RaiseEvent Cam_UpdateVectorscope()
            Catch ex As Exception
            End Try
            scopesBusy = False
        End If
        RaiseEvent Cam_FrameReady()
    End Sub

    Private Sub USBcamForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        InitCamForm()
        Magnification = My.Settings.ADCmag
        ResizeWindow(My.Settings.ADCmag)
        CamAcquire = True
    End Sub

End Class
