''' <summary>
''' A topmost settings dialog whose buttons and switches drive the main CFLed form, the camera
''' viewer and the PICUSBobj USB device. Before opening another window it clears TopMost, so that
''' window is not hidden beneath this one, and it sets TopMost again afterwards when it stays open.
''' Each hardware write follows the same sequence: load the data fields, wait for USBbusy to go True
''' and then False, and set ComPacketTypeToSend. Some writes then pump window messages while
''' ComPacketLastSent still equals that packet type, so the next fields are not loaded too soon. The
''' Negative switch and laser calibration rewrite pot and register values from the stored
''' calibration fields.
''' </summary>
Public Class TranspCaptDiag

    Public MyOptions As New UserOptions


    ''' <summary>
    ''' Keeps the on-screen switch and the device laser state in step by writing both in the setter.
    ''' </summary>
    Public Property LaserSwitch As Boolean
        Get
            Return OsLaserOn.SwitchOn
        End Get
        Set(value As Boolean)
            OsLaserOn.SwitchOn = value
            CFLed.PICUSBobj.LaserOn=value
        End Set
    End Property
   
    Private Sub BuCamera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuCamera.Click
        TopMost = False
        CFLed.Camviewer.ShowPropPages = True
        ' Copies the camera viewer's current Bayer, byte-swap and flip values into the application
        ' settings before the dialog closes.
        My.Settings.BayerMode = CFLed.Camviewer.BayerMode
        My.Settings.FWbyteswap = CFLed.Camviewer.SwapBytes
        My.Settings.CamFlip = CFLed.Camviewer.GetFlip
        Close()
    End Sub

    Private Sub BuFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuFormat.Click
        CFLed.PrevFlash()
        Dim FrameFormatobj As New FrameFormat
        FrameFormatobj.InitFFform() 'Sets form's menus
        TopMost = False
        FrameFormatobj.ShowDialog()

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        FrameFormatobj.Dispose()
        Close()
    End Sub

    Private Sub BuOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuOK.Click
        Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        MsgBox("Check film is not loaded in the gate, click OK to calibrate", MsgBoxStyle.OkOnly, "Laser calibration")
        ' A peak reading above 400 is needed to calibrate; lower readings only produce a warning.
        Dim i As Integer = CFLed.PICUSBobj.LasDetPk
        If (i > 400) Then
            ' The slice level is subtracted and the result is split into two bytes. For example, a
            ' peak of 1000 with a slice level of 100 gives 900, which is sent as low byte 132 and
            ' high byte 3.
            i -= CFLed.HsSliceLevel.Value
            CFLed.PICUSBobj.SetDataL = i Mod 256
            CFLed.PICUSBobj.SetDataH = i \ 256
            CFLed.PICUSBobj.SetRegL = 156
            CFLed.PICUSBobj.SetRegH = 5
            ' The first loop waits for a transfer to start and the second waits for it to finish,
            ' so the new packet type is not set while a transfer is in progress.
            While CFLed.PICUSBobj.USBbusy = False : End While
            While CFLed.PICUSBobj.USBbusy = True : End While
            CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_REG_PAIR
            ' Keeps the UI responsive until ComPacketLastSent no longer equals the register-pair
            ' type, so DataByte and the register fields are not overwritten too early.
            While CFLed.PICUSBobj.ComPacketLastSent = COM_WRITE_REG_PAIR
                System.Windows.Forms.Application.DoEvents()
            End While
            CFLed.PICUSBobj.DataByte = 32 'Low level on comparator delay counter
            CFLed.PICUSBobj.SetRegL = 141
            CFLed.PICUSBobj.SetRegH = 5
            While CFLed.PICUSBobj.USBbusy = False : End While
            While CFLed.PICUSBobj.USBbusy = True : End While
            CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_SINGLE_REG 'sendpot
            ' The pots are restored to their stored calibration values, and the computed level is
            ' stored in DAC6save, before the DAC packet is queued.
            CFLed.PICUSBobj.RedPot = CFLed.PICUSBobj.RedPotCal
            CFLed.PICUSBobj.GreenPot = CFLed.PICUSBobj.GreenPotCal
            CFLed.PICUSBobj.BluePot = CFLed.PICUSBobj.BluePotCal
            CFLed.PICUSBobj.DAC6save= i
            While CFLed.PICUSBobj.USBbusy = False : End While
            While CFLed.PICUSBobj.USBbusy = True : End While
            CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_HEF2 'SENDDACS
            MsgBox("Calibration completed", MsgBoxStyle.OkOnly, "Laser calibration")
        Else
            MsgBox("Check film is not loaded in the gate", MsgBoxStyle.OkOnly, "Laser level unusually low")
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        TopMost = False
        CFLed.CFLedobj.CalibrateTension()
        TopMost = True
    End Sub

    Private Sub BuCalibrateLEDs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuCalibrateLEDs.Click
        ' All three gammas are set to 100 and pushed to CFLed's controls, so LED calibration
        ' starts from the same gamma each time.
        CurRGamma = 100
        CurGGamma = 100
        CurBGamma = 100
        CFLed.UpdateRGamControl()
        CFLed.UpdateGGamControl()
        CFLed.UpdateBGamControl()
        TopMost = False
        CFLed.CalibrateLEDs.ShowDialog()
        TopMost = True

    End Sub

    Private Sub BuSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BuSettings.Click
        TopMost = False
        MyOptions.ShowDialog()
        TopMost = True
    End Sub

    Private Sub OsNegative_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OsNegative.MouseClick
        ' Negative mode shows Panel3, disables the master LED channel, selects RadioButton3 and
        ' sets every gamma to 220. Positive mode selects RadioButton1 and hides Panel3 again.
        If OsNegative.SwitchOn = True Then
            CFLed.Panel3.Visible = True
            CFLed.RcMasterLED.ChanEnabled = False
            CFLed.RadioButton3.Checked = True
            CurRGamma = 220
            CurGGamma = 220
            CurBGamma = 220
            CFLed.UpdateRGamControl()
            CFLed.UpdateGGamControl()
            CFLed.UpdateBGamControl()
        Else
            CFLed.RadioButton1.Checked = True
            CFLed.Panel3.Visible = False
        End If
        If OsNegative.SwitchOn = True Then
            ' Auto exposure is turned off before the sensor gain is changed for negative film.
            CFLed.OsAutoExposure.SwitchOn = False
            CFLed.PICUSBobj.I2CPotAddr = 16 'set the light sensor gain to the negative get the signal high like into white
            CFLed.PICUSBobj.I2CPotData = CFLed.PICUSBobj.BluePlusPotCal
            While CFLed.PICUSBobj.USBbusy = False : End While
            While CFLed.PICUSBobj.USBbusy = True : End While
            CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_POT 'sends i2c pot
            While CFLed.PICUSBobj.ComPacketLastSent = COM_WRITE_POT
                System.Windows.Forms.Application.DoEvents()
            End While

            CFLed.PICUSBobj.I2CSlaveAddr = 94
            CFLed.PICUSBobj.I2CPotAddr = 96
            ' Sets the red pot halfway between its calibration value and 255. For example,
            ' RedPotCal = 100 gives 100 + 155 \ 2 = 177.
            CFLed.PICUSBobj.I2CPotData = CFLed.PICUSBobj.RedPotCal + ((255 - CFLed.PICUSBobj.RedPotCal) \ 2) 'halfway between red and white
            While CFLed.PICUSBobj.USBbusy = False : End While
            While CFLed.PICUSBobj.USBbusy = True : End While
            CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_POT 'sends i2c pot

        Else

            ' Restores the normal gain from BluePotCal, and below, the red pot from RedPotCal,
            ' undoing the negative-mode values.
            CFLed.PICUSBobj.I2CPotAddr = 16 'set the light sensor gain back to the normal white value
            CFLed.PICUSBobj.I2CPotData = CFLed.PICUSBobj.BluePotCal
            While CFLed.PICUSBobj.USBbusy = False : End While
            While CFLed.PICUSBobj.USBbusy = True : End While
            CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_POT 'sends i2c pot
            While CFLed.PICUSBobj.ComPacketLastSent = COM_WRITE_POT
                System.Windows.Forms.Application.DoEvents()
            End While

            CFLed.PICUSBobj.I2CSlaveAddr = 94
            CFLed.PICUSBobj.I2CPotAddr = 96
            CFLed.PICUSBobj.I2CPotData = CFLed.PICUSBobj.RedPotCal
            While CFLed.PICUSBobj.USBbusy = False : End While
            While CFLed.PICUSBobj.USBbusy = True : End While
            CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_POT 'sends i2c pot

        End If
    End Sub

    Private Sub TranspCaptDiag_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.TopMost = True
        ' The laser switch and its label are made visible each time the dialog is shown.
        OsLaserOn.Visible = True
        laLaserSwitch.Visible = True
    End Sub

    Private Sub buCamDefaults_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buCamDefaults.Click

        If MsgBox("Reset camera to required default values?", MsgBoxStyle.YesNo, "Camera Application Reset") = MsgBoxResult.Yes Then
            CFLed.Camviewer.SetCameraC2DDefaults()
        End If

    End Sub

    Private Sub OsLaserOn_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OsLaserOn.MouseClick
        ' Writes the switch state straight to the device, without going through LaserSwitch.
        CFLed.PICUSBobj.LaserOn = OsLaserOn.SwitchOn
    End Sub

End Class
