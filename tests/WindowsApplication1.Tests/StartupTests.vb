Imports WindowsApplication1

<Collection("program")>
Public Class StartupTests
    Private ReadOnly p As ProgramFixture

    Public Sub New(p As ProgramFixture)
        Me.p = p
    End Sub

    <Fact>
    Public Sub StartShowsTheMainWindowWithItsPanelsAndTheCameraWindow()
        Assert.True(p.OnUI(Function() p.Main.PaTransport.Parent Is p.Main AndAlso p.Main.ObRecord.Parent Is p.Main.PaTransport AndAlso p.Main.RcGammaRed.Parent Is p.Main.Label2.Parent))
        Assert.True(p.OnUI(Function() p.Main.Camviewer.Visible AndAlso p.Main.ObS8.ShowSelectedState AndAlso p.Main.RcFPS.LabelText = "18 FPS"))
    End Sub

    <Fact>
    Public Sub AGaugeChosenIsSavedOnClosingAndShownAtTheNextStart()
        p.Click(p.Main.ObR8)
        p.Close()
        ' A new MySettings instance loads what was stored when the program closed, rather than the
        ' in-memory Default.
        Dim saved As String = New WindowsApplication1.My.MySettings().FilmType
        p.Start()
        Try
            Assert.Equal("R8", saved)
            Assert.True(p.OnUI(Function() p.Main.ObR8.ShowSelectedState))
        Finally
            ' Selects S8 again so later tests find the gauge the defaults start with.
            p.Click(p.Main.ObS8)
        End Try
    End Sub

    <Fact>
    Public Sub TheSavedTriggerDelayAndSprocketEdgeReachTheBoardAtStart()
        p.Close()
        Dim saved As Integer = WindowsApplication1.My.MySettings.Default.SelectedTrigDelay
        ' Changed while the program is closed, so the restarted program reads 11 at startup.
        WindowsApplication1.My.MySettings.Default.SelectedTrigDelay = 11
        p.Start()
        Try
            Assert.True(p.Until(Function()
                                    Dim poll As Byte() = p.LastPoll()
                                    ' Bytes 21 and 22 form a little-endian word; the expected
                                    ' value is 65535 - 560 = 64975, polled off the UI thread
                                    ' because only the board log is read.
                                    Return poll(21) + poll(22) * 256 = 65535 - 70 * 8
                                End Function, 5, False))
            Assert.False(p.OnUI(Function() p.Main.TranspMenu.MyOptions.OsSprocketEdge.SwitchOn))
        Finally
            WindowsApplication1.My.MySettings.Default.SelectedTrigDelay = saved
            ' Restoring the setting alone leaves the running link's delay unchanged, so TrigDelay
            ' is set again from the combo item at the saved index.
            p.OnUI(Sub() p.Main.PICUSBobj.TrigDelay = CUInt(p.Main.TranspMenu.MyOptions.ComboBox1.Items(saved)))
        End Try
    End Sub
End Class
