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
    ''' Sends a gauge calibration as FrmCalibrate does: the words, then COM_WRITE_HEF1 once the
    ''' exchange in progress is over, then waits for it and the next poll.
    ''' </summary>
    Private Sub WriteHef1(usb As PIC_USB, w As UInteger())
        usb.SGs0N = w(0) : usb.SGs3N = w(1) : usb.SGs8N = w(2) : usb.SGt0N = w(3) : usb.SGt3N = w(4) : usb.SGt8N = w(5)
        Assert.True(SpinWait.SpinUntil(Function() usb.USBbusy, 10000))
        Assert.True(SpinWait.SpinUntil(Function() Not usb.USBbusy, 10000))
        usb.ComPacketTypeToSend = COM_WRITE_HEF1
        Assert.True(p.Until(Function() usb.ComPacketLastSent <> COM_WRITE_HEF1, 3, False))
        Thread.Sleep(100)
    End Sub

    <Fact>
    Public Sub ACalibrationWrittenWithHEF1ComesBack()
        Dim usb As PIC_USB = p.Main.PICUSBobj
        Dim written As UInteger() = {1010, 1620, 2630, 990, 1580, 2570}
        Try
            WriteHef1(usb, written)
            Assert.Equal(written, Calibration(usb))
        Finally
            WriteHef1(usb, {1000, 1600, 2600, 1000, 1600, 2600})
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
