Imports System.Runtime.InteropServices
Imports WindowsApplication1

''' <summary>
''' Every class in the "program" collection shares one ProgramFixture, and xUnit runs the tests of a
''' collection one after another, so no two tests drive the program at once.
''' </summary>
<Collection("program")>
Public Class CameraWindowTests
    Private ReadOnly p As ProgramFixture
    Private ReadOnly cam As USBcamForm

    Public Sub New(p As ProgramFixture)
        Me.p = p
        cam = p.Main.Camviewer
    End Sub

    ''' <summary>
    ''' Copies one row of the camera's current image out of unmanaged memory, SizeX times
    ''' GetBytesPerPixel bytes long, so that rows can be compared by value.
    ''' </summary>
    Private Function Row(y As Integer) As Byte()
        Dim a(cam.AxActiveUSB1.SizeX * cam.AxActiveUSB1.GetBytesPerPixel - 1) As Byte
        ' GetImagePointer returns the row's address as a number, which is widened to a Long before
        ' it becomes an IntPtr.
        Marshal.Copy(New IntPtr(CLng(cam.AxActiveUSB1.GetImagePointer(0, y))), a, 0, a.Length)
        Return a
    End Function

    <Fact>
    Public Sub ZoomDialogMagnificationReachesTheCamera()
        Dim zoom As FrmDispZoom = p.OnUI(Function() WindowsApplication1.My.MyProject.Forms.FrmDispZoom)
        ' The scroll value is read as a percentage: 25 gives a magnification of 0.25, and the
        ' camera control's width becomes SizeX \ 4, for example 320 for a 1280-pixel sensor.
        p.OnUI(Sub() zoom.HScrollBar1.Value = 25)
        Assert.Equal(0.25F, p.OnUI(Function() cam.AxActiveUSB1.Magnification))
        Assert.Equal(cam.AxActiveUSB1.SizeX \ 4, p.OnUI(Function() cam.AxActiveUSB1.Width))
    End Sub

    <Fact>
    Public Sub WithNoDongleThePictureIsScrambled()
        Dim rows As New List(Of Byte())
        ' Only the first frame is sampled, because rows.Count = 0 keeps later frames from
        ' appending. The rows taken are 0, 2, an even middle row and the odd row 1; And Not 1
        ' clears bit 0, so a SizeY \ 2 of 481 reads row 480.
        Dim look As Cam_FrameAcquiredEventHandler = Sub() If rows.Count = 0 Then rows.AddRange({Row(0), Row(2), Row(cam.AxActiveUSB1.SizeY \ 2 And Not 1), Row(1)})
        p.OnUI(Sub() AddHandler cam.Cam_FrameAcquired, look)
        Assert.True(p.Until(Function() rows.Count > 0))
        ' The handler is removed so that later frames stop copying rows after the test has
        ' finished with them.
        p.OnUI(Sub() RemoveHandler cam.Cam_FrameAcquired, look)
        Assert.True(p.OnUI(Function() cam.laScramble.Visible))
        ' Every other row carries the same noise, where the film frame has rows of its own.
        Assert.Equal(rows(0), rows(1))
        ' rows(2) is the even middle row, so the shared noise runs down the frame and is not only
        ' at the top.
        Assert.Equal(rows(0), rows(2))
        Assert.NotEqual(rows(0), rows(3))
    End Sub

    <Fact>
    Public Sub ACaptureWritesItsTimingLog()
        ' A fresh folder named with a GUID keeps files from earlier runs out of the checks on
        ' seq.csv and bad.csv.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "camcap" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim recorded As Integer = 0
        Dim count As Cam_FrameRecordedEventHandler = Sub(f) recorded += 1
        ' The user's LogFiles setting is saved here and restored in both cleanup blocks, because
        ' the test turns it on.
        Dim logFiles As Boolean = WindowsApplication1.My.MySettings.Default.LogFiles
        p.OnUI(Sub()
                   WindowsApplication1.My.MySettings.Default.LogFiles = True
                   AddHandler cam.Cam_FrameRecorded, count
                   ' LogFiles is set before StartCapture, so this capture writes its timing log.
                   cam.StartCapture(IO.Path.Combine(dir, "seq.tif"), CAPTURE_noFPS)
               End Sub)
        Try
            Assert.True(p.Until(Function() recorded >= 3))
        Finally
            p.OnUI(Sub()
                       ' The cleanup stops the capture, detaches the counter and restores the
                       ' setting, even when the wait for frames fails.
                       cam.StopCapture = True
                       RemoveHandler cam.Cam_FrameRecorded, count
                       WindowsApplication1.My.MySettings.Default.LogFiles = logFiles
                   End Sub)
        End Try
        ' The timing log takes the capture file's name with a .csv extension, so seq.tif logs to
        ' seq.csv.
        Dim log As String() = IO.File.ReadAllLines(IO.Path.Combine(dir, "seq.csv"))
        Assert.Equal("RAWtime,camTimestamp,camFrameID,SyncByte", log(1))
        ' The log holds two leading lines and then at least one line for each frame the handler
        ' counted.
        Assert.True(log.Length >= recorded + 2)

        ' A capture the camera cannot start is reported, and no timing log is begun for it.
        p.OnUI(Sub()
                   WindowsApplication1.My.MySettings.Default.LogFiles = True
                   ' The capture is given an extension the camera cannot start, while LogFiles is
                   ' on again.
                   cam.StartCapture(IO.Path.Combine(dir, "bad.xyz"), CAPTURE_noFPS)
               End Sub)
        Dim box As Form = Nothing
        Assert.True(p.Until(Function()
                                box = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(f) f.Text = "Capture error")
                                Return box IsNot Nothing
                            End Function, 10, False))
        ' BeginInvoke posts Close to the error box without waiting for it, so the test does not
        ' block on the modal box.
        box.BeginInvoke(New Action(AddressOf box.Close))
        p.OnUI(Sub()
                   cam.StopCapture = True
                   WindowsApplication1.My.MySettings.Default.LogFiles = logFiles
               End Sub)
        ' No bad.csv exists, which shows the timing log is opened only for a capture that starts.
        Assert.False(IO.File.Exists(IO.Path.Combine(dir, "bad.csv")))
    End Sub

    <Fact>
    Public Sub TheCropSwitchCropsThePicture()
        ' The full sensor size is read before cropping, so it can be compared again after the crop
        ' is undone.
        Dim full As Size = p.OnUI(Function() New Size(cam.AxActiveUSB1.SizeX, cam.AxActiveUSB1.SizeY))
        p.OnUI(Sub() p.Main.cbDoCrop.Checked = True)
        Try
            Assert.True(p.OnUI(Function() cam.CropEnable And cam.AxActiveUSB1.Crop))
            ' Both flags are set at once, but the smaller SizeX appears only later, so the test
            ' polls for it.
            Assert.True(p.Until(Function() cam.AxActiveUSB1.SizeX < full.Width))
        Finally
            p.OnUI(Sub() p.Main.cbDoCrop.Checked = False)
        End Try
        ' Unchecking the crop restores the exact full width and height.
        Assert.Equal(full, p.OnUI(Function() New Size(cam.AxActiveUSB1.SizeX, cam.AxActiveUSB1.SizeY)))
    End Sub

    <Fact>
    Public Sub AKeyPressedInTheCameraWindowReachesTheMainWindow()
        Dim before As Integer = CurGGamma
        ' p.Raise calls the camera form's protected OnKeyPress directly. "." should raise the main
        ' window's green gamma by 5, up to GAMMA_MAX.
        p.Raise(cam, "OnKeyPress", New KeyPressEventArgs("."c))
        Assert.Equal(Math.Min(before + 5, GAMMA_MAX), CurGGamma)
        ' "," lowers the gamma by 5 again, back to its value before the test.
        p.Raise(cam, "OnKeyPress", New KeyPressEventArgs(","c))
        Assert.Equal(before, CurGGamma)
    End Sub

    <Fact>
    Public Sub TheFocusAidShowsTheMiddleOfTheFrame()
        ' The display's current image is kept so the test can tell when the focus aid puts a new
        ' one in its place.
        Dim before As Image = p.OnUI(Function() cam.PicCamDisplay.Image)
        p.Click(p.Main.RcFocusAid)
        Try
            Assert.True(p.Until(Function() cam.PicCamDisplay.Visible AndAlso cam.PicCamDisplay.Image IsNot before))
            Dim first As Image = p.OnUI(Function() cam.PicCamDisplay.Image)
            ' The focus picture is a fixed 456 by 312 pixels, whatever the sensor size.
            Assert.Equal(New Size(456, 312), first.Size)
            ' The next frame's picture replaces it, and the one replaced is released.
            Assert.True(p.Until(Function() cam.PicCamDisplay.Image IsNot first))
            ' Reading Width on a disposed System.Drawing Image throws ArgumentException, so this
            ' proves the replaced picture was disposed.
            Assert.Throws(Of ArgumentException)(Function() first.Width)
        Finally
            ' A second click turns the focus aid off again, even if an assertion failed.
            p.Click(p.Main.RcFocusAid)
        End Try
    End Sub

    <Fact>
    Public Sub TheParadeReceivesDataWhileTheScopesAreOn()
        p.Click(p.Main.ButHistoMenu)
        Try
            Assert.True(p.Until(Function() p.Main.RgbParadeClass1.HistoArray IsNot Nothing))
            Dim w As Integer = p.OnUI(Function() p.Main.RgbParadeClass1.HistoDataWidth)
            ' Each channel gets SizeX \ 8 columns and there are three channels; a 1280-pixel row
            ' gives 160 * 3 = 480.
            Assert.Equal((cam.AxActiveUSB1.SizeX \ 8) * 3, w)
            ' Each column holds 256 levels, one byte per level.
            Assert.Equal(w * 256, p.Main.RgbParadeClass1.HistoArray.Length)
            Assert.Contains(p.Main.RgbParadeClass1.HistoArray, Function(b) b > 0)
        Finally
            p.Click(p.Main.ButHistoMenu)
        End Try
    End Sub
End Class
