' Lets the user pick, tune and apply the camera's capture frame, which is a width, a height,
' horizontal and vertical offsets, and overscan. The form holds twenty such formats for each
' sensor resolution in m_Format and loads them from clsConfigManager under a key built from the
' sensor size. When no stored set exists, it builds defaults from aspect ratios and from fixed
' frame sizes. InitFFform must run before the form is shown, because Shown and the overlay use the
' sensor size and step sizes it stores. While the form is open, the camera shows the full sensor,
' and a translucent overlay masks everything outside the selected frame. Radio buttons, numeric
' boxes and centre buttons edit the selected row and redraw the overlay. On closing, every row and
' custom name is saved, and SetFrameFormat writes the rounded and mirrored geometry to the camera.
Option Strict Off
Option Explicit On

Public Class FrameFormat
    ''' <summary>
    ''' Sensor size in pixels, set in InitFFform. It is the upper bound for every width plus offset
    ''' and the frame for overlay coordinates.
    ''' </summary>
    Private m_MaxWidth As Integer
    Private m_MaxHeight As Integer
    Private m_CapWidth As Integer
    Private m_CapHeight As Integer
    Private m_Hoffset As Integer
    Private m_Voffset As Integer
    Private m_NomWidth As Integer
    Private m_NomHeight As Integer
    ''' <summary>
    ''' Sensor width divided by height. It is copied into m_FormatAspectRatio(0) so that format 0
    ''' follows the sensor's own shape.
    ''' </summary>
    Private m_SensorAspectRatio As Double
    Private m_CapAspectRatio As Double
    ''' <summary>
    ''' Row of m_Format being edited and applied. Rows 0–7 are derived from aspect ratios, rows 8–11
    ''' come from fixed sizes, and rows 12–19 are user custom formats. The same number is stored in
    ''' My.Settings.FormatChoice.
    ''' </summary>
    Private m_Selection As Integer = 0
    Private m_OverScanWidth As Integer
    Private m_OverScanHeight As Integer
    ''' <summary>
    ''' Section key for clsConfigManager, for example "SensorSize_1920x1080". Each sensor resolution
    ''' therefore keeps its own set of formats and names.
    ''' </summary>
    Private m_SensorName As String
    ''' <summary>
    ''' Twenty formats by six fields. The columns follow NOMWID..VOVRSCN.
    ''' </summary>
    Private m_Format(19, 5) As Integer
    ''' <summary>
    ''' Aspect ratios for rows 0–7, filled in InitFFform and used only when
    ''' CreateAllSensorFormatDataSet derives default sizes.
    ''' </summary>
    Private m_FormatAspectRatio(7) As Double
    ''' <summary>
    ''' Display names for custom rows 12–19, in the same order as tbCustom1..tbCustom8. They default
    ''' to "Custom1".."Custom8" and are saved with the formats.
    ''' </summary>
    Private m_CustomNames(7) As String
    Private Block As Boolean = False
    ''' <summary>
    ''' Fallback alignment steps. InitFFform replaces them with the camera's values, and every
    ''' rounding loop in this class divides by them.
    ''' </summary>
    Dim MinWidthStep As Integer = 8
    Dim MinHeightStep As Integer = 4
    Dim MinXoffsetStep As Integer = 4
    Dim MinYoffsetStep As Integer = 2

    Private Const NOMWID As Integer = 0
    Private Const NOMHGHT As Integer = 1
    Private Const HOFFSET As Integer = 2
    Private Const VOFFSET As Integer = 3
    Private Const HOVRSCN As Integer = 4
    Private Const VOVRSCN As Integer = 5

    ''' <summary>
    ''' Stays False while InitFFform fills the controls, so the ValueChanged handlers do not clamp
    ''' or write back into m_Format during loading.
    ''' </summary>
    Private AllowEvents As Boolean = False

    ''' <summary>
    ''' Holding an arrow on these four boxes speeds up in stages. After 1 to 5 seconds, each step
    ''' becomes 16, 32, 64, 128 and then 256 instead of the camera step set later as Increment.
    ''' </summary>
    Private Sub FrameFormat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        NudHorizOffset.Accelerations.Add(New NumericUpDownAcceleration(1, 16))
        NudHorizOffset.Accelerations.Add(New NumericUpDownAcceleration(2, 32))
        NudHorizOffset.Accelerations.Add(New NumericUpDownAcceleration(3, 64))
        NudHorizOffset.Accelerations.Add(New NumericUpDownAcceleration(4, 128))
        NudHorizOffset.Accelerations.Add(New NumericUpDownAcceleration(5, 256))

        NudVertOffset.Accelerations.Add(New NumericUpDownAcceleration(1, 16))
        NudVertOffset.Accelerations.Add(New NumericUpDownAcceleration(2, 32))
        NudVertOffset.Accelerations.Add(New NumericUpDownAcceleration(3, 64))
        NudVertOffset.Accelerations.Add(New NumericUpDownAcceleration(4, 128))
        NudVertOffset.Accelerations.Add(New NumericUpDownAcceleration(5, 256))

        NudCustWidth.Accelerations.Add(New NumericUpDownAcceleration(1, 16))
        NudCustWidth.Accelerations.Add(New NumericUpDownAcceleration(2, 32))
        NudCustWidth.Accelerations.Add(New NumericUpDownAcceleration(3, 64))
        NudCustWidth.Accelerations.Add(New NumericUpDownAcceleration(4, 128))
        NudCustWidth.Accelerations.Add(New NumericUpDownAcceleration(5, 256))

        NudCustHeight.Accelerations.Add(New NumericUpDownAcceleration(1, 16))
        NudCustHeight.Accelerations.Add(New NumericUpDownAcceleration(2, 32))
        NudCustHeight.Accelerations.Add(New NumericUpDownAcceleration(3, 64))
        NudCustHeight.Accelerations.Add(New NumericUpDownAcceleration(4, 128))
        NudCustHeight.Accelerations.Add(New NumericUpDownAcceleration(5, 256))
    End Sub
    ''' <summary>
    ''' Sets up the form for the connected sensor. It reads the step sizes and sensor size, loads or
    ''' creates the stored formats, and disables fixed formats larger than the sensor. It then
    ''' restores the saved selection and fills the controls. Only after all of that are the
    ''' value-change handlers enabled.
    ''' </summary>
    Public Sub InitFFform()
        MinWidthStep = CFLed.Camviewer("Width")
        MinHeightStep = CFLed.Camviewer("Height")
        MinXoffsetStep = CFLed.Camviewer("OffsetX")
        MinYoffsetStep = CFLed.Camviewer("OffsetY")
        ToolTip1.SetToolTip(NudCustWidth, "Minimum sensor step size=" & MinWidthStep.ToString)
        ToolTip1.SetToolTip(NudCustHeight, "Minimum sensor step size=" & MinHeightStep.ToString)
        ToolTip1.SetToolTip(NudHorizOffset, "Minimum sensor step size=" & MinXoffsetStep.ToString)
        ToolTip1.SetToolTip(NudVertOffset, "Minimum sensor step size=" & MinYoffsetStep.ToString)
        ' The overscan steps are twice the offset steps, because overscan is counted on both sides
        ' when the capture size is worked out (width = nominal + 2 × overscan).
        ToolTip1.SetToolTip(NudWidthOverScan, "Minimum step size=" & (2 * MinXoffsetStep).ToString)
        ToolTip1.SetToolTip(NudHeightOverScan, "Minimum step size=" & (2 * MinYoffsetStep).ToString)
        NudCustWidth.Increment = MinWidthStep
        NudCustHeight.Increment = MinHeightStep
        NudHorizOffset.Increment = MinXoffsetStep
        NudVertOffset.Increment = MinYoffsetStep
        NudWidthOverScan.Increment = 2 * MinXoffsetStep
        NudHeightOverScan.Increment = 2 * MinYoffsetStep

        ' Events stay suppressed until the end of this method, so that setting control values
        ' below does not trigger clamping against a half-loaded table.
        AllowEvents = False
        m_MaxWidth = CFLed.Camviewer.SensorWidth
        m_MaxHeight = CFLed.Camviewer.SensorHeight
        Lab_SensorSize.Text = Format(m_MaxWidth, "") + " x " + Format(m_MaxHeight, "")
        ' Format 0 takes this exact ratio, so in CreateAllSensorFormatDataSet it fails the "less
        ' than" test and takes the full-width branch.
        m_SensorAspectRatio = m_MaxWidth / m_MaxHeight
        m_FormatAspectRatio(0) = m_SensorAspectRatio
        m_FormatAspectRatio(1) = 4 / 3
        m_FormatAspectRatio(2) = 1.36
        m_FormatAspectRatio(3) = 1.48
        m_FormatAspectRatio(4) = 1.31
        m_FormatAspectRatio(5) = 1.37
        m_FormatAspectRatio(6) = 1.66
        m_FormatAspectRatio(7) = 16 / 9

        m_SensorName = "SensorSize_" + m_MaxWidth.ToString + "x" + m_MaxHeight.ToString

        Dim reader As New clsConfigManager
        ' The Format_0 width acts as a marker. When it is absent, the whole set for this sensor is
        ' created before anything is read.
        Dim ts As String = reader(m_SensorName, "Format_0", "NomWidth", "")

        If ts = "" Then 'no records found
            CreateAllSensorFormatDataSet(m_SensorName)
        End If

        ' The stored strings are converted to Integer implicitly under Option Strict Off. A
        ' non-numeric value throws, and the Catch branch then rebuilds the defaults.
        Try 'load array
            For j As Integer = 0 To 19
                m_Format(j, NOMWID) = reader(m_SensorName, "Format_" + j.ToString, "NomWidth", "")
                ' The key spelling "MomHeight" must match CreateAllSensorFormatDataSet and
                ' SaveAllSensorFormatSettings exactly, or heights will not round-trip.
                m_Format(j, NOMHGHT) = reader(m_SensorName, "Format_" + j.ToString, "MomHeight", "")
                m_Format(j, HOFFSET) = reader(m_SensorName, "Format_" + j.ToString, "HorizOffset", "")
                m_Format(j, VOFFSET) = reader(m_SensorName, "Format_" + j.ToString, "VertOffset", "")
                m_Format(j, HOVRSCN) = reader(m_SensorName, "Format_" + j.ToString, "HorizOverscan", "")
                m_Format(j, VOVRSCN) = reader(m_SensorName, "Format_" + j.ToString, "VertOverscan", "")
            Next
            'Load the custom names
            For j As Integer = 0 To 7
                ' The last argument is the default returned when a name is missing, so missing
                ' names come back as "Custom1".."Custom8".
                m_CustomNames(j) = reader(m_SensorName, "CustomNames", "Name_" + j.ToString, "Custom" & (j + 1).ToString)
            Next
            reader = Nothing
            tbCustom1.Text = m_CustomNames(0)
            tbCustom2.Text = m_CustomNames(1)
            tbCustom3.Text = m_CustomNames(2)
            tbCustom4.Text = m_CustomNames(3)
            tbCustom5.Text = m_CustomNames(4)
            tbCustom6.Text = m_CustomNames(5)
            tbCustom7.Text = m_CustomNames(6)
            tbCustom8.Text = m_CustomNames(7)
        Catch
            'file corrupted, so init and save file
            MsgBox("Corrupt XML file found, creating new file. Any previous Custom format setting are lost")
            ' Rewriting the defaults replaces every row and name for this sensor, so user custom
            ' formats stored before are discarded. The table is then reread with a fresh manager.
            CreateAllSensorFormatDataSet(m_SensorName)
            Dim reader2 As New clsConfigManager
            For j As Integer = 0 To 19
                m_Format(j, NOMWID) = reader2(m_SensorName, "Format_" + j.ToString, "NomWidth", "")
                m_Format(j, NOMHGHT) = reader2(m_SensorName, "Format_" + j.ToString, "MomHeight", "")
                m_Format(j, HOFFSET) = reader2(m_SensorName, "Format_" + j.ToString, "HorizOffset", "")
                m_Format(j, VOFFSET) = reader2(m_SensorName, "Format_" + j.ToString, "VertOffset", "")
                m_Format(j, HOVRSCN) = reader2(m_SensorName, "Format_" + j.ToString, "HorizOverscan", "")
                m_Format(j, VOVRSCN) = reader2(m_SensorName, "Format_" + j.ToString, "VertOverscan", "")
            Next
            'Load the custom names
            For j As Integer = 0 To 7
                m_CustomNames(j) = reader2(m_SensorName, "CustomNames", "Name_" + j.ToString, "Custom" & (j + 1).ToString)
            Next
            reader2 = Nothing
            tbCustom1.Text = m_CustomNames(0)
            tbCustom2.Text = m_CustomNames(1)
            tbCustom3.Text = m_CustomNames(2)
            tbCustom4.Text = m_CustomNames(3)
            tbCustom5.Text = m_CustomNames(4)
            tbCustom6.Text = m_CustomNames(5)
            tbCustom7.Text = m_CustomNames(6)
            tbCustom8.Text = m_CustomNames(7)

        End Try

        ' A fixed format is unusable when either sensor dimension is smaller than it.
        ' CreateAllSensorFormatDataSet stores full-sensor values for such rows.
        If (m_MaxWidth < 1280) Or (m_MaxHeight < 720) Then RB_HD1.Enabled = False
        If (m_MaxWidth < 1920) Or (m_MaxHeight < 1080) Then RB_HD2.Enabled = False
        If (m_MaxWidth < 3840) Or (m_MaxHeight < 2160) Then RB_UHD1.Enabled = False
        If (m_MaxWidth < 7680) Or (m_MaxHeight < 4320) Then RB_UHD2.Enabled = False


        ' If the saved choice points to a fixed format that was just disabled, it falls back to
        ' format 0. The corrected value is written back so later sessions start from it.
        m_Selection = My.Settings.FormatChoice
        If ((m_Selection = 8) And Not RB_HD1.Enabled) Then m_Selection = 0
        If ((m_Selection = 9) And Not RB_HD2.Enabled) Then m_Selection = 0
        If ((m_Selection = 10) And Not RB_UHD1.Enabled) Then m_Selection = 0
        If ((m_Selection = 11) And Not RB_UHD2.Enabled) Then m_Selection = 0
        My.Settings.FormatChoice = m_Selection

        ' This must run while AllowEvents is still False, so that checking a radio button and
        ' setting box values does not write back into m_Format.
        LoadFormFormatSettings()
        AllowEvents = True
    End Sub

    ''' <summary>
    ''' Checks the radio button that matches m_Selection, then copies the row into the controls. The
    ''' radio handlers are wired to Click, so setting Checked here does not call OptionClick.
    ''' </summary>
    Private Sub LoadFormFormatSettings()
        Select Case (m_Selection)
            Case 0
                RB_FullSensor.Checked = True
            Case 1
                RB_Reg8.Checked = True
            Case 2
                RB_Sing8.Checked = True
            Case 3
                RB_Sup8.Checked = True
            Case 4
                RB_95.Checked = True
            Case 5
                RB_16.Checked = True
            Case 6
                RB_Sup16.Checked = True
            Case 7
                RB_16x9.Checked = True
            Case 8
                RB_HD1.Checked = True
            Case 9
                RB_HD2.Checked = True
            Case 10
                RB_UHD1.Checked = True
            Case 11
                RB_UHD2.Checked = True
            Case 12
                RB_Cust1.Checked = True
            Case 13
                RB_Cust2.Checked = True
            Case 14
                RB_Cust3.Checked = True
            Case 15
                RB_Cust4.Checked = True
            Case 16
                RB_Cust5.Checked = True
            Case 17
                RB_Cust6.Checked = True
            Case 18
                RB_Cust7.Checked = True
            Case 19
                RB_Cust8.Checked = True
        End Select
        LoadTheForm()
    End Sub

    ''' <summary>
    ''' Copies the selected row of m_Format into the numeric boxes and enables the boxes that suit
    ''' the format type. When AllowEvents is True, setting Value raises ValueChanged only if the
    ''' value actually changes, so the handlers that call back here stop once values settle.
    ''' </summary>
    Private Sub LoadTheForm()
        ' The maximums are set before the values, because a NumericUpDown throws if Value is
        ' assigned outside its Minimum and Maximum.
        NudCustWidth.Maximum = m_MaxWidth
        NudCustHeight.Maximum = m_MaxHeight
        '####Ensure minimum values are above  minimums, indicates initialisation state.####
        If m_Format(m_Selection, NOMWID) < NudCustWidth.Minimum Then m_Format(m_Selection, NOMWID) = NudCustWidth.Minimum
        If m_Format(m_Selection, NOMHGHT) < NudCustHeight.Minimum Then m_Format(m_Selection, NOMHGHT) = NudCustHeight.Minimum
        ' Width and height are first raised to the box minimums if needed. A zero in a freshly
        ' built row would otherwise be rejected by the box.
        NudCustWidth.Value = m_Format(m_Selection, NOMWID)
        NudCustHeight.Value = m_Format(m_Selection, NOMHGHT)
        ' The offset limits are the full sensor size. The tighter rule, offset plus size within
        ' the sensor, is enforced by the ValueChanged handlers.
        NudHorizOffset.Maximum = m_MaxWidth
        NudVertOffset.Maximum = m_MaxHeight
        NudHorizOffset.Value = m_Format(m_Selection, HOFFSET)
        NudVertOffset.Value = m_Format(m_Selection, VOFFSET)
        ' The overscan boxes get no Maximum here, so a stored overscan must already lie within
        ' their designer limits.
        NudWidthOverScan.Value = m_Format(m_Selection, HOVRSCN)
        NudHeightOverScan.Value = m_Format(m_Selection, VOVRSCN)

        ' Preset formats 0–11 have a fixed nominal size, but their overscan can be adjusted.
        ' Custom formats 12–19 have an editable size, and their overscan is locked.
        If (m_Selection < 12) Then
            NudCustWidth.Enabled = False
            NudCustHeight.Enabled = False
            NudWidthOverScan.Enabled = True
            NudHeightOverScan.Enabled = True
        Else
            NudCustWidth.Enabled = True
            NudCustHeight.Enabled = True
            NudWidthOverScan.Enabled = False
            NudHeightOverScan.Enabled = False
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order matters here. Settings are saved first, then the overlay is cleared and hidden.
    ''' Only then is the selected format written to the camera, and frame processing is re-enabled
    ''' last.
    ''' </summary>
    Private Sub FrameFormat_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        SaveAllSensorFormatSettings()
        CFLed.Camviewer.ClearAlphaLayer = True
        CFLed.Camviewer.ShowAlphaLayer = False
        SetFrameFormat()
        FrameProcessingInhibit = False
    End Sub

    ''' <summary>
    ''' Writes the selected format to the camera. Acquisition is paused, the offsets are zeroed, the
    ''' size is set, and then the offsets are written, corrected for sensor reversal. Each value is
    ''' rounded down to the camera's step size, and there is a wait after each write. Acquisition is
    ''' restored afterwards, and the ROI and window are refreshed.
    ''' </summary>
    Public Sub SetFrameFormat()
        ' The acquisition state is captured before it is forced off, so that it can be restored
        ' exactly at the end.
        Dim CameraWasAcquiring As Boolean = CFLed.Camviewer.CamAcquire
        Dim dly As Integer = 100
        CFLed.Camviewer.CamAcquire = False '=====> Acquire OFF
        ' The offsets go to zero before the size changes, so the new width and height are applied
        ' from the sensor origin. The real offsets are written only after that.
        CFLed.Camviewer.ImageOffsetX = 0
        Do100msDelay()
        CFLed.Camviewer.ImageOffsetY = 0
        Do100msDelay()
        ' Overscan adds to both sides. For example, nominal 1280 with overscan 5 gives 1290, which
        ' is rounded down to 1288 with a step of 8.
        Dim wid As Integer = m_Format(m_Selection, NOMWID) + (2 * m_Format(m_Selection, HOVRSCN))
        While wid Mod MinWidthStep <> 0
            wid -= 1
        End While
        CFLed.Camviewer.SizeX = wid
        Do100msDelay()
        Dim hgt As Integer = m_Format(m_Selection, NOMHGHT) + (2 * m_Format(m_Selection, VOVRSCN))
        While hgt Mod MinHeightStep <> 0
            hgt -= 1
        End While
        CFLed.Camviewer.SizeY = hgt
        Do100msDelay()
        '#### Detect if reversals. assume that x&y must both be reversed or neither ####
        Dim Rev As Integer = CFLed.Camviewer.GetFlip
        If CFLed.Camviewer.IsFeatureAvailable("ReverseY") Then
            If CFLed.Camviewer.GetFeature("ReverseY") = 1 Then Rev = Rev Xor 2
        End If
        If CFLed.Camviewer.IsFeatureAvailable("ReverseX") Then
            If CFLed.Camviewer.GetFeature("ReverseX") = 1 Then Rev = Rev Xor 1
        End If
        Dim ohoff As Integer
        Dim ovoff As Integer
        Select Case Rev
            Case 1
                ' When the image is mirrored horizontally, the offset is measured from the far
                ' edge. With sensor width 1920, stored offset 100 and width 1280, the camera
                ' offset becomes 1920 − 100 − 1280 = 540.
                ohoff = m_MaxWidth - m_Format(m_Selection, HOFFSET) - wid
                ovoff = m_Format(m_Selection, VOFFSET)
            Case 2
                ohoff = m_Format(m_Selection, HOFFSET)
                ovoff = m_MaxHeight - m_Format(m_Selection, VOFFSET) - hgt
            Case 3
                ohoff = m_MaxWidth - m_Format(m_Selection, HOFFSET) - wid
                ovoff = m_MaxHeight - m_Format(m_Selection, VOFFSET) - hgt
            Case Else
                ohoff = m_Format(m_Selection, HOFFSET)
                ovoff = m_Format(m_Selection, VOFFSET)
        End Select
        ' The offsets are rounded down to the camera's step. With a step of 4, 542 becomes 540.
        While ohoff Mod MinXoffsetStep <> 0
            ohoff -= 1
        End While
        CFLed.Camviewer.ImageOffsetX = ohoff
        Do100msDelay()
        While ovoff Mod MinYoffsetStep <> 0
            ovoff -= 1
        End While
        CFLed.Camviewer.ImageOffsetY = ovoff
        '#### End of reversal adjustment
        Do100msDelay()

        ' Acquisition is put back to its state on entry. ROI setup and window resize follow the
        ' new geometry.
        CFLed.Camviewer.CamAcquire = CameraWasAcquiring
        ' ROI setup and window resizing run after acquisition is restored, and they use the
        ' geometry just applied.
        CFLed.AutoSetROI()
        CFLed.BayerAlignROI()

        CFLed.Camviewer.ResizeWindow(CFLed.Camviewer.Magnification)
    End Sub
    ''' <summary>
    ''' Starts Timer2 and pumps messages until its Tick handler disables it. This gives the camera
    ''' time between writes without freezing the UI. The length of the wait is set by Timer2's
    ''' interval.
    ''' </summary>
    Private Sub Do100msDelay()
        Timer2.Enabled = True
        Do While Timer2.Enabled
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Dims the areas outside the selected frame with four translucent rectangles: a band above, a
    ''' band below, and bands to the left and right between them. Coordinates are in full-sensor
    ''' pixels, which is why Shown switches the camera to the full sensor first. The capture size
    ''' shown includes overscan on both sides.
    ''' </summary>
    Private Sub ShowFrameFormatOverlay()
        Dim OH As Short = m_Format(m_Selection, HOFFSET)
        Dim OV As Short = m_Format(m_Selection, VOFFSET)
        Dim Wid As Short = CShort(m_Format(m_Selection, NOMWID)) + CShort(m_Format(m_Selection, HOVRSCN) * 2)
        Dim Hgt As Short = CShort(m_Format(m_Selection, NOMHGHT)) + CShort(m_Format(m_Selection, VOVRSCN) * 2)
        ' The old drawing is cleared first, and the short sleep gives the viewer time to act on
        ' the clear before new rectangles are added.
        CFLed.Camviewer.ClearAlphaLayer = True
        Threading.Thread.Sleep(200)
        ' The top band spans rows 0 to OV and the bottom band spans rows OV+Hgt to the last row.
        ' The side bands fill only the rows in between, so the four bands do not overlap
        ' vertically.
        CFLed.Camviewer.DrawAlphaRectangle(0, 0, m_MaxWidth - 1, OV, 0, 255, 255, 0, 40)
        CFLed.Camviewer.DrawAlphaRectangle(0, OV + Hgt, m_MaxWidth - 1, m_MaxHeight - 1, 0, 255, 255, 0, 40)
        CFLed.Camviewer.DrawAlphaRectangle(0, OV, OH, OV + Hgt, 0, 255, 255, 0, 40)
        CFLed.Camviewer.DrawAlphaRectangle(OH + Wid, OV, m_MaxWidth - 1, OV + Hgt, 0, 255, 255, 0, 40)
        LabCaptureSize.Text = Format(Wid, "") + " x " + Format(Hgt, "")

    End Sub

    ''' <summary>
    ''' Common handler for all twenty radio buttons. It stores the choice, reloads the controls for
    ''' the new row and redraws the overlay. Because AllowEvents is True here, the value-change
    ''' handlers run as the boxes change, and they may clamp and store values in the newly selected
    ''' row.
    ''' </summary>
    Private Sub OptionClick(ByVal Selection As Integer)
        Dim Block As Boolean = True
        My.Settings.FormatChoice = Selection
        m_Selection = Selection
        LoadTheForm()
        ShowFrameFormatOverlay()

    End Sub

    ''' <summary>
    ''' Each radio button passes its fixed row number, and these numbers must agree with the Select
    ''' Case in LoadFormFormatSettings.
    ''' </summary>
    Private Sub RB_FullSensor_Click(sender As Object, e As EventArgs) Handles RB_FullSensor.Click
        OptionClick(0)
    End Sub

    Private Sub RB_Reg8_Click(sender As Object, e As EventArgs) Handles RB_Reg8.Click
        OptionClick(1)
    End Sub

    Private Sub RB_Sing8_Click(sender As Object, e As EventArgs) Handles RB_Sing8.Click
        OptionClick(2)
    End Sub

    Private Sub RB_Sup8_Click(sender As Object, e As EventArgs) Handles RB_Sup8.Click
        OptionClick(3)
    End Sub

    Private Sub RB_95_Click(sender As Object, e As EventArgs) Handles RB_95.Click
        OptionClick(4)
    End Sub

    Private Sub RB_16_Click(sender As Object, e As EventArgs) Handles RB_16.Click
        OptionClick(5)
    End Sub

    Private Sub RB_Sup16_Click(sender As Object, e As EventArgs) Handles RB_Sup16.Click
        OptionClick(6)
    End Sub

    Private Sub RB_16x9_Click(sender As Object, e As EventArgs) Handles RB_16x9.Click
        OptionClick(7)
    End Sub

    Private Sub RB_HD1_Click(sender As Object, e As EventArgs) Handles RB_HD1.Click
        OptionClick(8)
    End Sub

    Private Sub RB_HD2_Click(sender As Object, e As EventArgs) Handles RB_HD2.Click
        OptionClick(9)
    End Sub

    Private Sub RB_UHD1_Click(sender As Object, e As EventArgs) Handles RB_UHD1.Click
        OptionClick(10)
    End Sub

    Private Sub RB_UHD2_Click(sender As Object, e As EventArgs) Handles RB_UHD2.Click
        OptionClick(11)
    End Sub

    ''' <summary>
    ''' Custom buttons map to rows 12–19. These are the only rows whose width and height the user
    ''' can edit.
    ''' </summary>
    Private Sub RB_Cust1_Click(sender As Object, e As EventArgs) Handles RB_Cust1.Click
        OptionClick(12)
    End Sub

    Private Sub RB_Cust2_Click(sender As Object, e As EventArgs) Handles RB_Cust2.Click
        OptionClick(13)
    End Sub

    Private Sub RB_Cust3_Click(sender As Object, e As EventArgs) Handles RB_Cust3.Click
        OptionClick(14)
    End Sub

    Private Sub RB_Cust4_Click(sender As Object, e As EventArgs) Handles RB_Cust4.Click
        OptionClick(15)
    End Sub

    Private Sub RB_Cust5_Click(sender As Object, e As EventArgs) Handles RB_Cust5.Click
        OptionClick(16)
    End Sub

    Private Sub RB_Cust6_Click(sender As Object, e As EventArgs) Handles RB_Cust6.Click
        OptionClick(17)
    End Sub

    Private Sub RB_Cust7_Click(sender As Object, e As EventArgs) Handles RB_Cust7.Click
        OptionClick(18)
    End Sub

    Private Sub RB_Cust8_Click(sender As Object, e As EventArgs) Handles RB_Cust8.Click
        OptionClick(19)
    End Sub

    ''' <summary>
    ''' Shows the whole sensor while the form is open, so the overlay can frame the selected region
    ''' in context. SetFrameFormat applies the real format again when the form closes.
    ''' </summary>
    Private Sub FrameFormat_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.TopMost = True
        ' The offsets are reset before the size is enlarged to the full sensor, with a wait after
        ' each write, in the same order SetFrameFormat uses.
        CFLed.Camviewer.ImageOffsetX = 0
        Do100msDelay()
        CFLed.Camviewer.ImageOffsetY = 0
        Do100msDelay()
        CFLed.Camviewer.SizeX = m_MaxWidth
        Do100msDelay()
        CFLed.Camviewer.SizeY = m_MaxHeight
        CFLed.Camviewer.ResizeWindow(CFLed.Camviewer.Magnification)
        CFLed.Camviewer.ShowAlphaLayer = True
        ShowFrameFormatOverlay()
    End Sub

    ''' <summary>
    ''' Stores a new horizontal offset and keeps nominal width + 2 × overscan + offset within the
    ''' sensor. For example, with sensor width 1920, width 1280 and overscan 8, the largest offset
    ''' is 624, so entering 700 gives 624.
    ''' </summary>
    Private Sub NudHorizOffset_ValueChanged(sender As Object, e As EventArgs) Handles NudHorizOffset.ValueChanged
        If AllowEvents Then
            If (m_Format(m_Selection, NOMWID) + 2 * m_Format(m_Selection, HOVRSCN) + NudHorizOffset.Value > m_MaxWidth) Then
                ' The clamped value is stored before it is written back to the box, so the nested
                ' ValueChanged this raises stores the same number.
                m_Format(m_Selection, HOFFSET) = m_MaxWidth - m_Format(m_Selection, NOMWID) - 2 * m_Format(m_Selection, HOVRSCN)
                NudHorizOffset.Value = m_Format(m_Selection, HOFFSET)
            Else
                m_Format(m_Selection, HOFFSET) = NudHorizOffset.Value
            End If

            LoadTheForm()
            ShowFrameFormatOverlay()
        End If
    End Sub

    ''' <summary>
    ''' Applies the same limit as the horizontal offset. Assigning the clamped Value re-enters this
    ''' handler, which then passes the check and stores it.
    ''' </summary>
    Private Sub NudVertOffset_ValueChanged(sender As Object, e As EventArgs) Handles NudVertOffset.ValueChanged
        If AllowEvents Then
            If (m_Format(m_Selection, NOMHGHT) + 2 * m_Format(m_Selection, VOVRSCN) + NudVertOffset.Value > m_MaxHeight) Then
                NudVertOffset.Value = m_MaxHeight - m_Format(m_Selection, NOMHGHT) - 2 * m_Format(m_Selection, VOVRSCN)
            End If
            m_Format(m_Selection, VOFFSET) = NudVertOffset.Value
            LoadTheForm()
            ShowFrameFormatOverlay()
        End If
    End Sub

    ''' <summary>
    ''' Runs on Click rather than ValueChanged and has no AllowEvents guard. It stores the new
    ''' overscan, then shrinks the row until offset + nominal width + 2 × overscan fits the sensor.
    ''' </summary>
    Private Sub NudWidthOverScan_Click(sender As Object, e As EventArgs) Handles NudWidthOverScan.Click
        m_Format(m_Selection, HOVRSCN) = NudWidthOverScan.Value
        ' The offset gives way first, one pixel at a time, and overscan shrinks by 2 only once the
        ' offset is 0. With width 1920, nominal 1440, offset 240 and overscan 250, the offset
        ' drops to 0 (total 1940). Overscan then falls to 240, where the total is 1920.
        While ((m_Format(m_Selection, NOMWID) + m_Format(m_Selection, HOFFSET) + 2 * m_Format(m_Selection, HOVRSCN)) > m_MaxWidth)
            If m_Format(m_Selection, HOFFSET) > 0 Then
                m_Format(m_Selection, HOFFSET) -= 1
            Else
                m_Format(m_Selection, HOVRSCN) -= 2
            End If
        End While
        NudWidthOverScan.Value = m_Format(m_Selection, HOVRSCN)
        ' If the offset changed, assigning it raises NudHorizOffset_ValueChanged, and that handler
        ' reloads and redraws. Otherwise the reload and redraw are done here, so they happen once
        ' either way.
        If NudHorizOffset.Value <> m_Format(m_Selection, HOFFSET) Then
            NudHorizOffset.Value = m_Format(m_Selection, HOFFSET)
        Else
            LoadTheForm()
            ShowFrameFormatOverlay()
        End If
    End Sub

    ''' <summary>
    ''' Vertical counterpart of the width overscan handler. The vertical offset is reduced first,
    ''' then overscan in steps of 2, until the frame fits the sensor height.
    ''' </summary>
    Private Sub NudHeightOverScan_Click(sender As Object, e As EventArgs) Handles NudHeightOverScan.Click
        m_Format(m_Selection, VOVRSCN) = NudHeightOverScan.Value
        While ((m_Format(m_Selection, NOMHGHT) + m_Format(m_Selection, VOFFSET) + 2 * m_Format(m_Selection, VOVRSCN)) > m_MaxHeight)
            If m_Format(m_Selection, VOFFSET) > 0 Then
                m_Format(m_Selection, VOFFSET) -= 1
            Else
                m_Format(m_Selection, VOVRSCN) -= 2
            End If
        End While
        NudHeightOverScan.Value = m_Format(m_Selection, VOVRSCN)
        If NudVertOffset.Value <> m_Format(m_Selection, VOFFSET) Then
            NudVertOffset.Value = m_Format(m_Selection, VOFFSET)
        Else
            LoadTheForm()
            ShowFrameFormatOverlay()
        End If
    End Sub

    ''' <summary>
    ''' Only custom rows take the width. Preset rows keep their stored size even though the box
    ''' value changes when switching rows.
    ''' </summary>
    Private Sub NudCustWidth_ValueChanged(sender As Object, e As EventArgs) Handles NudCustWidth.ValueChanged
        If AllowEvents Then

            If (m_Selection > 11) Then
                m_Format(m_Selection, NOMWID) = NudCustWidth.Value
                ' The offset is pulled back until nominal width + offset fits the sensor. Overscan
                ' is left out because it is locked for custom rows.
                While ((m_Format(m_Selection, NOMWID) + m_Format(m_Selection, HOFFSET)) > m_MaxWidth)
                    m_Format(m_Selection, HOFFSET) -= 1
                End While
                ' Writing a changed offset hands the reload and redraw to
                ' NudHorizOffset_ValueChanged, which avoids doing them twice.
                If NudHorizOffset.Value <> m_Format(m_Selection, HOFFSET) Then
                    NudHorizOffset.Value = m_Format(m_Selection, HOFFSET)
                Else
                    LoadTheForm()
                    ShowFrameFormatOverlay()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Height counterpart of the custom width handler. It lowers the vertical offset until nominal
    ''' height + offset fits the sensor height.
    ''' </summary>
    Private Sub NudCustHeight_ValueChanged(sender As Object, e As EventArgs) Handles NudCustHeight.ValueChanged
        If AllowEvents Then
            If (m_Selection > 11) Then
                m_Format(m_Selection, NOMHGHT) = NudCustHeight.Value
                While ((m_Format(m_Selection, NOMHGHT) + m_Format(m_Selection, VOFFSET)) > m_MaxHeight)
                    m_Format(m_Selection, VOFFSET) -= 1
                End While
                If NudVertOffset.Value <> m_Format(m_Selection, VOFFSET) Then
                    NudVertOffset.Value = m_Format(m_Selection, VOFFSET)
                Else
                    LoadTheForm()
                    ShowFrameFormatOverlay()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Centres the frame, including its overscan, across the sensor width, then rounds the offset
    ''' down to the camera step. For example, sensor 1920, width 1280 and overscan 0 give 320.
    ''' </summary>
    Private Sub buCentreWidth_Click(sender As Object, e As EventArgs) Handles buCentreWidth.Click
        Dim Coffset As Integer = (m_MaxWidth - m_Format(m_Selection, NOMWID) - (2 * m_Format(m_Selection, HOVRSCN))) \ 2
        While Coffset Mod MinXoffsetStep <> 0
            Coffset -= 1
        End While
        m_Format(m_Selection, HOFFSET) = Coffset
        LoadTheForm()
        ShowFrameFormatOverlay()
    End Sub

    ''' <summary>
    ''' Centres vertically in the same way. With sensor height 1080, height 720 and overscan 5,
    ''' (1080 − 720 − 10) \ 2 = 175, which a step of 2 rounds down to 174.
    ''' </summary>
    Private Sub buCentreHeight_Click(sender As Object, e As EventArgs) Handles buCentreHeight.Click
        Dim Coffset As Integer = (m_MaxHeight - m_Format(m_Selection, NOMHGHT) - (2 * m_Format(m_Selection, VOVRSCN))) \ 2
        While Coffset Mod MinYoffsetStep <> 0
            Coffset -= 1
        End While
        m_Format(m_Selection, VOFFSET) = Coffset
        LoadTheForm()
        ShowFrameFormatOverlay()
    End Sub

    ''' <summary>
    ''' Writes a complete default set for one sensor under dsname. Rows 0–7 are the largest frames
    ''' of each aspect ratio that fit the sensor, centred on the shorter side. Rows 8–11 are fixed
    ''' sizes, centred when they fit and full sensor when they don't. Rows 12–19 are full sensor.
    ''' All overscan is 0, and the names are Custom1..Custom8.
    ''' </summary>
    Private Sub CreateAllSensorFormatDataSet(ByVal dsname As String)
        Dim DSname2 As String = ""
        '#####Create XML file entry for sensor and custom formats####
        Dim clsConfigManager As New clsConfigManager
        Dim wid As Integer
        Dim hgt As Integer
        Dim OffsetX As Integer

        ' If the target ratio is narrower than the sensor's, the height is kept and the width
        ' shrinks. Otherwise the width is kept and the height shrinks.
        For i As Integer = 0 To 7
            'Calculate base res that will fit within sensor max rating,but will enforce minimum step sizes
            If (m_FormatAspectRatio(i) < m_SensorAspectRatio) Then 'new height = sensor max height
                ' The Double result is converted to Integer by rounding. For a 1920×1080 sensor
                ' and 4/3, the width is 1440, already a multiple of 8, and the horizontal offset
                ' is (1920 − 1440) \ 2 = 240.
                wid = (m_MaxHeight * m_FormatAspectRatio(i))
                While (wid Mod MinWidthStep) <> 0
                    wid -= 1
                End While

                OffsetX = (m_MaxWidth - wid) \ 2
                While (OffsetX Mod MinXoffsetStep) <> 0
                    OffsetX -= 1
                End While

                clsConfigManager(dsname, "Format_" + i.ToString, "NomWidth", "") = wid.ToString
                clsConfigManager(dsname, "Format_" + i.ToString, "MomHeight", "") = m_MaxHeight.ToString
                clsConfigManager(dsname, "Format_" + i.ToString, "HorizOffset", "") = OffsetX.ToString
                clsConfigManager(dsname, "Format_" + i.ToString, "VertOffset", "") = 0.ToString
            Else 'new width = sensor max width
                ' For a 1280×1024 sensor and ratio 1.48, 1280 / 1.48 ≈ 864.9 rounds to 865, which
                ' a step of 4 reduces to 864.
                hgt = (m_MaxWidth / m_FormatAspectRatio(i))
                While (hgt Mod MinHeightStep) <> 0
                    hgt -= 1
                End While
                ' OffsetX is reused here for the vertical offset. Continuing the example, (1024 −
                ' 864) \ 2 = 80, already a multiple of 2.
                OffsetX = (m_MaxHeight - hgt) \ 2
                While (OffsetX Mod MinYoffsetStep) <> 0
                    OffsetX -= 1
                End While
                clsConfigManager(dsname, "Format_" + i.ToString, "NomWidth", "") = m_MaxWidth.ToString
                clsConfigManager(dsname, "Format_" + i.ToString, "MomHeight", "") = hgt.ToString
                clsConfigManager(dsname, "Format_" + i.ToString, "HorizOffset", "") = 0.ToString
                clsConfigManager(dsname, "Format_" + i.ToString, "VertOffset", "") = OffsetX.ToString

            End If
            ' New rows start with no overscan. The overscan boxes are the only way to add it
            ' later.
            clsConfigManager(dsname, "Format_" + i.ToString, "HorizOverscan", "") = 0.ToString
            clsConfigManager(dsname, "Format_" + i.ToString, "VertOverscan", "") = 0.ToString
        Next
        'Now the fixed formats, check feasability
        If (m_MaxWidth >= 1280) And (m_MaxHeight >= 720) Then
            ' A fixed size that fits the sensor is centred, with each offset rounded down to its
            ' step. For 1280×720 on 1920×1080, this gives offsets 320 and 180.
            clsConfigManager(dsname, "Format_8", "NomWidth", "") = 1280.ToString
            clsConfigManager(dsname, "Format_8", "MomHeight", "") = 720.ToString
            OffsetX = (m_MaxWidth - 1280) \ 2
            While (OffsetX Mod MinXoffsetStep) <> 0
                OffsetX -= 1
            End While
            clsConfigManager(dsname, "Format_8", "HorizOffset", "") = OffsetX.ToString
            OffsetX = (m_MaxHeight - 720) \ 2
            While (OffsetX Mod MinYoffsetStep) <> 0
                OffsetX -= 1
            End While
            clsConfigManager(dsname, "Format_8", "VertOffset", "") = OffsetX.ToString
        Else
            ' On a smaller sensor, the row holds the full sensor. The matching radio button is
            ' also disabled in InitFFform.
            clsConfigManager(dsname, "Format_8", "NomWidth", "") = m_MaxWidth.ToString
            clsConfigManager(dsname, "Format_8", "MomHeight", "") = m_MaxHeight.ToString
            clsConfigManager(dsname, "Format_8", "HorizOffset", "") = 0.ToString
            clsConfigManager(dsname, "Format_8", "VertOffset", "") = 0.ToString
        End If
        clsConfigManager(dsname, "Format_8", "HorizOverscan", "") = 0.ToString
        clsConfigManager(dsname, "Format_8", "VertOverscan", "") = 0.ToString

        If (m_MaxWidth >= 1920) And (m_MaxHeight >= 1080) Then
            clsConfigManager(dsname, "Format_9", "NomWidth", "") = 1920.ToString
            clsConfigManager(dsname, "Format_9", "MomHeight", "") = 1080.ToString
            OffsetX = (m_MaxWidth - 1920) \ 2
            While (OffsetX Mod MinXoffsetStep) <> 0
                OffsetX -= 1
            End While
            clsConfigManager(dsname, "Format_9", "HorizOffset", "") = OffsetX.ToString
            OffsetX = (m_MaxHeight - 1080) \ 2
            While (OffsetX Mod MinYoffsetStep) <> 0
                OffsetX -= 1
            End While
            clsConfigManager(dsname, "Format_9", "VertOffset", "") = OffsetX.ToString
        Else
            clsConfigManager(dsname, "Format_9", "NomWidth", "") = m_MaxWidth.ToString
            clsConfigManager(dsname, "Format_9", "MomHeight", "") = m_MaxHeight.ToString
            clsConfigManager(dsname, "Format_9", "HorizOffset", "") = 0.ToString
            clsConfigManager(dsname, "Format_9", "VertOffset", "") = 0.ToString
        End If
        clsConfigManager(dsname, "Format_9", "HorizOverscan", "") = 0.ToString
        clsConfigManager(dsname, "Format_9", "VertOverscan", "") = 0.ToString

        If (m_MaxWidth >= 3840) And (m_MaxHeight >= 2160) Then
            clsConfigManager(dsname, "Format_10", "NomWidth", "") = 3840.ToString
            clsConfigManager(dsname, "Format_10", "MomHeight", "") = 2160.ToString
            OffsetX = (m_MaxWidth - 3840) \ 2
            While (OffsetX Mod MinXoffsetStep) <> 0
                OffsetX -= 1
            End While
            clsConfigManager(dsname, "Format_10", "HorizOffset", "") = OffsetX.ToString
            OffsetX = (m_MaxHeight - 2160) \ 2
            While (OffsetX Mod MinYoffsetStep) <> 0
                OffsetX -= 1
            End While
            clsConfigManager(dsname, "Format_10", "VertOffset", "") = OffsetX.ToString
        Else
            clsConfigManager(dsname, "Format_10", "NomWidth", "") = m_MaxWidth.ToString
            clsConfigManager(dsname, "Format_10", "MomHeight", "") = m_MaxHeight.ToString
            clsConfigManager(dsname, "Format_10", "HorizOffset", "") = 0.ToString
            clsConfigManager(dsname, "Format_10", "VertOffset", "") = 0.ToString
        End If
        clsConfigManager(dsname, "Format_10", "HorizOverscan", "") = 0.ToString
        clsConfigManager(dsname, "Format_10", "VertOverscan", "") = 0.ToString

        If (m_MaxWidth >= 7680) And (m_MaxHeight >= 4320) Then
            clsConfigManager(dsname, "Format_11", "NomWidth", "") = 7680.ToString
            clsConfigManager(dsname, "Format_11", "MomHeight", "") = 4320.ToString
            OffsetX = (m_MaxWidth - 7680) \ 2
            While (OffsetX Mod MinXoffsetStep) <> 0
                OffsetX -= 1
            End While
            clsConfigManager(dsname, "Format_11", "HorizOffset", "") = OffsetX.ToString
            OffsetX = (m_MaxHeight - 4320) \ 2
            While (OffsetX Mod MinYoffsetStep) <> 0
                OffsetX -= 1
            End While
            clsConfigManager(dsname, "Format_11", "VertOffset", "") = OffsetX.ToString
        Else
            clsConfigManager(dsname, "Format_11", "NomWidth", "") = m_MaxWidth.ToString
            clsConfigManager(dsname, "Format_11", "MomHeight", "") = m_MaxHeight.ToString
            clsConfigManager(dsname, "Format_11", "HorizOffset", "") = 0.ToString
            clsConfigManager(dsname, "Format_11", "VertOffset", "") = 0.ToString
        End If
        clsConfigManager(dsname, "Format_11", "HorizOverscan", "") = 0.ToString
        clsConfigManager(dsname, "Format_11", "VertOverscan", "") = 0.ToString


        ' Custom rows start as the whole sensor, which the user then narrows with the width,
        ' height and offset boxes.
        For i As Integer = 12 To 19
            clsConfigManager(dsname, "Format_" + i.ToString, "NomWidth", "") = m_MaxWidth.ToString
            clsConfigManager(dsname, "Format_" + i.ToString, "MomHeight", "") = m_MaxHeight.ToString
            clsConfigManager(dsname, "Format_" + i.ToString, "HorizOffset", "") = 0.ToString
            clsConfigManager(dsname, "Format_" + i.ToString, "VertOffset", "") = 0.ToString
            clsConfigManager(dsname, "Format_" + i.ToString, "HorizOverscan", "") = 0.ToString
            clsConfigManager(dsname, "Format_" + i.ToString, "VertOverscan", "") = 0.ToString
        Next
        'Now add the custom names
        For i As Integer = 0 To 7
            ' These names are read back in InitFFform, and they become the defaults shown in
            ' tbCustom1..tbCustom8.
            clsConfigManager(dsname, "CustomNames", "Name_" & i.ToString, "") = "Custom" + (i + 1).ToString
        Next

        clsConfigManager = Nothing
    End Sub

    ''' <summary>
    ''' Writes every row of m_Format and every custom name back under m_SensorName. It uses the same
    ''' keys as CreateAllSensorFormatDataSet, so the next InitFFform reads back exactly what was
    ''' edited.
    ''' </summary>
    Private Sub SaveAllSensorFormatSettings()
        '#####Save latest settings####
        Dim clsConfigManager As New clsConfigManager
        For i As Integer = 0 To 19
            clsConfigManager(m_SensorName, "Format_" + i.ToString, "NomWidth", "") _
                                                  = m_Format(i, NOMWID).ToString
            clsConfigManager(m_SensorName, "Format_" + i.ToString, "MomHeight", "") _
                                                  = m_Format(i, NOMHGHT).ToString
            clsConfigManager(m_SensorName, "Format_" + i.ToString, "HorizOffset", "") _
                                                  = m_Format(i, HOFFSET).ToString
            clsConfigManager(m_SensorName, "Format_" + i.ToString, "VertOffset", "") _
                                                  = m_Format(i, VOFFSET).ToString
            clsConfigManager(m_SensorName, "Format_" + i.ToString, "HorizOverscan", "") _
                                                  = m_Format(i, HOVRSCN).ToString
            clsConfigManager(m_SensorName, "Format_" + i.ToString, "VertOverscan", "") _
                                                  = m_Format(i, VOVRSCN).ToString
        Next
        'save the custom names
        For i As Integer = 0 To 7
            clsConfigManager(m_SensorName, "CustomNames", "Name_" & i.ToString, "") = m_CustomNames(i)
        Next
        clsConfigManager = Nothing
    End Sub


    ''' <summary>
    ''' A single click on a name box selects its custom format through the radio button's Click
    ''' handler, so the form reloads as if the button itself were clicked.
    ''' </summary>
    Private Sub tbCustom1_MouseClick(sender As Object, e As MouseEventArgs) Handles tbCustom1.MouseClick
        RB_Cust1.PerformClick()
    End Sub

    ''' <summary>
    ''' A double click unlocks the box for renaming. Losing focus locks it again.
    ''' </summary>
    Private Sub tbCustom1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tbCustom1.MouseDoubleClick
        tbCustom1.ReadOnly = False
    End Sub

    ''' <summary>
    ''' An emptied name reverts to its default. The name is kept in m_CustomNames and reaches
    ''' storage only when the form closes.
    ''' </summary>
    Private Sub tbCustom1_LostFocus(sender As Object, e As EventArgs) Handles tbCustom1.LostFocus
        tbCustom1.ReadOnly = True
        If tbCustom1.Text = "" Then tbCustom1.Text = "Custom1"
        m_CustomNames(0) = tbCustom1.Text
    End Sub

    Private Sub tbCustom2_MouseClick(sender As Object, e As MouseEventArgs) Handles tbCustom2.MouseClick
        RB_Cust2.PerformClick()
    End Sub

    Private Sub tbCustom2_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tbCustom2.MouseDoubleClick
        tbCustom2.ReadOnly = False
    End Sub

    Private Sub tbCustom2_LostFocus(sender As Object, e As EventArgs) Handles tbCustom2.LostFocus
        tbCustom2.ReadOnly = True
        If tbCustom2.Text = "" Then tbCustom2.Text = "Custom2"
        m_CustomNames(1) = tbCustom2.Text
    End Sub

    Private Sub tbCustom3_MouseClick(sender As Object, e As MouseEventArgs) Handles tbCustom3.MouseClick
        RB_Cust3.PerformClick()
    End Sub

    Private Sub tbCustom3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tbCustom3.MouseDoubleClick
        tbCustom3.ReadOnly = False
    End Sub

    Private Sub tbCustom3_LostFocus(sender As Object, e As EventArgs) Handles tbCustom3.LostFocus
        tbCustom3.ReadOnly = True
        If tbCustom3.Text = "" Then tbCustom3.Text = "Custom3"
        m_CustomNames(2) = tbCustom3.Text
    End Sub

    Private Sub tbCustom4_MouseClick(sender As Object, e As MouseEventArgs) Handles tbCustom4.MouseClick
        RB_Cust4.PerformClick()
    End Sub

    Private Sub tbCustom4_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tbCustom4.MouseDoubleClick
        tbCustom4.ReadOnly = False
    End Sub

    Private Sub tbCustom4_LostFocus(sender As Object, e As EventArgs) Handles tbCustom4.LostFocus
        tbCustom4.ReadOnly = True
        If tbCustom4.Text = "" Then tbCustom4.Text = "Custom4"
        m_CustomNames(3) = tbCustom4.Text
    End Sub

    Private Sub tbCustom5_MouseClick(sender As Object, e As MouseEventArgs) Handles tbCustom5.MouseClick
        RB_Cust5.PerformClick()
    End Sub

    Private Sub tbCustom5_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tbCustom5.MouseDoubleClick
        tbCustom5.ReadOnly = False
    End Sub

    Private Sub tbCustom5_LostFocus(sender As Object, e As EventArgs) Handles tbCustom5.LostFocus
        tbCustom5.ReadOnly = True
        If tbCustom5.Text = "" Then tbCustom5.Text = "Custom5"
        m_CustomNames(4) = tbCustom5.Text
    End Sub

    Private Sub tbCustom6_MouseClick(sender As Object, e As MouseEventArgs) Handles tbCustom6.MouseClick
        RB_Cust6.PerformClick()
    End Sub

    Private Sub tbCustom6_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tbCustom6.MouseDoubleClick
        tbCustom6.ReadOnly = False
    End Sub

    Private Sub tbCustom6_LostFocus(sender As Object, e As EventArgs) Handles tbCustom6.LostFocus
        tbCustom6.ReadOnly = True
        If tbCustom6.Text = "" Then tbCustom6.Text = "Custom6"
        m_CustomNames(5) = tbCustom6.Text
    End Sub

    Private Sub tbCustom7_MouseClick(sender As Object, e As MouseEventArgs) Handles tbCustom7.MouseClick
        RB_Cust7.PerformClick()
    End Sub

    Private Sub tbCustom7_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tbCustom7.MouseDoubleClick
        tbCustom7.ReadOnly = False
    End Sub

    Private Sub tbCustom7_LostFocus(sender As Object, e As EventArgs) Handles tbCustom7.LostFocus
        tbCustom7.ReadOnly = True
        If tbCustom7.Text = "" Then tbCustom7.Text = "Custom7"
        m_CustomNames(6) = tbCustom7.Text
    End Sub

    Private Sub tbCustom8_MouseClick(sender As Object, e As MouseEventArgs) Handles tbCustom8.MouseClick
        RB_Cust8.PerformClick()
    End Sub

    Private Sub tbCustom8_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tbCustom8.MouseDoubleClick
        tbCustom8.ReadOnly = False
    End Sub

    Private Sub tbCustom8_LostFocus(sender As Object, e As EventArgs) Handles tbCustom8.LostFocus
        tbCustom8.ReadOnly = True
        If tbCustom8.Text = "" Then tbCustom8.Text = "Custom8"
        m_CustomNames(7) = tbCustom8.Text
    End Sub

    ''' <summary>
    ''' Disables itself first, so the form is closed only once per timer run.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ending the tick here is what releases the wait loop in Do100msDelay.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
    End Sub

    ''' <summary>
    ''' Mirrors the switch into the camera's horizontal reverse and saves it. SetFrameFormat later
    ''' reads the camera's reverse state to recompute the offsets.
    ''' </summary>
    Private Sub os_ReverseX_Click(sender As Object, e As EventArgs) Handles os_ReverseX.Click
        If os_ReverseX.SwitchOn Then
            CFLed.Camviewer.ReverseX = True
        Else
            CFLed.Camviewer.ReverseX = False
        End If
        ' The switch state is saved to My.Settings so that it can be restored later.
        My.Settings.ReverseX = os_ReverseX.SwitchOn
    End Sub

    Private Sub os_ReverseY_Click(sender As Object, e As EventArgs) Handles os_ReverseY.Click
        If os_ReverseY.SwitchOn Then
            CFLed.Camviewer.ReverseY = True
        Else
            CFLed.Camviewer.ReverseY = False
        End If
        My.Settings.ReverseY = os_ReverseY.SwitchOn
    End Sub

End Class
