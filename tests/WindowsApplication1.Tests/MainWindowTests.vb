Imports System.Runtime.InteropServices
Imports WindowsApplication1

<Collection("program")>
Public Class MainWindowTests
    Private ReadOnly p As ProgramFixture
    Private ReadOnly m As CFLed

    <DllImport("libhidboard.so")>
    Private Shared Function hidboard_flash_read(addr As UInteger, buf As Byte(), n As Integer) As Integer
    End Function

    Public Sub New(p As ProgramFixture)
        Me.p = p
        m = p.Main
    End Sub

    ''' <summary>
    ''' The red table of the LUT the camera was last sent, at input level 2048 of 4095.
    ''' </summary>
    Public Shared Function CameraRedLUTMid(cam As AxACTIVEUSBLib.AxActiveUSB) As Single
        Dim lut As Single() = GetType(AxACTIVEUSBLib.AxActiveUSB).GetField("lut", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(cam)
        Return lut(2048)
    End Function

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
        Assert.Equal("STOP CAPTURE", p.OnUI(Function() m.ObRecord.LabelText))
        Assert.True(p.Until(Function() FramesRecorded >= 3))
        p.Click(m.ObRecord)
        Assert.Equal("START CAPTURE", p.OnUI(Function() m.ObRecord.LabelText))
        Assert.Equal(CAPTURE_OFF, CapturingState)
        Assert.Equal(CInt(FramesRecorded), IO.Directory.GetFiles(dir, "still0*.tif").Length)
    End Sub

    <Fact>
    Public Sub TheLengthShowsInFeetAndMetres()
        p.OnUI(Sub()
                   FramesRecorded = 144
                   m.TSSLaFeetMeters.PerformClick()
               End Sub)
        Assert.Equal({"Meters=", (2 * 0.3048).ToString("0.00")}, p.OnUI(Function() {m.TSSLaFeetMeters.Text, m.TSSLaFeetMeter.Text}))
        p.OnUI(Sub() m.TSSLaFeetMeters.PerformClick())
        Assert.Equal({"Feet=", (2).ToString("0.00")}, p.OnUI(Function() {m.TSSLaFeetMeters.Text, m.TSSLaFeetMeter.Text}))
    End Sub

    <Fact>
    Public Sub AGammaChangeReachesTheCameraLUT()
        p.OnUI(Sub()
                   CurRGamma = 200
                   m.UpdateRGamControl()
               End Sub)
        Assert.Equal(4095 * (2048 / 4095) ^ (1 / 2), CameraRedLUTMid(m.Camviewer.AxActiveUSB1), 0)
        Assert.Equal("2.00", p.OnUI(Function() m.RcGammaRed.LabelText))
        p.OnUI(Sub()
                   CurRGamma = 100
                   m.UpdateRGamControl()
               End Sub)
        Assert.Equal(2048, CameraRedLUTMid(m.Camviewer.AxActiveUSB1), 0)
    End Sub

    <Fact>
    Public Sub TheGaugeCannotChangeWhileTheFilmMovesAndTheUserIsToldOnce()
        p.Click(m.ObFwdPlay)
        Threading.Thread.Sleep(1100)
        Try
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
        p.Raise(m.Label18, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 5, 0))
        p.OnUI(Sub() Cursor.Position = m.PointToScreen(New Point(300, 200)))
        p.Raise(m.Label18, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 10, 5, 0))
        Assert.Equal(New Point(290, 195), p.OnUI(Function() m.Panel4.Location))
        p.OnUI(Sub() Cursor.Position = m.PointToScreen(New Point(-400, -300)))
        p.Raise(m.Label18, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 10, 5, 0))
        Assert.Equal(New Point(0, 0), p.OnUI(Function() m.Panel4.Location))
        p.Raise(m.Label18, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 10, 5, 0))
        p.OnUI(Sub() m.Panel4.Location = home)
    End Sub

    <Fact>
    Public Sub AFirmwareUpdateWritesTheFileToTheBoard()
        Dim data As Byte() = {&H12, &H34, &H56, &H78, &H9A, &HBC, &HDE, &HF0, 1, 2, 3, 4, 5, 6, 7, 8}
        Dim rec As New List(Of Byte)({16, 1, 0, 0})
        rec.AddRange(data)
        rec.Add(CByte((256 - rec.Sum(Function(b) CInt(b)) Mod 256) Mod 256))
        Dim hex As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(hex, {":" & String.Concat(rec.Select(Function(b) b.ToString("X2"))), ":00000001FF"})
        p.OnUI(Sub() m.BootLoader.FlashFile(hex))
        Dim flash(15) As Byte
        hidboard_flash_read(&H100, flash, 16)
        Assert.Equal(data, flash)
        Assert.False(m.PICUSBobj.BootLoaderState)
    End Sub
End Class
