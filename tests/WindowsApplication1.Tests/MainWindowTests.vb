Imports WindowsApplication1

<Collection("program")>
Public Class MainWindowTests
    Private ReadOnly p As ProgramFixture
    Private ReadOnly m As CFLed

    Public Sub New(p As ProgramFixture)
        Me.p = p
        m = p.Main
    End Sub

    ''' <summary>
    ''' Points the main window's capture settings at a new temporary folder, with a trailing "/" on
    ''' the directory, file index 0 and the given suffix. Captures then write files named name plus
    ''' index, such as still0 and so on.
    ''' </summary>
    Public Shared Function NewCaptureFolder(m As CFLed, p As ProgramFixture, name As String, suffix As String) As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "cap" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        p.OnUI(Sub()
                   m.TbDirectory.Text = dir & "/"
                   m.TbFilename.Text = name
                   m.LaFileIndex.Text = "0"
                   m.CbFileSuffix.SelectedItem = suffix
               End Sub)
        Return dir
    End Function

    <Fact>
    Public Sub ACaptureStartsAndStopsAndLeavesItsFiles()
        Dim dir As String = NewCaptureFolder(m, p, "still", ".tif")
        p.Click(m.ObRecord)
        ' The record button's label toggles between START CAPTURE and STOP CAPTURE.
        Assert.Equal("STOP CAPTURE", p.OnUI(Function() m.ObRecord.LabelText))
        Assert.True(p.Until(Function() FramesRecorded >= 3))
        p.Click(m.ObRecord)
        Assert.Equal("START CAPTURE", p.OnUI(Function() m.ObRecord.LabelText))
        Assert.Equal(CAPTURE_OFF, CapturingState)
        ' Each recorded frame is its own .tif file, so the file count matches FramesRecorded after
        ' the stop.
        Assert.Equal(CInt(FramesRecorded), IO.Directory.GetFiles(dir, "still0*.tif").Length)
    End Sub

    <Fact>
    Public Sub TheLengthShowsInFeetAndMetres()
        p.OnUI(Sub()
                   ' 144 frames show as 2.00 feet, or 0.61 metres, because 0.6096 is rounded by
                   ' "0.00". Each click switches the unit.
                   FramesRecorded = 144
                   m.TSSLaFeetMeters.PerformClick()
               End Sub)
        Assert.Equal({"Meters=", (2 * 0.3048).ToString("0.00")}, p.OnUI(Function() {m.TSSLaFeetMeters.Text, m.TSSLaFeetMeter.Text}))
        p.OnUI(Sub() m.TSSLaFeetMeters.PerformClick())
        Assert.Equal({"Feet=", (2).ToString("0.00")}, p.OnUI(Function() {m.TSSLaFeetMeters.Text, m.TSSLaFeetMeter.Text}))
    End Sub

    <Fact>
    Public Sub PlayThenStopRunsAndStopsTheCapstanAndReelsOnTheBoard()
        ' RAM poll bytes 6-7 and 8-9 are the supply and take-up reel values, byte 12 bit &H80 the capstan.
        p.Click(m.ObFwdPlay)
        Dim playPWM As Integer = 0
        Dim stopping As Stopwatch = Nothing
        Try
            Dim poll As Byte() = p.LastPoll()
            ' Masking with &HA0 checks both bits at once: bit &H80 must be set and bit &H20 must
            ' be clear.
            Assert.Equal(&H80, poll(12) And &HA0)
            ' Both 16-bit reel values, low byte first, must be nonzero while playing.
            Assert.True(poll(6) + poll(7) * 256 > 0 And poll(8) + poll(9) * 256 > 0)
            ' Once the reels are tensioned the capstan runs at the play speed.
            Assert.True(p.Until(Function() m.PICUSBobj.SetPWM > 6881, 20))
            ' The play PWM is kept, because the minimum stopping time is worked out from it.
            playPWM = m.PICUSBobj.SetPWM
        Finally
            ' The Stop click is timed as a whole. For a play PWM of 7000, it must last at least
            ' Int(7000 * 0.009663899) + 200 = 67 + 200 = 267 ms.
            stopping = Stopwatch.StartNew()
            p.Click(m.ObStop)
            stopping.Stop()
        End Try
        Dim stopped As Byte() = p.LastPoll()
        ' After the stop, the capstan bit is clear and all four reel bytes are zero.
        Assert.Equal({0, 0}, {stopped(12) And &H80, stopped(6) + stopped(7) + stopped(8) + stopped(9)})
        ' The reels wait while the capstan ramps down from the play speed, then hold for 200 ms.
        Assert.True(stopping.ElapsedMilliseconds >= Int(playPWM * 0.009663899) + 200, stopping.ElapsedMilliseconds.ToString)
    End Sub

    <Fact>
    Public Sub ATriggerDelayChosenInTheOptionsReachesTheBoard()
        Dim opts As UserOptions = m.TranspMenu.MyOptions
        ' ShowDialog is modal, so it is posted with BeginInvoke and the test goes on to watch for
        ' the dialog.
        m.BeginInvoke(New Action(Sub() opts.ShowDialog()))
        Assert.True(p.Until(Function() opts.Visible))
        ' The original delay index is saved so the Finally block can send it back to the board.
        Dim saved As Integer = p.OnUI(Function() opts.ComboBox1.SelectedIndex)
        Try
            ' Index 3 is 20 us, sent as 8 counts per us below 65535 in RAM poll bytes 21-22.
            p.OnUI(Sub() opts.ComboBox1.SelectedIndex = 3)
            Dim poll As Byte() = p.LastPoll()
            ' 65535 - 20 * 8 = 65375, sent low byte first.
            Assert.Equal(65535 - 20 * 8, poll(21) + poll(22) * 256)
            Assert.Equal(3, WindowsApplication1.My.MySettings.Default.SelectedTrigDelay)
        Finally
            p.OnUI(Sub()
                       opts.ComboBox1.SelectedIndex = saved
                       ' The saved index is restored before Button1 is clicked.
                       opts.Button1.PerformClick()
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub TheExportedPerformanceLogHoldsTheWholeRing()
        p.OnUI(Sub() m.TsLabPerf.PerformClick())
        Dim rows As String() = IO.File.ReadAllLines(IO.Path.Combine(DataDir, "PerfData.csv"))
        ' The export writes one line for each of the 30000 ring entries, and the last line's first
        ' field is 30000.
        Assert.Equal(30000, rows.Length)
        Assert.StartsWith("30000,", rows(29999))
    End Sub

    ''' <summary>
    ''' The pixels of the histogram's luma fill, drawn as the control paints itself.
    ''' </summary>
    Private Function LumaFill() As Integer
        ' Renders the histogram to a bitmap through DrawToBitmap. It counts pixels that are
        ' exactly grey 110, in every second column only, which is enough to compare the two
        ' scales.
        Return p.OnUI(Function()
                          Dim n As Integer = 0
                          Using bmp As New Bitmap(m.HcHistogram.Width, m.HcHistogram.Height)
                              m.HcHistogram.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
                              For x As Integer = 0 To bmp.Width - 1 Step 2
                                  For y As Integer = 0 To bmp.Height - 1
                                      If bmp.GetPixel(x, y).ToArgb = Color.FromArgb(110, 110, 110).ToArgb Then n += 1
                                  Next
                              Next
                          End Using
                          Return n
                      End Function)
    End Function

    <Fact>
    Public Sub TheLogSwitchDrawsTheHistogramOnALogScale()
        Dim linear As Integer = LumaFill()
        p.Click(m.OsLog)
        Try
            Assert.True(WindowsApplication1.My.MySettings.Default.H_Log)
            ' On the log scale, low counts are raised, so the filled area must grow to more than
            ' 1.5 times the linear one.
            Assert.True(LumaFill() > linear * 1.5)
        Finally
            p.Click(m.OsLog)
        End Try
    End Sub

    <Fact>
    Public Sub TheMethodSwitchChoosesTheFocusFilter()
        ' The private Boolean is read through reflection. It starts False, and each OsRoberts
        ' click flips it.
        Dim sobel As Reflection.FieldInfo = GetType(USBcamForm).GetField("m_FocusDetectMode", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Assert.False(sobel.GetValue(m.Camviewer))
        p.Click(m.OsRoberts)
        Assert.True(sobel.GetValue(m.Camviewer))
        p.Click(m.OsRoberts)
        Assert.False(sobel.GetValue(m.Camviewer))
    End Sub

    <Fact>
    Public Sub EachGaugeSendsAndShowsItsOwnFrameShift()
        Dim settings As WindowsApplication1.My.MySettings = WindowsApplication1.My.MySettings.Default
        ' Both gauges' shifts are saved and then forced to 3 and 0, so the values sent are known.
        ' The Finally block restores them and leaves the gauge on S8.
        Dim saved As Integer() = {settings.R8SprktShift, settings.S8SprktShift}
        settings.R8SprktShift = 3
        settings.S8SprktShift = 0
        Try
            p.Click(m.ObR8)
            ' The poll is taken right after each gauge click, so r8 and s8 hold what each gauge
            ' sent.
            Dim r8 As Byte() = p.LastPoll()
            Assert.Equal({"3", "False"}, p.OnUI(Function() {m.rcSprocketFrameShift.LabelText, m.Camviewer.S8_R8.ToString}))
            p.Click(m.ObS8)
            Dim s8 As Byte() = p.LastPoll()
            Assert.Equal({"0", "True"}, p.OnUI(Function() {m.rcSprocketFrameShift.LabelText, m.Camviewer.S8_R8.ToString}))
            ' Bytes 26-27 carry the shift; a shift of 0 sends the cap, 65526.
            Assert.Equal({65526, 1}, {s8(26) + s8(27) * 256, Math.Sign(65526 - (r8(26) + r8(27) * 256))})
        Finally
            settings.R8SprktShift = saved(0)
            settings.S8SprktShift = saved(1)
            p.Click(m.ObS8)
        End Try
    End Sub

    <Fact>
    Public Sub F5LightsTheRecordButtonWhileCapturingOnly()
        NewCaptureFolder(m, p, "key", ".tif")
        ' Each F5 press toggles capture. The lit state of the record button follows the capture.
        p.Raise(m, "OnKeyDown", New KeyEventArgs(Keys.F5))
        Assert.Equal({"STOP CAPTURE", "True"}, p.OnUI(Function() {m.ObRecord.LabelText, m.ObRecord.ShowSelectedState.ToString}))
        p.Raise(m, "OnKeyDown", New KeyEventArgs(Keys.F5))
        Assert.Equal({"START CAPTURE", "False"}, p.OnUI(Function() {m.ObRecord.LabelText, m.ObRecord.ShowSelectedState.ToString}))
        ' Stopping the capture moves the file index on, just as the record button does.
        Assert.True(p.Until(Function() m.LaFileIndex.Text = "1" And Not m.RenameTimer.Enabled))
    End Sub

    <Fact>
    Public Sub TheGaugeCannotChangeWhileTheFilmMovesAndTheUserIsToldOnce()
        p.Click(m.ObFwdPlay)
        ' The film is given just over a second to start moving before the gauge change is tried.
        Threading.Thread.Sleep(1100)
        Try
            ' The R8 click is refused with one message box, and the gauge and its 18 FPS stay as
            ' they were.
            Assert.Equal(1, p.AnsweringBoxes(Sub() p.Click(m.ObR8)))
            Assert.Equal("S8", WindowsApplication1.My.MySettings.Default.FilmType)
            Assert.Equal(18, m.CFLedobj.RequestedFPS)
        Finally
            p.Click(m.ObStop)
        End Try
    End Sub

    <Fact>
    Public Sub APanelDraggedByItsTitleFollowsTheCursorInsideTheForm()
        Dim home As Point = p.OnUI(Function() m.Panel4.Location)
        ' The drag starts with the pointer at (10, 5) inside the title label. That offset is kept
        ' while the panel moves.
        p.Raise(m.Label18, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 5, 0))
        p.OnUI(Sub() Cursor.Position = m.PointToScreen(New Point(300, 200)))
        p.Raise(m.Label18, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 10, 5, 0))
        ' The panel's corner follows the cursor less the grab offset: (300 - 10, 200 - 5) = (290,
        ' 195).
        Assert.Equal(New Point(290, 195), p.OnUI(Function() m.Panel4.Location))
        p.OnUI(Sub() Cursor.Position = m.PointToScreen(New Point(-400, -300)))
        ' A cursor far above and to the left of the form pins the panel at (0, 0).
        p.Raise(m.Label18, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 10, 5, 0))
        Assert.Equal(New Point(0, 0), p.OnUI(Function() m.Panel4.Location))
        p.Raise(m.Label18, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 10, 5, 0))
        ' The panel is put back where it was, so other tests see the usual layout.
        p.OnUI(Sub() m.Panel4.Location = home)
    End Sub

    <Fact>
    Public Sub CancelEndsTheAutomaticWhiteLevelsWhileTheGreenPeakIsOutOfRange()
        p.OnUI(Sub() m.ToolStripButton4.PerformClick())
        Dim rgb As SetRGBpot = p.OnUI(Function() WindowsApplication1.My.MyProject.Forms.SetRGBpot)
        p.OnUI(Sub() rgb.cbLEDv2.Checked = True)
        ' The automatic green routine keeps running while it waits on the user, so it is posted
        ' with BeginInvoke and its IAsyncResult is kept.
        Dim auto As IAsyncResult = m.BeginInvoke(New Action(AddressOf rgb.buAutoGreen.PerformClick))
        ' The message asks for the green peak to be brought between 150 and 200.
        Assert.True(p.Until(Function() rgb.laMessage.Visible, 40))
        ' Button1 cancels the routine while the message is showing.
        p.OnUI(Sub() rgb.Button1.PerformClick())
        Assert.True(auto.AsyncWaitHandle.WaitOne(5000))
        ' EndInvoke rethrows any exception the routine raised, so a failed cancel fails the test.
        m.EndInvoke(auto)
    End Sub

    <Fact>
    Public Sub AFirmwareUpdateWritesTheFileToTheBoard()
        Dim data As Byte() = {&H12, &H34, &H56, &H78, &H9A, &HBC, &HDE, &HF0, 1, 2, 3, 4, 5, 6, 7, 8}
        ' An Intel HEX data record: 16 bytes, at address 0x0100, of record type 00.
        Dim rec As New List(Of Byte)({16, 1, 0, 0})
        rec.AddRange(data)
        ' The checksum is the two's complement of the record's byte sum, modulo 256.
        rec.Add(CByte((256 - rec.Sum(Function(b) CInt(b)) Mod 256) Mod 256))
        Dim hex As String = IO.Path.GetTempFileName()
        ' The data record is followed by the standard end-of-file record.
        IO.File.WriteAllLines(hex, {":" & String.Concat(rec.Select(Function(b) b.ToString("X2"))), ":00000001FF"})
        p.OnUI(Sub() m.BootLoader.FlashFile(hex))
        ' The flash write packet: command 01, length, block address (low, high), then the block.
        Dim sent As Byte() = p.LastPoll("01")
        ' The data lies at offset 0x100 minus the block address inside the block, after the 4
        ' header bytes. A block at 0x0100 skips 4 bytes, and one at 0x00C0 skips 4 + 64.
        Assert.Equal(data, sent.Skip(4 + &H100 - (sent(2) + sent(3) * 256)).Take(16))
        ' The board is out of the bootloader once flashing has finished.
        Assert.False(m.PICUSBobj.BootLoaderState)
    End Sub
End Class
