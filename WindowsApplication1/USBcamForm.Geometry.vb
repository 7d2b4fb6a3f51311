Imports AxACTIVEUSBLib
Partial Public Class USBcamForm
    Inherits System.Windows.Forms.Form

    Public ReadOnly Property DeviceSerialNumber() As String
        Get
            Try
                m_DeviceSerialNumber = AxActiveUSB1.GetFeatureString("DeviceSerialNumber")
                Return m_DeviceSerialNumber
            Catch ex As Exception
                ' On failure the getter returns "0" and also stores "0" in m_DeviceSerialNumber.
                DeviceSerialNumber = "0"
                m_DeviceSerialNumber = "0"
            End Try
        End Get
    End Property

    Public ReadOnly Property SensorWidth() As Integer
        Get
            Try
                ' Reported width divided by horizontal binning. For example 4096 with binning 2
                ' gives 2048. "pro" always reports 3800, ignoring binning, and a failed read
                ' reports 4096.
                SensorWidth = AxActiveUSB1.GetFeature("SensorWidth") / GetHorzbinning
                If pictorVersion = "pro" Then
                    SensorWidth = 3800
                End If
            Catch ex As Exception
                SensorWidth = 4096
            End Try
        End Get
    End Property


    Public ReadOnly Property SensorHeight() As Integer
        Get
            Try
                ' Same rule as SensorWidth. "pro" always reports 2160, and a failed read reports
                ' 3000.
                SensorHeight = AxActiveUSB1.GetFeature("SensorHeight") / GetVertBinning
                If pictorVersion = "pro" Then
                    SensorHeight = 2160
                End If
            Catch ex As Exception
                SensorHeight = 3000
            End Try
        End Get
    End Property

    Public ReadOnly Property GetHorzbinning() As Integer
        Get
            Try
                GetHorzbinning = AxActiveUSB1.GetFeature("BinningHorizontal")
            Catch ex As Exception
                ' A binning of 1 on failure leaves the sensor size undivided.
                GetHorzbinning = 1
            End Try
        End Get
    End Property


    Public ReadOnly Property GetVertBinning() As Integer
        Get
            Try
                Return AxActiveUSB1.GetFeature("BinningVertical")
            Catch ex As Exception
                Return 1
            End Try
        End Get
    End Property

    Public ReadOnly Property SprocketValidity() As Integer
        Get
            Return validity
        End Get
    End Property

    Public Property SizeX() As Integer
        Get
            Try
                ' Reports 640 when the control cannot be read. The setter drops failures silently.
                SizeX = AxActiveUSB1.SizeX
            Catch ex As Exception
                SizeX = 640
            End Try
        End Get
        Set(ByVal value As Integer)
            Try
                AxActiveUSB1.SizeX = value
            Catch ex As Exception

            End Try
        End Set
    End Property


    Public Property SizeY() As Integer
        Get
            Try
                ' Reports 480 when the control cannot be read. The setter drops failures silently.
                SizeY = AxActiveUSB1.SizeY
            Catch ex As Exception
                SizeY = 480
            End Try
        End Get
        Set(ByVal value As Integer)
            Try
                AxActiveUSB1.SizeY = value
            Catch ex As Exception

            End Try
        End Set
    End Property

    ' auxillary camera variable setting routine for OffsetX, etc.
    Public Property ImageOffsetX() As Integer
        Get
            Try
                ImageOffsetX = AxActiveUSB1.OffsetX
            Catch ex As Exception
                ImageOffsetX = 0
            End Try
        End Get
        Set(ByVal value As Integer)
            Try
                AxActiveUSB1.OffsetX = value
            Catch ex As Exception

            End Try
        End Set
    End Property


    Public Property ImageOffsetY() As Integer
        Get
            Try
                ImageOffsetY = AxActiveUSB1.OffsetY
            Catch ex As Exception
                ImageOffsetY = 0
            End Try
        End Get
        Set(ByVal value As Integer)
            Try
                AxActiveUSB1.OffsetY = value
            Catch ex As Exception

            End Try
        End Set
    End Property

    Public Property ShowAlphaLayer() As Boolean
        Get
            Try
                ShowAlphaLayer = AxActiveUSB1.Alpha
            Catch ex As Exception
                ShowAlphaLayer = False
            End Try
        End Get
        Set(ByVal value As Boolean)
            Try
                AxActiveUSB1.Alpha = value
            Catch ex As Exception

            End Try
        End Set
    End Property

    Public WriteOnly Property ClearAlphaLayer() As Boolean
        Set(ByVal value As Boolean)
            ' The assigned value is ignored. Any assignment clears the overlay.
            Try
                AxActiveUSB1.DrawAlphaClear()
            Catch ex As Exception

            End Try
        End Set
    End Property


    Public ReadOnly Property GetPixel(ByVal x As Short, ByVal y As Short) As Integer
        Get
            Try
                GetPixel = AxActiveUSB1.GetPixel(x, y)
            Catch ex As Exception
                GetPixel = -1 ' can never have negative pixel values so -1 is clearly an error code
            End Try
        End Get
    End Property


    Public ReadOnly Property GetTimestamp() As Double
        Get
            Try
                GetTimestamp = m_Timestamp
            Catch ex As Exception
                GetTimestamp = 0.0
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Stops acquisition, loads the camera's default user set so every later write starts from a
    ''' known state, applies trigger, format, colour, chunk and serial settings, then saves them all
    ''' into UserSet0 and restarts acquisition. The save must come after every setting or UserSet0
    ''' misses them.
    ''' </summary>
    Public Sub SetCameraC2DDefaults()
        ' Below is one way the frame grabber to states that are compatible to EvriDor (FENRELIO)
        ' Althouh, one could just save this  without rerunning it, one has to close an open camera in order to store this state
        ' to Non-VoIatileUser set Set_0 as shown

        ' the following sequence of ActiveSilicon commands must be followed in this order:
        ' set camera to Defaults (User Set 0)
        AxActiveUSB1.Acquire = False
        AxActiveUSB1.UserSetSelector = "Default"
        AxActiveUSB1.SetFeatureString("UserSetLoad", "Execute")

        ' set auto off, exposure time, triggersource to "Line 0", triglevel.ExposureMode = "Timed", Trigger = true, TriggerOverlap = "None"
        ' then ExposureMode = "TriggerWidth" with no change to exposure time (10 microseconds)
        ' trigger now starts when trigger pulse starts, and goes until trigger pulse ends

        With AxActiveUSB1
            .ExposureAuto = "Off"
            .TriggerSource = "Line0"
            .ExposureMode = "Timed"
            .Trigger = True
            .ExposureMode = "TriggerWidth"
        End With

        ' set format to Bayer 12 or Bayer12p as per the variable pictorVersion, bayer to GBGR
        With AxActiveUSB1
            ' Picks the first format whose trimmed name starts with "Bayer" and ends with "12p"
            ' for "pro", or ends with "16" otherwise. If nothing matches, Format is left
            ' unchanged.
            Dim Formatlist() As String = .GetFormatList
            Dim i, n As Integer
            If pictorVersion = "pro" Then
                n = Formatlist.Length - 1
                For i = 0 To n
                    If Formatlist(i).Trim.StartsWith("Bayer") And Formatlist(i).Trim.EndsWith("12p") Then
                        .Format = i
                        Exit For
                    End If
                Next
            Else
                n = Formatlist.Length - 1
                For i = 0 To n
                    If Formatlist(i).Trim.StartsWith("Bayer") And Formatlist(i).Trim.EndsWith("16") Then
                        .Format = i
                        Exit For
                    End If
                Next
            End If

            .Bayer = 3
        End With
        ' set neutral gains, gamma, reset previous night color corrections 
        With AxActiveUSB1
            .GainAuto = "Off"
            .BalanceWhiteAuto = "Off"

            ' BalanceRatio applies to whichever channel BalanceRatioSelector names, so each
            ' selector write must come directly before its ratio.
            .BalanceRatioSelector = "Red"
            .BalanceRatio = 1.59 ' was 1.006
            .BalanceRatioSelector = "Blue"
            .BalanceRatio = 1.69 ' was 1.954 then 2.222
            .Gamma = 1
        End With
        ' set output of frame ID, timestamp, serial data from camera (Bayer12) to host computer enabled
        With AxActiveUSB1
            ' Each ChunkEnable acts on the chunk named by the ChunkSelector just before it.
            ' ChunkModeActive is switched on last, once all three chunks are enabled.
            .SetFeatureString("ChunkSelector", "FrameID")
            .SetFeatureString("ChunkEnable", "On")
            .SetFeatureString("ChunkSelector", "Timestamp")
            .SetFeatureString("ChunkEnable", "On")
            .SetFeatureString("ChunkSelector", "SerialData")
            .SetFeatureString("ChunkEnable", "On")
            .SetFeatureString("ChunkModeActive", "On")
        End With

        ' set up serial port communications from GeckoComm to Line3 
        With AxActiveUSB1
            .SetFeatureString("SerialPortSource", "Line3") ' FrameGrabber serial port rx, tx source
            .SetFeatureString("SerialPortBaudRate", "Baud19200")
        End With


        ' if pictorVersion = "pro" Then limit sensorWidth to 3800.
        If pictorVersion = "pro" Then
            ' Crop is off only while SizeX is written, then restored to whatever it was before.
            Dim mnCrop As Boolean = AxActiveUSB1.Crop
            AxActiveUSB1.Crop = False
            AxActiveUSB1.SizeX = 3800
            AxActiveUSB1.Crop = mnCrop
        End If

        AxActiveUSB1.UserSetSelector = "UserSet0"
        AxActiveUSB1.SetFeatureString("UserSetSave", "Execute")

        Try
            Me.Text = CamList(AxActiveUSB1.Camera) & "   Video Mode: " & ModeList(AxActiveUSB1.Format)
        Catch ex As Exception

        End Try

        ' Acquisition is only switched back on here, so an exception from any unguarded call above
        ' leaves the camera with Acquire off.
        AxActiveUSB1.Acquire = True

    End Sub

    ''' <summary>
    ''' Fills the camera and format lists, stops acquisition, loads UserSet1 (not the UserSet0
    ''' written by SetCameraC2DDefaults), updates the title and applies the stored
    ''' magnification.
    ''' </summary>
    Public Sub InitCamForm()
        Try
            CamList = AxActiveUSB1.GetCameraList()
        Catch ex As Exception

        End Try

        Try
            ModeList = AxActiveUSB1.GetFormatList()
            ' If GetFormatList throws, this line is skipped and BayerCamera keeps its previous
            ' value. An empty list leaves it False.
            BayerCamera = False
            For i As Integer = 0 To ModeList.Length - 1
                If Strings.Left(ModeList(i), 5) = "Bayer" Then
                    BayerCamera = True
                End If
            Next
        Catch ex As Exception

        End Try

        ' on 2nd thought (after DVCS got into trouble with Tokens), on January 23, 2018
        ' we will allow the developer to modify Format, Offset, Size, are, generallly not limiting the user's choices

        ' On Monday, there was a realization that the cropped down offsets and sizes 
        ' form UserSet3 will be too small to perform automatic black areas measurements (see frmDisp).
        ' Therefore we will have to return to the original schema with UserSet3 initialized
        ' if wished, in frmVideoFormatdlg.
        Try
            AxActiveUSB1.Acquire = False

        Catch ex As Exception

        End Try

        AxActiveUSB1.Display = True ' set here so whHost screen WM_Paint  gives access by W.F.M.for user actions

        Try
            AxActiveUSB1.UserSetSelector = "UserSet1"
        Catch ex As Exception

        End Try

        Try
            ' If selecting UserSet1 failed, this loads whichever user set was selected before.
            AxActiveUSB1.SetFeatureString("UserSetLoad", "Execute")
        Catch ex As Exception

        End Try

        Try
            Me.Text = CamList(AxActiveUSB1.Camera) & " f/w " & m_deviceversion & "  Video Mode: " & ModeList(AxActiveUSB1.Format)
        Catch ex As Exception

        End Try
        If pictorVersion = "pro" Then
            ' Only "pro" changes the crop size. Other versions keep the current m_CropXsize and
            ' m_CropYsize.
            m_CropXsize = 2728
            m_CropYsize = 1536
        End If

        SetMagnification()
        SetMagButton(My.Settings.ADCmag)
    End Sub
    Public Sub DrawAlphaRectangle(x1 As Short, y1 As Short, x2 As Short, y2 As Short, w As Short, r As Integer, g As Integer, b As Integer, t As Short)
        Try
            AxActiveUSB1.DrawAlphaRectangle(x1, y1, x2, y2, w, r, g, b, t)
        Catch ex As Exception

        End Try
    End Sub
    Public Sub SetMagnification()
        ' A stored magnification of 0 counts as unset. Note that 0.12 matches no preset, so
        ' SetMagButton checks ToolStripButton10 for it, not Mag0120.
        If My.Settings.ADCmag = 0 Then
            My.Settings.ADCmag = 0.12F
        End If
        ' The scrollbar holds magnification times 100, truncated. For example 2.5 gives 250 and
        ' 0.125 gives 12. The result must lie within the scrollbar's Minimum and Maximum, or
        ' setting Value throws.
        FrmDispZoom.HScrollBar1.Value = Int(My.Settings.ADCmag * 100F)


    End Sub


    Private Sub MagBut(Mag As Single)
        My.Settings.ADCmag = Mag

        SetMagnification()
        SetMagButton(Mag)
    End Sub
    ''' <summary>
    ''' Every button is cleared first so at most one ends up checked. The presets are exact binary
    ''' fractions, so the exact Select Case match works for them. Any other value, such as 0.37 from
    ''' the zoom dialog, checks ToolStripButton10.
    ''' </summary>
    Public Sub SetMagButton(Mag As Single)
        Mag0120.CheckState = System.Windows.Forms.CheckState.Unchecked
        Mag025.CheckState = System.Windows.Forms.CheckState.Unchecked
        Mag050.CheckState = System.Windows.Forms.CheckState.Unchecked
        Mag075.CheckState = System.Windows.Forms.CheckState.Unchecked
        Mag100.CheckState = System.Windows.Forms.CheckState.Unchecked
        Mag125.CheckState = System.Windows.Forms.CheckState.Unchecked
        Mag150.CheckState = System.Windows.Forms.CheckState.Unchecked
        Mag200.CheckState = System.Windows.Forms.CheckState.Unchecked
        Mag250.CheckState = System.Windows.Forms.CheckState.Unchecked
        Mag300.CheckState = System.Windows.Forms.CheckState.Unchecked
        ToolStripButton10.CheckState = System.Windows.Forms.CheckState.Unchecked
        Select Case Mag
            Case 0.125
                Mag0120.CheckState = System.Windows.Forms.CheckState.Checked
            Case 0.25
                Mag025.CheckState = System.Windows.Forms.CheckState.Checked
            Case 0.5
                Mag050.CheckState = System.Windows.Forms.CheckState.Checked
            Case 0.75
                Mag075.CheckState = System.Windows.Forms.CheckState.Checked
            Case 1.0
                Mag100.CheckState = System.Windows.Forms.CheckState.Checked
            Case 1.25
                Mag125.CheckState = System.Windows.Forms.CheckState.Checked
            Case 1.5
                Mag150.CheckState = System.Windows.Forms.CheckState.Checked
            Case 2.0
                Mag200.CheckState = System.Windows.Forms.CheckState.Checked
            Case 2.5
                Mag250.CheckState = System.Windows.Forms.CheckState.Checked
            Case 3.0
                Mag300.CheckState = System.Windows.Forms.CheckState.Checked
            Case Else
                ToolStripButton10.CheckState = System.Windows.Forms.CheckState.Checked
        End Select
    End Sub

    ''' <summary>
    ''' Resets a window that is off the left or top, or within 200 px of the right or bottom of the
    ''' virtual screen, to 1024x768 at the origin. It then sizes the camera control and resizes the
    ''' form around it.
    ''' </summary>
    Public Sub ResizeWindow(magsetting As Single)
        Dim monitorwidth As Integer = SystemInformation.VirtualScreen.Width
        Dim monitorheight As Integer = SystemInformation.VirtualScreen.Height

        Dim pos As Point
        Dim borderWidth As Integer
        Dim bottomHeight As Integer

        pos = Me.Location
        If pos.X < 0 Or pos.Y < 0 Then
            Me.WindowState = FormWindowState.Normal
            Me.Left = 0
            Me.Top = 0
            Me.Width = 1024
            Me.Height = 768
        ElseIf (pos.X > monitorwidth - 200) Or (pos.Y > monitorheight - 200) Then
            Me.WindowState = FormWindowState.Normal
            Me.Left = 0
            Me.Top = 0
            Me.Width = 1024
            Me.Height = 768
        End If

        ' note that paCamera is at Left = 0 and top = 25
        borderWidth = (Me.Width - Me.ClientSize.Width) / 2
        ' Outer minus client height, less both side borders. This leaves the caption and menu
        ' height, which is added back when the form is resized below.
        bottomHeight = Me.Height - Me.ClientSize.Height - 2 * borderWidth
        If magsetting <= 1.0 Then
            Try
                ' At magnification 1 or less the viewer shows the whole image scaled. For example
                ' SizeX 4096 at 0.25 gives a width of 1024.
                AxActiveUSB1.Width = AxActiveUSB1.SizeX * magsetting
            Catch ex As Exception

            End Try

            Try
                AxActiveUSB1.Height = AxActiveUSB1.SizeY * magsetting
            Catch ex As Exception

            End Try
        Else
            'used to be Me.width = paCamera.width + borderWidth*2, setting the form's width to the displayed viewport
            Try
                ' Above magnification 1 the viewer is not scaled from the image. It takes the
                ' form's current client width and height, minus the toolstrip.
                AxActiveUSB1.Width = Me.Width - borderWidth * 2
            Catch ex As Exception

            End Try

            'this sets the viewport to fit the screen width
            Try
                AxActiveUSB1.Height = Me.Height - borderWidth * 2 - bottomHeight - ToolStrip1.Size.Height
            Catch ex As Exception

            End Try
        End If
        ' paCamera resize to match the new camera size
        ' these two lines of code eliminate additional sizeX unknown space at the right end of the webcam and host screen.
        paCamera.Width = AxActiveUSB1.Width
        paCamera.Height = AxActiveUSB1.Height

        paCamera.Top = 25
        paCamera.Left = 0

        ' then gyms form to match the new paCamera width and height, previously was 1 but this caused a sideways scroll to appear
        ' the purpose of the Me.Width is to include the border widths
        Try
            Me.Width = paCamera.Width + borderWidth * 2 + 0
        Catch ex As Exception

        End Try

        Try
            Me.Height = paCamera.Height + bottomHeight + ToolStrip1.Size.Height + borderWidth * 2 + 0
        Catch ex As Exception

        End Try

        Try
            AxActiveUSB1.Left = 0
        Catch ex As Exception

        End Try
        Try
            AxActiveUSB1.Top = 0
        Catch ex As Exception

        End Try
    End Sub

    Public WriteOnly Property GetSaveLine() As Boolean
        Set(ByVal value As Boolean)
            ' Uses the middle row, with Short rounding. For example SizeY 481 gives row 240.
            Dim thLine As Short = AxActiveUSB1.SizeY / 2
            Dim vertLine() As UShort = AxActiveUSB1.GetImageLine(thLine)

            Using tf As IO.StreamWriter = IO.File.CreateText("C:\Users\Public\Documents\EvriDor\HLineData.csv")
                Dim j As Integer
                Dim i As Integer
                ' Writes only the odd-indexed samples, from index 1 up to Length-3, with x = i-1.
                ' For example, 8 samples write indices 1, 3 and 5 as x 0, 2 and 4. The file is
                ' overwritten on every call, and the assigned value is ignored.
                j = vertLine.Length - 3
                For i = 1 To j Step 2
                    tf.WriteLine(((i - 1) / 1).ToString & "," & (vertLine(i)).ToString)
                Next i
                tf.Flush()
            End Using
        End Set
    End Property

    Private Sub USBcamForm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        RaiseEvent Cam_KeyPress(e.KeyChar)
    End Sub
    Private Sub USBcamForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim monitorwidth As Integer = SystemInformation.VirtualScreen.Width
        Dim monitorheight As Integer = SystemInformation.VirtualScreen.Height

        Dim pos As Point
        pos = Me.Location
        If pos.X < 0 Or pos.Y < 0 Then
            Me.WindowState = FormWindowState.Normal
            Me.Left = 0
            Me.Top = 0
            Me.Width = 1024
            Me.Height = 768
        ElseIf (pos.X > monitorwidth - 200) Or (pos.Y > monitorheight - 200) Then
            Me.WindowState = FormWindowState.Normal
            Me.Left = 0
            Me.Top = 0
            Me.Width = 1024
            Me.Height = 768
        End If

        paPictorMenuBar.Visible = False
        VsYtrim.Visible = False
        ToolStrip1.Visible = True

        ' shift the paCamera far left, below the top 118 ppixels of the form
        ' paCamera still has it's initial values Left = 0 and Top = 0 because
        ' the code structure was cause the 118 pixel offset that needed a fix.
        paCamera.Left = 0 ' for proper positioning relative to the Usbcamform each times it is launched
        paCamera.Top = 25 ' why 25, allows for the tooolstrip buttonss to remain accessible independent of window size and for showing the TabStop

        Dim Camidx As Integer = -1
        Try
            Camidx = AxActiveUSB1.Camera
        Catch ex As Exception

        End Try

        ' seehttps://www.activesilicon.com/downloads/Manuals/USB%203SDK-2-C%20and%20VB.htm
        If (Camidx = -1) Then
            Try
                AxActiveUSB1.ShowPropertyPages()
            Catch ex As Exception

            End Try
        End If

        Try
            Camidx = AxActiveUSB1.Camera
        Catch ex As Exception
            Camidx = -1
        End Try

        ' -1 here comes either from no selection or from a failed read. Both mark the camera
        ' unavailable and skip the topmost and timeout setup.
        If (Camidx = -1) Then
            m_CamAvailable = False
        Else
            m_CamAvailable = True

            If My.Settings.CamviewerKOT Then
                Me.ButKOT.Checked = True
                Me.TopMost = True
            Else
                Me.ButKOT.Checked = False
                Me.TopMost = False
            End If

            Try
                AxActiveUSB1.Timeout = 360
            Catch ex As Exception

            End Try
        End If

        ' Display is set from m_Display whether or not a camera was found.
        AxActiveUSB1.Display = m_Display
    End Sub

    Private Sub USBcamForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is always cancelled, so the form and its camera control stay alive.
        e.Cancel = True ' Camera will not close when its FOrm is closing, keeping the graph in the Filter Monitor 
    End Sub


    Private Sub Mag0120_Click(sender As Object, e As EventArgs) Handles Mag0120.Click
        MagBut(0.125)
    End Sub

    Private Sub Mag025_Click(sender As Object, e As EventArgs) Handles Mag025.Click
        MagBut(0.25)
    End Sub

    Private Sub Mag050_Click(sender As Object, e As EventArgs) Handles Mag050.Click
        MagBut(0.5)
    End Sub

    Private Sub Mag075_Click(sender As Object, e As EventArgs) Handles Mag075.Click
        MagBut(0.75)
    End Sub

    Private Sub Mag100_Click(sender As Object, e As EventArgs) Handles Mag100.Click
        MagBut(1.0)
    End Sub

    Private Sub Mag125_Click(sender As Object, e As EventArgs) Handles Mag125.Click
        MagBut(1.25)
    End Sub

    Private Sub Mag150_Click(sender As Object, e As EventArgs) Handles Mag150.Click
        MagBut(1.5)
    End Sub

    Private Sub Mag200_Click(sender As Object, e As EventArgs) Handles Mag200.Click
        MagBut(2.0)
    End Sub

    Private Sub Mag250_Click(sender As Object, e As EventArgs) Handles Mag250.Click
        MagBut(2.5)
    End Sub

    Private Sub Mag300_Click(sender As Object, e As EventArgs) Handles Mag300.Click
        MagBut(3.0)
    End Sub

    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click

        FrmDispZoom.ShowDialog()
        ' Converts the dialog's scrollbar value back to a magnification. For example 37 gives
        ' 0.37, which checks ToolStripButton10.
        My.Settings.ADCmag = FrmDispZoom.HScrollBar1.Value / 100
        SetMagButton(My.Settings.ADCmag)
    End Sub

    Private Sub ShowROIoption_Click(sender As Object, e As EventArgs) Handles ShowROIoption.Click
        ShowROIoption.Checked = Not ShowROIoption.Checked
        m_ShowROI = ShowROIoption.Checked
        RaiseEvent Cam_ShowROI(ShowROIoption.Checked)
    End Sub

    Private Sub ShowXedgeOverlays()
        ' Full-scale value for one channel. For example 12 bits give 4095.
        Dim wpix As Integer = (2 ^ AxActiveUSB1.GetBitsPerChannel) - 1

        Dim y0 As Short = 0
        Dim y1 As Short = AxActiveUSB1.SizeY - y0
        AxActiveUSB1.DrawAlphaClear()
        AxActiveUSB1.Alpha = True

        Dim x0 As Short = 0
        ' Each slider step moves an edge by 4 pixels. The left mask spans from 0 to value*4, for
        ' example value 50 gives 200.
        My.Settings.x1Left = HsLeftEdge.Value * 4 ' move Left edge right
        AxActiveUSB1.DrawAlphaRectangle(x0, y0, My.Settings.x1Left, y1, 0, wpix, wpix, wpix, 80)

        ' At the slider's maximum the right edge equals SizeX, so there is no mask. Each step
        ' below the maximum moves it 4 pixels left, for example max-10 gives SizeX-40.
        My.Settings.x0Right = AxActiveUSB1.SizeX - x0 + (HsRightEdge.Value - HsRightEdge.Maximum) * 4 ' move right edge left: x0Right = 0 - (value - max)
        Dim x11 As Short = AxActiveUSB1.SizeX - x0
        AxActiveUSB1.DrawAlphaRectangle(My.Settings.x0Right, y0, x11, y1, 0, wpix, wpix, wpix, 80)
        ' Shows the width between the edges. For example SizeX 4096, left 200 and right 4056 show
        ' 3856.
        SetLaXedgeText(((My.Settings.x0Right - My.Settings.x1Left) + 0).ToString)
    End Sub

    Private Delegate Sub LaXedgeSetResTextDelegate(ByVal [fstring] As String)
    Private Sub SetLaXedgeText(ByVal [str] As String)
        ' Posts the update to the label's thread with BeginInvoke, so the call returns before the
        ' text changes.
        If Me.LaXedgeSetRes.InvokeRequired Then
            Dim delgettext As New LaXedgeSetResTextDelegate(AddressOf SetLaXedgeText)
            Me.LaXedgeSetRes.BeginInvoke(delgettext, New Object() {[str]})
        Else
            'must be the invoking thread, set textbox  
            Me.LaXedgeSetRes.Text = [str]

        End If
    End Sub

    ''' <summary>
    ''' Search and edge positions are in full-sensor coordinates. With m_Crop they are shifted by
    ''' xStart and yStart into the cropped image, for example column 500 with xStart 200 draws at
    ''' 300. Each result must fit in a Short.
    ''' </summary>
    Private Sub ShowSearchSprocketAreas()

        Dim wcolor As Integer = (2 ^ AxActiveUSB1.GetBitsPerChannel) - 1

        Dim x00 As Short = startSearchColumn
        If m_Crop Then
            x00 -= xStart
        End If
        Dim x01 As Short = x00 + m_SearchAreaWidth
        Dim y00 As Short = startSearchRow
        If m_Crop Then
            y00 -= yStart
        End If
        Dim y01 As Short = y00 + m_SearchAreaHeight
        ' display a rectangle showing the search area
        AxActiveUSB1.DrawRectangle(x00, y00, x01, y01, 4, wcolor, 0, 0, 100)
        ' Edge lines are drawn in red at full scale while no hole is found. Once
        ' m_SprocketHoleFound is set, green is also full scale and the lines turn yellow. The
        ' search rectangle stays red.
        Dim sprocketFound As Integer = 0
        If m_SprocketHoleFound Then
            sprocketFound = wcolor
        End If

        ' display a line showing the locations of the top, bottom, left and right sprocket edges
        If TopFound Then
            x00 = startSearchColumn
            If m_Crop Then
                x00 -= xStart
            End If
            ' Horizontal edge lines span one pixel less than the search rectangle's width.
            x01 = x00 + (m_SearchAreaWidth - 1)
            y00 = m_SprocketTopEdge
            If m_Crop Then
                y00 -= yStart
            End If
            y01 = y00
            AxActiveUSB1.DrawLine(x00, y00, x01, y01, 4, wcolor, sprocketFound, 0, 100)
        End If
        If RightFound Then
            x00 = CShort(m_SprocketRightEdge)
            If m_Crop Then
                x00 -= xStart
            End If
            x01 = x00
            y00 = startSearchRow
            If m_Crop Then
                y00 -= yStart
            End If
            y01 = y00 + m_SearchAreaHeight
            If y00 < 4 Then y00 = 4 ' line would extend beyond top of viewer area
            AxActiveUSB1.DrawLine(x00, y00, x01, y01, 4, wcolor, sprocketFound, 0, 100)
        End If
        If BottomFound Then
            x00 = startSearchColumn
            If m_Crop Then
                x00 -= xStart
            End If
            x01 = x00 + (m_SearchAreaWidth - 1)
            y00 = m_SprocketBottomEdge
            If m_Crop Then
                y00 -= yStart
            End If
            y01 = y00
            AxActiveUSB1.DrawLine(x00, y00, x01, y01, 4, wcolor, sprocketFound, 0, 100)
        End If
        If LeftFound Then
            x00 = CShort(m_SprocketLeftEdge)
            If m_Crop Then
                x00 -= xStart
            End If
            x01 = x00
            y00 = startSearchRow
            If m_Crop Then
                y00 -= yStart
            End If
            y01 = y00 + m_SearchAreaHeight
            If y00 < 4 Then y00 = 4 ' line would extend beyond top of viewer area
            AxActiveUSB1.DrawLine(x00, y00, x01, y01, 4, wcolor, sprocketFound, 0, 100)
        End If

    End Sub
End Class
