Imports System.Threading
Imports WindowsApplication1

<Collection("program")>
Public Class PicUsbTests
    Private ReadOnly p As ProgramFixture

    Public Sub New(p As ProgramFixture)
        Me.p = p
    End Sub

    Private Function Calibration(usb As PIC_USB) As UInteger()
        Return {usb.SGs0Ncal, usb.SGs3Ncal, usb.SGs8Ncal, usb.SGt0Ncal, usb.SGt3Ncal, usb.SGt8Ncal}
    End Function

    ''' <summary>
    ''' Sends a gauge calibration: the words, then COM_WRITE_HEF1 while a poll is being exchanged
    ''' (the reply to that poll is no acknowledgement of it), then waits for it and the next poll.
    ''' </summary>
    Private Sub WriteHef1(usb As PIC_USB, w As UInteger())
        usb.SGs0N = w(0) : usb.SGs3N = w(1) : usb.SGs8N = w(2) : usb.SGt0N = w(3) : usb.SGt3N = w(4) : usb.SGt8N = w(5)
        Assert.True(SpinWait.SpinUntil(Function() Not usb.USBbusy, 10000))
        Assert.True(SpinWait.SpinUntil(Function() usb.USBbusy, 10000))
        usb.ComPacketTypeToSend = COM_WRITE_HEF1
        Assert.True(p.Until(Function() usb.ComPacketLastSent <> COM_WRITE_HEF1, 3, False))
        Thread.Sleep(100)
    End Sub

    <Fact>
    Public Sub ACalibrationWrittenWithHEF1ComesBack()
        Dim usb As PIC_USB = p.Main.PICUSBobj
        Dim written As UInteger() = {1010, 1620, 2630, 990, 1580, 2570}
        Try
            usb.R8sprktOffset = 3
            usb.S8sprktOffset = 7
            WriteHef1(usb, written)
            Assert.Equal(written, Calibration(usb))
            ' Bytes 18 and 19 of the packet carry the R8 and S8 sprocket offsets.
            Dim hef1 As Byte() = p.LastPoll("0A")
            Assert.Equal({3, 7}, {CInt(hef1(18)), CInt(hef1(19))})
        Finally
            usb.R8sprktOffset = &HFF
            usb.S8sprktOffset = &HFF
            WriteHef1(usb, {1000, 1600, 2600, 1000, 1600, 2600})
        End Try
        Assert.Equal({1000UI, 1600UI, 2600UI, 1000UI, 1600UI, 2600UI}, Calibration(usb))
    End Sub

    <Fact>
    Public Sub BelowEightFpsAZeroShiftStillPolls()
        Dim usb As PIC_USB = p.Main.PICUSBobj
        usb.FrameShift = 0
        usb.TargetFPS = 5
        Try
            ' Byte 23 bit &H20 is set from 8 fps up; bytes 26-27 carry the shift, capped at 65526.
            Dim poll As Byte() = p.LastPoll()
            Assert.Equal({0, 65526}, {poll(23) And &H20, poll(26) + poll(27) * 256})
        Finally
            usb.TargetFPS = 24
        End Try
    End Sub

    <Fact>
    Public Sub WithTheBoardAbsentTheLinkStaysDetached()
        Environment.SetEnvironmentVariable("HIDBOARD_ABSENT", "1")
        Try
            Dim usb As PIC_USB = p.OnUI(Function()
                                            Dim u As New PIC_USB
                                            u.InitPICUSB = True
                                            Return u
                                        End Function)
            Thread.Sleep(500)
            Assert.False(usb.AttachedState)
        Finally
            Environment.SetEnvironmentVariable("HIDBOARD_ABSENT", Nothing)
        End Try
    End Sub
End Class
