Imports WindowsApplication1

<Collection("program")>
Public Class HandlerTests
    Private ReadOnly p As ProgramFixture
    Private ReadOnly m As CFLed

    Public Sub New(p As ProgramFixture)
        Me.p = p
        m = p.Main
    End Sub

    Private Function RedCountSent() As Integer
        Dim poll As Byte() = p.LastPoll()
        Return poll(13) + poll(14) * 256
    End Function

    <Fact>
    Public Sub AWheelTurnOnTheRedKnobChangesTheRedExposureTheBoardGets()
        Dim before As Integer = RedCountSent()
        p.Wheel(m.RcRedLED, 120)
        Assert.Equal(before, RedCountSent())
        p.Click(m.RcRedLED)
        p.Wheel(m.RcRedLED, 120)
        p.Click(m.RcRedLED)
        Assert.Equal(before + RGBStep(RED_CHAN), RedCountSent())
        Assert.Equal((before + RGBStep(RED_CHAN)).ToString, p.OnUI(Function() m.RcRedLED.LabelText))
    End Sub

    <Fact>
    Public Sub AGammaWheelTurnChangesTheLUTTheCameraGets()
        p.Wheel(m.RcGammaRed, 120)
        Assert.Equal(4095 * (2048 / 4095) ^ (1 / 1.05), MainWindowTests.CameraRedLUTMid(m.Camviewer.AxActiveUSB1), 0)
        p.Click(m.RcGammaRed)
        Assert.Equal(100, CurRGamma)
    End Sub

    <Fact>
    Public Sub TheFPSWheelSetsTheSpeedButNotWhileCapturing()
        Dim fps As Integer = m.CFLedobj.RequestedFPS
        p.Wheel(m.RcFPS, -120)
        Assert.Equal(fps - 1, m.CFLedobj.RequestedFPS)
        Assert.Equal((fps - 1) & " FPS", p.OnUI(Function() m.RcFPS.LabelText))
        MainWindowTests.NewCaptureFolder(m, p, "fps", ".tif")
        p.Click(m.ObRecord)
        Threading.Thread.Sleep(1100)
        Try
            Assert.Equal(1, p.AnsweringBoxes(Sub() p.Wheel(m.RcFPS, 120)))
        Finally
            p.Click(m.ObRecord)
        End Try
        p.Wheel(m.RcFPS, 120)
        Assert.Equal(fps, m.CFLedobj.RequestedFPS)
    End Sub

    <Fact>
    Public Sub DraggingTheTransportTitleMovesThePanel()
        Dim home As Point = p.OnUI(Function() m.PaTransport.Location)
        p.Raise(m.Label8, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        p.OnUI(Sub() Cursor.Position = m.PointToScreen(New Point(home.X + 40, home.Y + 30)))
        p.Raise(m.Label8, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 5, 5, 0))
        p.Raise(m.Label8, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal(New Point(home.X + 35, home.Y + 25), p.OnUI(Function() m.PaTransport.Location))
        p.OnUI(Sub() m.PaTransport.Location = home)
    End Sub

    <Fact>
    Public Sub AFinishedCaptureMovesToTheNextFileIndex()
        Dim dir As String = MainWindowTests.NewCaptureFolder(m, p, "clip", ".avi")
        p.Click(m.ObRecord)
        Assert.True(p.Until(Function() FramesRecorded >= 2))
        p.Click(m.ObRecord)
        Assert.True(p.Until(Function() m.LaFileIndex.Text = "1" And Not m.RenameTimer.Enabled))
        Assert.Single(IO.Directory.GetFiles(dir, "clip0_*.avi"))
    End Sub
End Class
