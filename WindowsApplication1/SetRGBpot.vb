' Calibrates three light channels by stepping I2C pot values down one channel at a time. After
' each step it reads camera channel peaks and ADC sense voltages, then writes the chosen values as
' calibration and saves them to the device. On show, the form records the laser state, picks a
' divisor that scales camera peaks to an 8-bit range, and turns auto exposure off; closing puts
' the laser state back, turns auto exposure on and stops preview. Each pot write is queued by
' SyncWithComms after a busy-to-idle edge, and the caller then pumps events until
' ComPacketLastSent differs from COM_WRITE_POT. Waitms and Timer1 give delays that keep the UI
' responsive, and m_Cancel, set by Button1, is checked between stages.
Imports System.ComponentModel

Public Class SetRGBpot
    ''' <summary>
    ''' Holds the inverse of LaserSwitch read on show; Closing writes it to LaserOn.
    ''' </summary>
    Dim laserState As Boolean
    ''' <summary>
    ''' Divisor that brings camera channel maxima into a 0–255 range, e.g. with 12 bits per channel
    ''' it is 16, so a peak of 4080 becomes 255.
    ''' </summary>
    Dim PixFactor As Single
    ''' <summary>
    ''' Pot values start at 255; the automatic routine resets them to 255 and steps them down by 4,
    ''' and the sliders overwrite them directly.
    ''' </summary>
    Public m_Redpot As Byte = 255
    Public m_Greenpot As Byte = 255
    Public m_Bluepot As Byte = 255
    ''' <summary>
    ''' Copy of the final blue value that the Bayer "Neg Blue" stage steps further down; it is saved
    ''' as BluePlusPot.
    ''' </summary>
    Public m_Bluepotplus As Byte = 0

    ''' <summary>
    ''' Latest sense values, copied by ReadADCs and read by the calibration loops.
    ''' </summary>
    Dim m_RedADC As Integer = 0
    Dim m_GreenADC As Integer = 0
    Dim m_BlueADC As Integer = 0
    ''' <summary>
    ''' Set by the cancel button; the automatic routine checks it between stages and exits before
    ''' any calibration write.
    ''' </summary>
    Dim m_Cancel As Boolean = False
    Dim previewState As Boolean = False

    Private Sub SetRGBPot_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        previewState = CFLed.PICUSBobj.InternalFlash
        m_Cancel = False
        If BayerCamera Then laCameraType.Text = "" Else laCameraType.Text = " Ensure diffuser for Mono camera is installed"
        ' Each two extra bits multiply the divisor by 4 (2^(bits-8)); any other depth, including
        ' 8, leaves it at 1.
        Select Case CFLed.Camviewer.GetBitsPerChannel
            Case 10
                PixFactor = 4
            Case 12
                PixFactor = 16
            Case 14
                PixFactor = 64
            Case 16
                PixFactor = 256
            Case Else
                PixFactor = 1
        End Select
        ' The negation is captured before the switch is forced off, so Closing can hand the
        ' earlier state back through LaserOn.
        laserState = Not CFLed.TranspMenu.LaserSwitch
        CFLed.TranspMenu.LaserSwitch = False
        CFLed.PrevFlash()
        laGreenOK.BackColor = System.Drawing.Color.Gray
        laMessage.Visible = False
        ProgressBar1.Value = 0
        ProgressBar2.Value = 0
        laProg1.Visible = False
        laProg1.Text = "Initialising:"
        ' Auto exposure is off during calibration so camera peaks change only with the pot values;
        ' Closing turns it back on.
        CFLed.OsAutoExposure.SwitchOn = False
        CFLed.Set43us()
    End Sub

    ''' <summary>
    ''' Raises ReadLEDadcs and waits 200 ms with events pumped so the sense values can refresh, then
    ''' copies all three and clears the flag; every call therefore costs at least 200 ms.
    ''' </summary>
    Private Sub ReadADCs()
        CFLed.PICUSBobj.ReadLEDadcs = True
        Waitms(200)
        m_RedADC = CFLed.PICUSBobj.RedVsense
        m_GreenADC = CFLed.PICUSBobj.GreenVsense
        m_BlueADC = CFLed.PICUSBobj.BlueVsense
        CFLed.PICUSBobj.ReadLEDadcs = False
    End Sub
    ''' <summary>
    ''' Spins without pumping events until USBbusy goes true and then false, so the packet type is
    ''' set just after a transfer ends; it needs USBbusy to be toggled elsewhere.
    ''' </summary>
    Private Sub SyncWithComms()
        Do Until CFLed.PICUSBobj.USBbusy = True
        Loop
        Do Until CFLed.PICUSBobj.USBbusy = False
        Loop
        CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_POT
    End Sub

    ''' <summary>
    ''' Runs the whole automatic sequence: all pots to 255 and a 10 s warm-up, then green, blue and
    ''' red stepped down against limits, then an extra blue pass and a negative-blue search for
    ''' Bayer cameras, and finally the calibration writes and save. A Cancel exit skips every write
    ''' after the checkpoint where it is seen.
    ''' </summary>
    Private Sub buAutoGreen_Click(sender As Object, e As EventArgs) Handles buAutoGreen.Click
        ProgressBar1.Value = 100
        ' Shared flag set for the whole run and cleared in Closing.
        AutoRGBadjust = True
        m_Redpot = 255
        m_Greenpot = 255
        m_Bluepot = 255
        ' The slave address is set once here; later pot writes in this method reuse it until the
        ' calibration block sets it again.
        CFLed.PICUSBobj.I2CSlaveAddr = &H5E        'DMA
        CFLed.PICUSBobj.I2CPotAddr = &H60          'SetRpot
        CFLed.PICUSBobj.I2CPotData = m_Redpot   'max 255
        SyncWithComms()
        'set Apot to min
        Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
            Application.DoEvents()
        Loop
        CFLed.PICUSBobj.I2CPotAddr = &H0            'SetApot
        CFLed.PICUSBobj.I2CPotData = m_Greenpot      'min 114 max 132
        SyncWithComms()
        'set Bpot to max
        Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
            Application.DoEvents()
        Loop

        CFLed.PICUSBobj.I2CPotAddr = &H10            'SetBpot
        CFLed.PICUSBobj.I2CPotData = m_Bluepot      'min 192 max 255
        SyncWithComms()
        laManRpot.Text = m_Redpot.ToString
        laManGpot.Text = m_Greenpot.ToString
        laManBpot.Text = m_Bluepot.ToString
        laProg1.Text = "Initialising:"
        laProg1.Visible = True

        ' Warm-up of five 2 s waits with the bar at 100 to 500, checking Cancel after each wait.
        Waitms(2000)
        ProgressBar1.Value = 200
        If m_Cancel Then Exit Sub
        Waitms(2000)
        ProgressBar1.Value = 300
        If m_Cancel Then Exit Sub
        Waitms(2000)
        ProgressBar1.Value = 400
        If m_Cancel Then Exit Sub
        Waitms(2000)
        ProgressBar1.Value = 500
        If m_Cancel Then Exit Sub
        Waitms(2000)
        If m_Cancel Then Exit Sub
        ProgressBar1.Value = 0
        ReadADCs()
        ' Each channel's ADC ceiling is 600, but with cbLEDv2 checked the green ceiling drops to
        ' 149.
        Const RedADCmax As Integer = 600
        Const BLueADCmax As Integer = 600
        Dim GreenADCmax As Integer = 600
        Const decrement As Integer = 4
        Const OutputMin As Integer = 0
        Dim BlueADC As Integer
        Dim RedADC As Integer
        Dim GreenADC As Integer
        Dim GreenLevel As Integer
        Dim BlueLevel As Integer
        Dim TargetLevel As Integer
        Dim RedLevel As Integer
        If cbLEDv2.Checked = True Then GreenADCmax = 149
        laProg1.Text = "Green"

        Do
            'first adjust G pot to get enough image
            If m_Greenpot < OutputMin + decrement Then
                m_Greenpot = OutputMin
            Else
                m_Greenpot -= decrement
            End If
            laManGpot.Text = m_Greenpot.ToString
            CFLed.PICUSBobj.I2CPotAddr = &H0       'SetApot
            CFLed.PICUSBobj.I2CPotData = m_Greenpot
            SyncWithComms()
            Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
                Application.DoEvents()
            Loop
            Waitms(200)
            ReadADCs()
            GreenADC = m_GreenADC
            ' The bar's Maximum grows to fit the reading so setting Value cannot go out of range.
            If GreenADC > ProgressBar1.Maximum Then ProgressBar1.Maximum = GreenADC + 1
            ProgressBar1.Value = GreenADC

        Loop Until GreenADC >= GreenADCmax Or m_Greenpot <= OutputMin

        ' Cancel is not checked inside the green loop, only once it ends on the ADC limit or a
        ' zero pot.
        If m_Cancel Then Exit Sub

        'green max diode current
        ProgressBar2.Value = 1
        ' For a mono camera, only the LED being tuned is lit, because its single channel would
        ' otherwise sum every colour.
        If Not BayerCamera Then
            CFLed.PICUSBobj.RedOn = False
            CFLed.PICUSBobj.BlueOn = False
        End If
        ' This loop ends when the green peak lies strictly between 150 and 200, or on Cancel. The
        ' user must bring the level into that range by adjusting the lens.
        Do
            laMessage.Visible = True
            ' Index 2 is green here (1 red, 3 blue); the Single quotient is rounded into the
            ' Integer, e.g. a 12-bit peak of 2800 / 16 gives 175, inside the window.
            GreenLevel = CFLed.Camviewer.ChanImageStatMax(2) / PixFactor
            laGreenOK.BackColor = System.Drawing.Color.Red
            Application.DoEvents()
        Loop Until (GreenLevel > 150 And GreenLevel < 200) Or m_Cancel
        laMessage.Visible = False
        laGreenOK.BackColor = System.Drawing.Color.Green
        If m_Cancel Then Exit Sub
        ' TargetLevel is the target that the blue and red stages must exceed. For a Bayer camera it
        ' is refreshed from green on every pass; for mono it keeps the level captured here.
        TargetLevel = GreenLevel
        If Not BayerCamera Then
            CFLed.PICUSBobj.GreenOn = False
            CFLed.PICUSBobj.BlueOn = True
        End If
        laProg1.Text = "Blue:"
        ProgressBar1.Value = 0
        ' Scaled to the green level plus 10 so the blue bar shows progress toward the target.
        ProgressBar1.Maximum = GreenLevel + 10
        ' Ends when the blue peak exceeds the target, the pot reaches 0, or the blue ADC passes
        ' 600.
        Do
            'now we have a minimum green and useful green, adjust B pot to get enough
            If m_Bluepot < OutputMin + decrement Then
                m_Bluepot = OutputMin
            Else
                m_Bluepot -= decrement
            End If
            laManBpot.Text = m_Bluepot.ToString
            CFLed.PICUSBobj.I2CPotAddr = &H10       'SetBot
            CFLed.PICUSBobj.I2CPotData = m_Bluepot
            SyncWithComms()
            Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
                Application.DoEvents()
            Loop
            Waitms(200)
            GreenLevel = CFLed.Camviewer.ChanImageStatMax(2) / PixFactor
            If BayerCamera Then TargetLevel = GreenLevel
            BlueLevel = CFLed.Camviewer.ChanImageStatMax(3) / PixFactor
            If BlueLevel > ProgressBar1.Maximum Then ProgressBar1.Maximum = BlueLevel + 10
            ProgressBar1.Value = BlueLevel
            ReadADCs()
            BlueADC = m_BlueADC
        Loop Until BlueLevel > TargetLevel * 1.0 Or m_Bluepot = OutputMin Or BlueADC > BLueADCmax
        ProgressBar2.Value = 2

        laProg1.Text = "Red:"
        If m_Cancel Then Exit Sub
        If Not BayerCamera Then
            CFLed.PICUSBobj.BlueOn = False
            CFLed.PICUSBobj.RedOn = True
        End If
        'red max diode current
        ProgressBar1.Value = 0
        ' Same stepping as blue, using channel 1 and the red ADC ceiling; the mono case has only
        ' red lit.
        Do
            If m_Redpot < OutputMin + decrement Then
                m_Redpot = OutputMin
            Else
                m_Redpot -= decrement
            End If
            laManRpot.Text = m_Redpot.ToString
            CFLed.PICUSBobj.I2CPotAddr = &H60       'SetRpot
            CFLed.PICUSBobj.I2CPotData = m_Redpot
            SyncWithComms()
            Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
                Application.DoEvents()
            Loop
            Waitms(200)
            GreenLevel = CFLed.Camviewer.ChanImageStatMax(2) / PixFactor
            If BayerCamera Then TargetLevel = GreenLevel
            RedLevel = CFLed.Camviewer.ChanImageStatMax(1) / PixFactor
            If RedLevel > ProgressBar1.Maximum Then ProgressBar1.Maximum = RedLevel + 10
            ProgressBar1.Value = RedLevel
            ReadADCs()
            RedADC = m_RedADC
            'now decrease R pot until red exceeds green
        Loop Until RedLevel > TargetLevel * 1.0 Or m_Redpot = OutputMin Or RedADC > RedADCmax
        ProgressBar2.Value = 3
        laProg1.Text = "Blue:"
        If m_Cancel Then Exit Sub

        ' For mono, green and blue are relit next to red, leaving all three on.
        If Not BayerCamera Then
            CFLed.PICUSBobj.GreenOn = True
            CFLed.PICUSBobj.BlueOn = True
        End If

        ' A second blue pass, continuing down from the current m_Bluepot and comparing against a
        ' freshly read green peak on every step.
        If BayerCamera Then
            'adjust B pot down to get balance
            ProgressBar1.Value = 0
            Do
                If m_Bluepot < OutputMin + decrement Then
                    m_Bluepot = OutputMin
                Else
                    m_Bluepot -= decrement
                End If
                laManBpot.Text = m_Bluepot.ToString
                CFLed.PICUSBobj.I2CPotAddr = &H10       'SetBpot
                CFLed.PICUSBobj.I2CPotData = m_Bluepot
                SyncWithComms()
                Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
                    Application.DoEvents()
                Loop
                Waitms(200)
                GreenLevel = CFLed.Camviewer.ChanImageStatMax(2) / PixFactor
                If BayerCamera Then TargetLevel = GreenLevel
                BlueLevel = CFLed.Camviewer.ChanImageStatMax(3) / PixFactor
                If BlueLevel > ProgressBar1.Maximum Then ProgressBar1.Maximum = BlueLevel + 10
                ProgressBar1.Value = BlueLevel
                ReadADCs()
                BlueADC = m_BlueADC
                Application.DoEvents()
            Loop Until BlueLevel > GreenLevel * 1.0 Or m_Bluepot = OutputMin Or BlueADC > BLueADCmax
        End If
        ' For a mono camera no search follows, so the plus value equals m_Bluepot.
        m_Bluepotplus = m_Bluepot
        ProgressBar2.Value = 4
        If m_Cancel Then Exit Sub

        'find points at which blue diode emission starts
        If BayerCamera Then

            ' The bar maximum of 610 leaves room for the 600 ADC ceiling. The search steps a
            ' separate copy down until the blue ADC passes 600 or reaches 0, then writes m_Bluepot
            ' back so only m_Bluepotplus keeps the result.
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = 610
            laProg1.Text = "Neg Blue:"
            Do
                'adjust Bpot until blue starts to come on
                If m_Bluepotplus < OutputMin + decrement Then
                    m_Bluepotplus = OutputMin
                Else
                    m_Bluepotplus -= decrement
                End If
                laManBpot.Text = m_Bluepotplus.ToString
                CFLed.PICUSBobj.I2CPotAddr = &H10       'SetBpot
                CFLed.PICUSBobj.I2CPotData = m_Bluepotplus
                SyncWithComms()
                Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
                    Application.DoEvents()
                Loop
                Waitms(200)
                ReadADCs()
                BlueADC = m_BlueADC
                If BlueADC > ProgressBar1.Maximum Then ProgressBar1.Maximum = BlueADC + 1
                ProgressBar1.Value = BlueADC
            Loop Until BlueADC > BLueADCmax Or m_Bluepotplus = OutputMin
            CFLed.PICUSBobj.I2CPotAddr = &H10      'put back to original
            CFLed.PICUSBobj.I2CPotData = m_Bluepot
            SyncWithComms() : Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
                Application.DoEvents()
            Loop
        End If
        If m_Cancel Then Exit Sub
        ' Writes red, green and blue to the calibration addresses in turn, waiting after each so
        ' they are not overwritten before being sent.
        CFLed.PICUSBobj.I2CSlaveAddr = &H5E       'DMA
        CFLed.PICUSBobj.I2CPotAddr = &H80         'Red cal
        CFLed.PICUSBobj.I2CPotData = m_Redpot
        SyncWithComms()
        Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
            Application.DoEvents()
        Loop
        'set Apot small
        CFLed.PICUSBobj.I2CPotAddr = &H20         'Green Cal
        CFLed.PICUSBobj.I2CPotData = m_Greenpot   'min 100ma max 127
        SyncWithComms()

        Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
            Application.DoEvents()
        Loop
        CFLed.PICUSBobj.I2CPotAddr = &H30            'Blue Cal
        CFLed.PICUSBobj.I2CPotData = m_Bluepot       'min 130 max 255 (128+ is plus)
        SyncWithComms()

        Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
            Application.DoEvents()
        Loop

        ' Values are copied into PICUSBobj before the COM_WRITE_HEF2 packet is queued; DAC6save
        ' takes DAC6cal unchanged.
        CFLed.PICUSBobj.RedPot = m_Redpot
        CFLed.PICUSBobj.GreenPot = m_Greenpot
        CFLed.PICUSBobj.BluePot = m_Bluepot
        CFLed.PICUSBobj.BluePlusPot = m_Bluepotplus
        CFLed.PICUSBobj.DAC6save = CFLed.PICUSBobj.DAC6cal

        ' Same busy-edge wait as SyncWithComms, but it queues the save packet, and the form closes
        ' without waiting for that packet to go out.
        Do Until CFLed.PICUSBobj.USBbusy = True
        Loop
        Do Until CFLed.PICUSBobj.USBbusy = False
        Loop
        CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_HEF2 'load pots
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel button: the flag is seen at the routine's next checkpoint, and closing runs the
    ''' restore in Closing.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        m_Cancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on both the completed and the cancelled path, undoing what Shown changed.
    ''' </summary>
    Private Sub SetRGBpot_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        AutoRGBadjust = False
        LaserOn = laserState
        CFLed.OsAutoExposure.SwitchOn = True
        CFLed.PreviewOff()
    End Sub
    ''' <summary>
    ''' One-shot delay: Tick disables the timer, and pumping events lets Tick fire and lets a Cancel
    ''' click be handled meanwhile; callers pass 200 or 2000.
    ''' </summary>
    Private Sub Waitms(ms As Integer)   'leaves timer enabled false
        Timer1.Interval = ms
        Timer1.Enabled = True
        Do Until Timer1.Enabled = False
            Application.DoEvents()
        Loop
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' If the laser peak is above 400, it subtracts 52 and splits the result into bytes, e.g. 1000
    ''' − 52 = 948 gives low 180 and high 3. It writes them as a register pair, then the threshold
    ''' register, then reloads pots from their cal values with DAC6save set to the result, and sends
    ''' them as a save.
    ''' </summary>
    Private Sub BuCalLaser_Click(sender As Object, e As EventArgs)
        Dim ADC As Integer = CFLed.PICUSBobj.LasDetPk
        If ADC > 400 Then
            ADC -= 52 ' to allow for max film given in spec
            CFLed.PICUSBobj.SetDataL = ADC Mod 256
            CFLed.PICUSBobj.SetDataH = ADC \ 256
            CFLed.PICUSBobj.SetRegL = &H9C
            CFLed.PICUSBobj.SetRegH = 5
            Do Until CFLed.PICUSBobj.USBbusy = True
            Loop
            Do Until CFLed.PICUSBobj.USBbusy = False
            Loop
            CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_REG_PAIR 'WriteInt
            Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_REG_PAIR
                Application.DoEvents()
            Loop
            ' This single-register write is queued without waiting for ComPacketLastSent; the next
            ' busy-edge wait is what separates it from the save packet.
            CFLed.PICUSBobj.DataByte = &H20       'set theshold
            CFLed.PICUSBobj.SetRegL = &H8D
            CFLed.PICUSBobj.SetRegH = 5
            Do Until CFLed.PICUSBobj.USBbusy = True
            Loop
            Do Until CFLed.PICUSBobj.USBbusy = False
            Loop
            CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_SINGLE_REG 'WriteReg

            CFLed.PICUSBobj.RedPot = CFLed.PICUSBobj.RedPotCal
            CFLed.PICUSBobj.GreenPot = CFLed.PICUSBobj.GreenPotCal
            CFLed.PICUSBobj.BluePot = CFLed.PICUSBobj.BluePotCal
            CFLed.PICUSBobj.DAC6save = ADC
            Do Until CFLed.PICUSBobj.USBbusy = True
            Loop
            Do Until CFLed.PICUSBobj.USBbusy = False
            Loop
            CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_HEF2 'send as pots
        Else
            MsgBox("Check film is not loaded in the gate", MsgBoxStyle.OkOnly, "Laser level unusually low")
        End If
    End Sub

    ''' <summary>
    ''' Label and field always follow the slider, but the device is written only while the form is
    ''' visible, so changes made while it is hidden only update the field.
    ''' </summary>
    Private Sub hsManualRpot_ValueChanged(sender As Object, e As EventArgs) Handles hsManualRpot.ValueChanged
        laManRpot.Text = hsManualRpot.Value.ToString
        m_Redpot = hsManualRpot.Value
        If Me.Visible Then
            CFLed.PICUSBobj.I2CSlaveAddr = &H5E     'DMA
            CFLed.PICUSBobj.I2CPotAddr = &H60       'SetRpot
            CFLed.PICUSBobj.I2CPotData = m_Redpot   'max 255
            SyncWithComms()
            Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
                Application.DoEvents()
            Loop
        End If
    End Sub

    ''' <summary>
    ''' No slave address is set here; the write goes to whichever address was set last.
    ''' </summary>
    Private Sub hsManualGpot_ValueChanged(sender As Object, e As EventArgs) Handles hsManualGpot.ValueChanged
        laManGpot.Text = hsManualGpot.Value.ToString
        m_Greenpot = hsManualGpot.Value
        If Me.Visible Then
            CFLed.PICUSBobj.I2CPotAddr = &H0        'SetApot
            CFLed.PICUSBobj.I2CPotData = m_Greenpot 'min 114 max 132
            SyncWithComms()
            Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
                Application.DoEvents()
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the green slider, writing the blue pot address.
    ''' </summary>
    Private Sub hsManualBpot_ValueChanged(sender As Object, e As EventArgs) Handles hsManualBpot.ValueChanged
        laManBpot.Text = hsManualBpot.Value.ToString
        m_Bluepot = hsManualBpot.Value
        If Me.Visible Then
            CFLed.PICUSBobj.I2CPotAddr = &H10      'SetBpot
            CFLed.PICUSBobj.I2CPotData = m_Bluepot 'min 192 max 255
            SyncWithComms()
            Do Until CFLed.PICUSBobj.ComPacketLastSent <> COM_WRITE_POT
                Application.DoEvents()
            Loop
        End If
    End Sub
End Class
