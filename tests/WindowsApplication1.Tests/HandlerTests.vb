Imports WindowsApplication1

<Collection("program")>
Public Class HandlerTests
    Private ReadOnly p As ProgramFixture
    Private ReadOnly m As CFLed

    Public Sub New(p As ProgramFixture)
        Me.p = p
        m = p.Main
    End Sub

    ''' <summary>
    ''' Bytes 13 and 14 of the last poll hold the red count, low byte first, so 0x10 and 0x02 read
    ''' as 528.
    ''' </summary>
    Private Function RedCountSent() As Integer
        Dim poll As Byte() = p.LastPoll()
        Return poll(13) + poll(14) * 256
    End Function

    <Fact>
    Public Sub AWheelTurnOnTheRedKnobChangesTheRedExposureTheBoardGets()
        Dim before As Integer = RedCountSent()
        ' A wheel turn before the knob is clicked leaves the red count the board receives
        ' unchanged.
        p.Wheel(m.RcRedLED, 120)
        Assert.Equal(before, RedCountSent())
        ' The click activates the knob, the wheel adds one RGBStep(RED_CHAN) to the red count, and
        ' the second click ends the adjustment.
        p.Click(m.RcRedLED)
        p.Wheel(m.RcRedLED, 120)
        p.Click(m.RcRedLED)
        Assert.Equal(before + RGBStep(RED_CHAN), RedCountSent())
        Assert.Equal((before + RGBStep(RED_CHAN)).ToString, p.OnUI(Function() m.RcRedLED.LabelText))
    End Sub

    <Fact>
    Public Sub AGammaWheelTurnChangesTheLUTTheCameraGets()
        p.Wheel(m.RcGammaRed, 120)
        ' One notch sets gamma to 1.05, so LUT entry 2048 becomes LUTmax * (2048 / LUTmax) ^ (1 /
        ' 1.05), compared to zero decimal places.
        Assert.Equal(LUTmax * (2048 / LUTmax) ^ (1 / 1.05), NewLUT(2048), 0)
        p.Click(m.RcGammaRed)
        ' Clicking the gamma knob puts the red gamma back to 100.
        Assert.Equal(100, CurRGamma)
    End Sub

    <Fact>
    Public Sub TheFPSWheelSetsTheSpeed()
        Dim fps As Integer = m.CFLedobj.RequestedFPS
        ' One notch toward the user lowers the requested speed by exactly 1 FPS, and the label
        ' shows it as "n FPS".
        p.Wheel(m.RcFPS, -120)
        Assert.Equal(fps - 1, m.CFLedobj.RequestedFPS)
        Assert.Equal((fps - 1) & " FPS", p.OnUI(Function() m.RcFPS.LabelText))
        p.Wheel(m.RcFPS, 120)
        Assert.Equal(fps, m.CFLedobj.RequestedFPS)
    End Sub

    <Fact>
    Public Sub AFinishedCaptureMovesToTheNextFileIndex()
        Dim dir As String = MainWindowTests.NewCaptureFolder(m, p, "clip", ".avi")
        p.Click(m.ObRecord)
        Assert.True(p.Until(Function() FramesRecorded >= 2))
        p.Click(m.ObRecord)
        ' After the stop, the index moves to 1 only once RenameTimer has finished, and the single
        ' clip0_ file carries the name with index 0.
        Assert.True(p.Until(Function() m.LaFileIndex.Text = "1" And Not m.RenameTimer.Enabled))
        Assert.Single(IO.Directory.GetFiles(dir, "clip0_*.avi"))
    End Sub
End Class
