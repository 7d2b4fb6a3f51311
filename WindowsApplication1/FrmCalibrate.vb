' Walks the operator through reel tension calibration, driven by CalibrateMode: each Next press
' runs the current stage and moves to the next. Sensor readings from CFLed.PICUSBobj are captured
' into SensorLog. Three of them are written back as the stored calibration points and sent to the
' controller with a COM_WRITE_HEF1 packet, and the run is appended to CalData.txt. Load slackens
' the reels and sets TensionCalibrateMode. Closing clears that flag and re-enables the main form's
' update timer, so the form must be closed to hand control back.
Imports System.IO
Public Class FrmCalibrate

    ''' <summary>
    ''' Row 0 holds supply (SGs) readings and row 1 takeup (SGt) readings. Column 0 is the reading
    ''' taken at CAL_PAUSE1, and columns 1 to 8 are the auto-calibration steps. Only rows 0 to 1 and
    ''' columns 0 to 8 are used here.
    ''' </summary>
    Private SensorLog(2, 11) As UInt32
    ''' <summary>
    ''' True only while Ctrl was the last key pressed; it gates the height toggle in the
    ''' double-click handler.
    ''' </summary>
    Private CtrlDown As Boolean = False

    Private Sub BuNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BuNext.Click
        ' Every stage disables Reset, so it is only offered before the first Next.
        BuReset.Enabled = False
        Select Case CalibrateMode
            Case CAL_START
                LaCalibrateInstructions.Text = "Increase reel motor sliders until each motor just starts to rotate. Click Next when done."
                ' With Maximum 8 and Value at the maximum, the trim scroll handlers compute 32 -
                ' 8*4 = 0, which matches the zero trims set here.
                VsTakeupTrim.Maximum = 8
                VsSupplyTrim.Maximum = 8
                CFLed.PICUSBobj.SuTrim = 0
                CFLed.PICUSBobj.TuTrim = 0
                VsTakeupTrim.Value = VsTakeupTrim.Maximum
                VsSupplyTrim.Value = VsSupplyTrim.Maximum
                VsTakeupTrim.Visible = True
                VsSupplyTrim.Visible = True
                LaTuTrim.Visible = True
                LaSuTrim.Visible = True
                ' Both reels start at 126, the same drive value as the first auto-calibration step
                ' (1*14+112).
                CFLed.PICUSBobj.TakeUpReelValue = 126
                CFLed.PICUSBobj.SupplyReelValue = 126
                CalibrateMode = CAL_PAUSE1
            Case CAL_PAUSE1
                ' Column 0 is captured with no film loaded and later becomes the 0N calibration
                ' point.
                SensorLog(0, 0) = CFLed.PICUSBobj.SGsTorqueNow
                SensorLog(1, 0) = CFLed.PICUSBobj.SGtTorqueNow
                VsTakeupTrim.Visible = False
                VsSupplyTrim.Visible = False
                LaTuTrim.Visible = False
                LaSuTrim.Visible = False
                CFLed.CFLedobj.SetReelsToSlack()
                LaCalibrateInstructions.Text = "Load 75mm dia test reel system, ensure wind is not loose. Click Next when done."
                CalibrateMode = CAL_1N
            Case CAL_1N
                CFLed.CFLedobj.SetCapstanLock(True)
                BuCancel.Visible = False
                BuNext.Visible = False
                BuReset.Visible = False
                LogOpen = True
                LaCalibrateInstructions.Text = "Auto Calibrating Tension"
                ' Lets the label repaint before Calibrate1_8 blocks the UI thread for about 20
                ' seconds (8 steps of five 500 ms sleeps).
                Application.DoEvents()
                Calibrate1_8()
                CFLed.CFLedobj.SetReelsToSlack()
                ' Only columns 0, 3 and 8 become stored points; step 3 used drive value 3*14+112 =
                ' 154 and step 8 used 224.
                CFLed.PICUSBobj.SGs0N = SensorLog(0, 0)
                CFLed.PICUSBobj.SGt0N = SensorLog(1, 0)
                CFLed.PICUSBobj.SGs3N = SensorLog(0, 3)
                CFLed.PICUSBobj.SGt3N = SensorLog(1, 3)
                CFLed.PICUSBobj.SGs8N = SensorLog(0, 8)
                CFLed.PICUSBobj.SGt8N = SensorLog(1, 8)
                ' Waits for one USB transfer to begin and then end, then queues the HEF write and
                ' pumps messages while the last sent packet still reads COM_WRITE_HEF1.
                Do
                Loop Until CFLed.PICUSBobj.USBbusy = True
                Do
                Loop Until CFLed.PICUSBobj.USBbusy = False
                CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_HEF1
                Do While CFLed.PICUSBobj.ComPacketLastSent = COM_WRITE_HEF1
                    Application.DoEvents()
                Loop
                TensionCalibrated = True
                CalibrateMode = CAL_DONE

                'Now save the calibration data to the log file
                Try
                    Dim TmpFn As String = DataDir & "\" & "CalData.txt"
                    Dim FileWriter As System.IO.StreamWriter
                    ' Opened in append mode, so each completed calibration adds one line.
                    FileWriter = My.Computer.FileSystem.OpenTextFileWriter(TmpFn, True)
                    Dim TmpStr As String = ""
                    For ct = 0 To 8
                        TmpStr = TmpStr & "," & SensorLog(0, ct).ToString
                    Next
                    For ct = 0 To 8
                        TmpStr = TmpStr & "," & SensorLog(1, ct).ToString
                    Next
                    TmpStr = TmpStr & "," & CFLed.PICUSBobj.SGs0Ncal.ToString
                    TmpStr = TmpStr & "," & CFLed.PICUSBobj.SGs3Ncal.ToString
                    TmpStr = TmpStr & "," & CFLed.PICUSBobj.SGs8Ncal.ToString
                    TmpStr = TmpStr & "," & CFLed.PICUSBobj.SGt0Ncal.ToString
                    TmpStr = TmpStr & "," & CFLed.PICUSBobj.SGt3Ncal.ToString
                    TmpStr = TmpStr & "," & CFLed.PICUSBobj.SGt8Ncal.ToString
                    TmpStr = TmpStr & "," & CFLed.PICUSBobj.SuTrim.ToString
                    TmpStr = TmpStr & "," & CFLed.PICUSBobj.TuTrim.ToString
                    ' Prefixes a yyyyMMdd_HHmmss stamp. The line then holds 9 supply readings, 9
                    ' takeup readings, the six Ncal values and the two trims, each preceded by a
                    ' comma.
                    TmpStr = Year(Now).ToString & Month(Now).ToString("00") & Microsoft.VisualBasic.Day(Now).ToString("00") & "_" & Microsoft.VisualBasic.DateAndTime.Hour(Now).ToString("00") & Minute(Now).ToString("00") & Microsoft.VisualBasic.DateAndTime.Second(Now).ToString("00") & TmpStr
                    FileWriter.WriteLine(TmpStr)
                    FileWriter.Close()
                    FileWriter.Dispose()
                Catch ex As Exception
                    ' A write failure only warns; the values already sent to the controller and
                    ' TensionCalibrated stay set.
                    MsgBox("Unable to write to calibration file. Check not open with another application.", MsgBoxStyle.OkOnly, "File write error")
                End Try

                ' Mirrors the Ncal values onto labels of the main form.
                CFLed.LaSGs0.Text = CFLed.PICUSBobj.SGs0Ncal.ToString
                CFLed.LaSGs300.Text = CFLed.PICUSBobj.SGs3Ncal.ToString
                CFLed.LaSGs800.Text = CFLed.PICUSBobj.SGs8Ncal.ToString
                CFLed.LaSGt0.Text = CFLed.PICUSBobj.SGt0Ncal.ToString
                CFLed.LaSGt300.Text = CFLed.PICUSBobj.SGt3Ncal.ToString
                CFLed.LaSGt800.Text = CFLed.PICUSBobj.SGt8Ncal.ToString

                Pb8N.Visible = False
                Pb8N.Value = 1

                ' Closing runs FrmCalibrate_FormClosing, which releases the capstan, slackens the
                ' reels and re-enables the main form's update timer.
                Me.Close()
        End Select
    End Sub
    Private Sub FrmCalibrate_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        LaCalibrateInstructions.Text = "Remove all film from the scanner and click Next when done."
        CalibrateMode = CAL_START
        CFLed.CFLedobj.SetCapstanLock(False)
        CFLed.CFLedobj.SetReelsToSlack()
        BuCancel.Visible = True
        BuNext.Visible = True
        BuReset.Enabled = True
        BuReset.Visible = True
        VsTakeupTrim.Visible = False
        VsSupplyTrim.Visible = False
        LaTuTrim.Visible = False
        LaSuTrim.Visible = False
        ' Shared value set to 8, the same number of steps Calibrate1_8 runs.
        CAL_MAX = 8
        CtrlDown = False
        ' 164 is the compact height; Ctrl plus double-click switches between this and 224.
        Me.Height = 164
        TensionCalibrateMode = True
    End Sub
    ''' <summary>
    ''' Runs on Cancel and on normal completion alike, so the hardware setup is undone and the mode
    ''' flags are cleared either way.
    ''' </summary>
    Private Sub FrmCalibrate_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        LogOpen = False
        CFLed.CFLedobj.SetReelsToSlack()
        CFLed.CFLedobj.SetCapstanLock(False)
        Timer1.Enabled = False
        CalibrateMode = CAL_OFF
        CFLed.CFLedobj.FormUpdateTimer.Enabled = True
        VsTakeupTrim.Visible = False
        VsSupplyTrim.Visible = False
        LaTuTrim.Visible = False
        LaSuTrim.Visible = False
        TensionCalibrateMode = False
    End Sub

    ''' <summary>
    ''' Steps the drive value from 126 to 224 in increments of 14. After each step it records both
    ''' sensors into columns 1 to 8 and advances the progress bar to match.
    ''' </summary>
    Private Sub Calibrate1_8()
        'Auto calibration code, runs tension reel test for different values
        Pb8N.Value = 1
        Pb8N.Visible = True

        For ct = 1 To 8
            Pb8N.Value = ct
            tensionrattler(ct * 14 + 112)
            SensorLog(0, ct) = CFLed.PICUSBobj.SGsTorqueNow
            SensorLog(1, ct) = CFLed.PICUSBobj.SGtTorqueNow
        Next
    End Sub

    ''' <summary>
    ''' Alternates the two drive values by ±16, then by ±8, around n, and finally sets both to n.
    ''' For n = 126 the pairs are (110,142), (142,110), (118,134), (134,118), (126,126). Each
    ''' setting waits 500 ms, 2.5 s in all, and the caller reads the sensors only after the final
    ''' equal setting. Callers pass at least 126, so n - 16 stays positive for the UInt32 argument.
    ''' </summary>
    Private Sub tensionrattler(ByVal n As UInt32)
        CFLed.CFLedobj.SetReelsToXNtest(n - &H10, n + &H10)
        System.Threading.Thread.Sleep(500)
        CFLed.CFLedobj.SetReelsToXNtest(n + &H10, n - &H10)
        System.Threading.Thread.Sleep(500)
        CFLed.CFLedobj.SetReelsToXNtest(n - &H8, n + &H8)
        System.Threading.Thread.Sleep(500)
        CFLed.CFLedobj.SetReelsToXNtest(n + &H8, n - &H8)
        System.Threading.Thread.Sleep(500)
        CFLed.CFLedobj.SetReelsToXNtest(n, n)
        System.Threading.Thread.Sleep(500)
    End Sub

    Private Sub BuCancel_Click(sender As Object, e As EventArgs) Handles BuCancel.Click
        Me.Close()
    End Sub

    Private Sub BuReset_Click(sender As Object, e As EventArgs) Handles BuReset.Click
        ' On OK, all six stored points become 65535 and are sent with the same wait-and-write
        ' sequence used after a completed calibration.
        If MsgBox("Click OK to clear previously saved values", MsgBoxStyle.OkCancel, "Calibration Reset") = MsgBoxResult.Ok Then
            VsSupplyTrim.Value = VsTakeupTrim.Maximum
            VsTakeupTrim.Value = VsSupplyTrim.Maximum
            TensionCalibrated = False
            'Reset tension sensors to max value
            CFLed.PICUSBobj.SGs0N = 65535
            CFLed.PICUSBobj.SGs3N = 65535
            CFLed.PICUSBobj.SGs8N = 65535
            CFLed.PICUSBobj.SGt0N = 65535
            CFLed.PICUSBobj.SGt3N = 65535
            CFLed.PICUSBobj.SGt8N = 65535
            'Transmit the calibration values to the controller
            Do
            Loop Until CFLed.PICUSBobj.USBbusy = True
            Do
            Loop Until CFLed.PICUSBobj.USBbusy = False
            CFLed.PICUSBobj.ComPacketTypeToSend = COM_WRITE_HEF1
            Do While CFLed.PICUSBobj.ComPacketLastSent = COM_WRITE_HEF1
                Application.DoEvents()
            Loop
            MsgBox("Tension calibration values reset. Please now follow the calibration process")
        End If
        ' Disabled whether or not the user confirmed, so Reset is offered once per opening of the
        ' form.
        BuReset.Enabled = False
    End Sub

    Private Sub VsTakeupTrim_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles VsTakeupTrim.Scroll
        ' Each scroll position is worth 4 trim units: value 8 gives 0 and value 0 gives 32. The
        ' label shows the reel value plus 16 minus that offset, e.g. 126 + 16 - 32 = 110 at value
        ' 8.
        CFLed.PICUSBobj.TuTrim = 32 - VsTakeupTrim.Value * 4
        LaTuTrim.Text = (CFLed.PICUSBobj.TakeUpReelValue + &H10 - (VsTakeupTrim.Value * 4)).ToString
    End Sub

    Private Sub VsSupplyTrim_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles VsSupplyTrim.Scroll
        ' Same mapping as the takeup trim, applied to the supply reel.
        CFLed.PICUSBobj.SuTrim = 32 - VsSupplyTrim.Value * 4
        LaSuTrim.Text = (CFLed.PICUSBobj.SupplyReelValue + &H10 - (VsSupplyTrim.Value * 4)).ToString
    End Sub

    Private Sub HsTakeup_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles HsTakeup.Scroll
        ' Sets the takeup drive value directly; this also changes the base shown by the takeup
        ' trim label.
        CFLed.PICUSBobj.TakeUpReelValue = HsTakeup.Value
        LaTakeup.Text = HsTakeup.Value.ToString
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        CFLed.PICUSBobj.TakeupReelDirectionCW = CheckBox1.Checked
    End Sub

    Private Sub HsSupply_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles HsSupply.Scroll
        CFLed.PICUSBobj.SupplyReelValue = HsSupply.Value
        LaSupply.Text = HsSupply.Value.ToString
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        CFLed.PICUSBobj.SupplyReelDirectionCW = CheckBox2.Checked
    End Sub

    Private Sub FrmCalibrate_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown

        ' Any other key clears the flag, so only Ctrl on its own arms the toggle.
        If e.KeyCode = Keys.ControlKey Then
            CtrlDown = True
        Else
            CtrlDown = False
        End If
    End Sub

    Private Sub FrmCalibrate_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        CtrlDown = False
    End Sub

    Private Sub FrmCalibrate_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DoubleClick
        ' Acts only with Ctrl held, then switches between the compact height 164 set on load and
        ' 224.
        If Not CtrlDown = True Then Exit Sub
        If Me.Height = 164 Then
            Me.Height = 224
        Else
            Me.Height = 164
        End If

    End Sub
End Class
