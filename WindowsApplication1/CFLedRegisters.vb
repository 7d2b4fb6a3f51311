''' <summary>
''' Drives a film transport's capstan and two reel motors through CFLed.PICUSBobj as a state machine
''' held in m_TransportState. The public *_Click methods change state and send the first motor
''' commands. FormUpdateTimer then calls CheckMotorStates, which regulates both reel tensions
''' against strain readings once MotorStatePhase has counted up to 10, moves pending states into
''' play when both reels are in band, and stops on low, excessive or jammed tension. Targets become
''' raw readings through piecewise-linear slopes built from the device's 0, 3 and 8 calibration
''' points on the first tick after attach. The helpers that command reels or capstan reset
''' MotorStatePhase, so each regulation pass waits a full count after the last command.
''' </summary>
Public Class CFLedRegisters


    ''' <summary>
    ''' Runs every 30 ms once enabled and is the only caller of CheckMotorStates; GetPlaySpeed also
    ''' returns MIN_PWM while it is disabled.
    ''' </summary>
    Public WithEvents FormUpdateTimer As New Timer
    Public WithEvents TiTensionAbort As New Timer
    Public WithEvents TimRewind As New Timer
    ''' <summary>
    ''' Used only by DelayWait; its Tick handler switches it off, which ends the wait loop.
    ''' </summary>
    Private WithEvents DelayTimer As New Timer
   
    Private FormShown As Boolean = False
    Private Const SLACK = 0
    Private Const NOSLACK = 1
    Private Const TENSIONED = 2
    Private TensionState As Integer = SLACK
    ''' <summary>
    ''' Base reel targets on the 0–8 scale of the calibration points; TensionAdjust can shift the
    ''' working target to anywhere from 1 to 7.
    ''' </summary>
    Private mSupplyTorqueSetPoint As Single = 3.5
    Private mTakeupTorqueSetPoint As Single = 3.5
    Private mTensionAdjustActive As Boolean = False
    ''' <summary>
    ''' 10 is the neutral setting: CheckSupTension and CheckTakTension change the setpoint only when
    ''' this differs from CALIBRATE_10N.
    ''' </summary>
    Private mTensionAdjust As Integer = CALIBRATE_10N
    Private m_SupplyTargetTorque As Single = 3.5
    Private m_TakeupTargetTorque As Single = 3.5
    ' Transport States
    Private Const STOPPED = 0
    Private Const PAUSED = 1
    Private Const PAUSED_TENSION_PENDING = 2
    Private Const FWDPLAY_TENSION_PENDING = 3
    Private Const REVPLAY_TENSION_PENDING = 4
    Private Const FWDPLAY = 5
    Private Const REVPLAY = 6
    Private Const FASTREWIND = 7
    Private Const FASTFORWARD = 8
    ''' <summary>
    ''' CALIBRATE_10N is also the count MotorStatePhase must reach before a regulation pass and the
    ''' neutral value of mTensionAdjust.
    ''' </summary>
    Private Const CALIBRATE_1N = 9
    Private Const CALIBRATE_10N = 10
    Private m_TransportState As Integer = 0
    ''' <summary>
    ''' Results of CheckFastWindTensionState; each one picks a branch in the fast-wind cases of
    ''' CheckMotorStates.
    ''' </summary>
    Private Const FW_OK = 1
    Private Const FW_GATE = 2
    Private Const FW_SLACK = 3
    Private Const FW_OVER = 4
    Private Const FW_TRIP = 5
    ''' <summary>
    ''' Cleared when a fast wind starts and set by the first OK or over-tension check, so slack at
    ''' the start of a wind is tolerated until tension has once been seen.
    ''' </summary>
    Private SlackDetectEnable As Boolean = False
    Private mFastWindTensionCheck As Boolean = False
    Private m_AllowR2R As Boolean = False
    ''' <summary>
    ''' Reel value driven during fast wind; values up to 150 keep the wind below the threshold where
    ''' tension checks run.
    ''' </summary>
    Private mWindValue As Integer = 140
    Private mTensionPending As Boolean = False
    Private m_SupplyAB As Boolean = True
    Private m_TakeUpAB As Boolean = True
    Private m_SupplyReelDirectionCW As Boolean = False
    Private m_TakeupReelDirectionCW As Boolean = True
    Private m_CapstanDirectionFWD As Boolean = True
    Private m_CapstanStartStop As Boolean = False
    Private m_SupplyReelValue As Integer = 0
    Private m_TakeUpReelValue As Integer = 0
    ''' <summary>
    ''' Clamp bounds for the capstan PWM in GetPlaySpeed; MIN_PWM is also the speed the capstan is
    ''' held at while locked.
    ''' </summary>
    Private Const MIN_PWM As Integer = 6881
    Private Const MAX_PWM As Integer = 58327
    Private RampFactor As Single = 0.009663899
    ''' <summary>
    ''' Tick counter for CheckMotorStates: it counts 0 to 10 on idle ticks, and the eleventh tick
    ''' runs the state logic and resets it, about 330 ms at the 30 ms interval.
    ''' </summary>
    Private MotorStatePhase As Integer = 0
    Private m_LastError As String = "No error"
    Private m_RequestedFPS As Integer = 18
    ''' <summary>
    ''' Play speed saved by Stop_Click before the capstan lock overwrites SetPWM; it sets the length
    ''' of the stop ramp wait.
    ''' </summary>
    Private m_SetPWM As Integer = MIN_PWM + 1
    Private m_PWMCommand As Byte = 0
    Private m_SetTransportButtonStatesToStop As Boolean
    Private m_Check_FW_Slack As Boolean = True
    Private m_FastSliderMoving As Boolean = False

    Public Sub New()

        ' All three timers are created stopped; FormUpdateTimer has to be enabled from outside
        ' before any regulation happens.
        FormUpdateTimer.Enabled = False
        FormUpdateTimer.Interval = 30
        TiTensionAbort.Enabled = False
        TiTensionAbort.Interval = 1800000 ' 30 minutes
        TimRewind.Enabled = False
        TimRewind.Interval = 300

    End Sub

    Private Sub FormUpdateTimer_Tick(sender As Object, e As EventArgs) Handles FormUpdateTimer.Tick

        ' Nothing runs unless the device is attached; tension regulation starts only after the
        ' calibration slopes have been built on an earlier tick.
        If CFLed.PICUSBobj.AttachedState = True Then
            If TensionCalibrated = True Then
                CheckMotorStates()
            Else

                If CFLed.PICUSBobj.BootLoaderState = False Then
                    ' When SGs0Ncal reads 65535 the timer is stopped and the user asked to
                    ' calibrate, so the message shows once instead of every tick.
                    If CFLed.PICUSBobj.SGs0Ncal = 65535 Then
                        FormUpdateTimer.Enabled = False
                        MsgBox("Please calibrate scanner", , "Scanner not calibrated")
                    Else
                        ' Spins on the UI thread until a busy period on the device starts and then
                        ' ends, so the calibration values are read after a complete transfer.
                        Do While Not CFLed.PICUSBobj.USBbusy
                        Loop
                        Do While CFLed.PICUSBobj.USBbusy
                        Loop
                        Try
                            ' Slopes per unit of tension between the calibration points, e.g.
                            ' SGs0Ncal 1000, SGs3Ncal 1600 and SGs8Ncal 2400 give GFs0 = 200 for
                            ' 0–3 and GFs1 = 160 for 3–8.
                            GFs0 = (CFLed.PICUSBobj.SGs3Ncal - CFLed.PICUSBobj.SGs0Ncal) / 3
                            GFs1 = (CFLed.PICUSBobj.SGs8Ncal - CFLed.PICUSBobj.SGs3Ncal) / 5
                            GFt0 = (CFLed.PICUSBobj.SGt3Ncal - CFLed.PICUSBobj.SGt0Ncal) / 3
                            GFt1 = (CFLed.PICUSBobj.SGt8Ncal - CFLed.PICUSBobj.SGt3Ncal) / 5
                            TensionCalibrated = True
                            CFLed.LaSGs0.Text = CFLed.PICUSBobj.SGs0Ncal.ToString
                            CFLed.LaSGs300.Text = CFLed.PICUSBobj.SGs3Ncal.ToString
                            CFLed.LaSGs800.Text = CFLed.PICUSBobj.SGs8Ncal.ToString
                            CFLed.LaSGt0.Text = CFLed.PICUSBobj.SGt0Ncal.ToString
                            CFLed.LaSGt300.Text = CFLed.PICUSBobj.SGt3Ncal.ToString
                            CFLed.LaSGt800.Text = CFLed.PICUSBobj.SGt8Ncal.ToString
                        Catch ex As Exception
                            ' Any failure while reading the calibration leaves tension
                            ' uncalibrated and stops the timer, so the user has to recalibrate and
                            ' restart it.
                            TensionCalibrated = False
                            FormUpdateTimer.Enabled = False
                            MsgBox("Please calibrate scanner", , "Scanner not calibrated")
                        End Try
                    End If
                End If



            End If
        Else
        End If

    End Sub

#Region "Private Motor Control "

    ''' <summary>
    ''' Runs only while CalibrateMode is 0 and on the tick where MotorStatePhase has reached 10;
    ''' each state either regulates tension, advances to the next state, or falls back to STOPPED.
    ''' </summary>
    Private Sub CheckMotorStates()
        If CalibrateMode = 0 Then
            If MotorStatePhase = CALIBRATE_10N Then
                MotorStatePhase = 0
                Select Case m_TransportState

                    ' Repeated on every pass while stopped, so the capstan stays released, the
                    ' reels slack and the buttons enabled whatever changed them.
                    Case STOPPED
                        SetCapstanLock(False)
                        SetReelsToSlack()
                        m_SetTransportButtonStatesToStop = True
                        EnableAllButtonsNotFastSlider()

                    ' In pause the capstan stays locked while both reels keep being regulated
                    ' toward their targets.
                    Case PAUSED
                        CheckSupTension()
                        CheckTakTension()

                    Case PAUSED_TENSION_PENDING
                        ' Each Check*Tension call clears mTensionPending only when its reel is
                        ' inside the 2% band, so the flag is set again before each call. supplyPending
                        ' holds the supply result, and the state advances only when both reels
                        ' were in band on the same pass. While pending, the step size is 16
                        ' instead of 4.
                        mTensionPending = True
                        CheckSupTension()
                        Dim supplyPending As Boolean = mTensionPending
                        mTensionPending = True
                        CheckTakTension()
                        If Not mTensionPending And Not supplyPending Then
                            m_TransportState = PAUSED
                        End If

                    ' When both reels are in band on the same pass the capstan is set forward at
                    ' the requested play speed and the state becomes FWDPLAY; otherwise the next
                    ' pass tries again with the larger step.
                    Case FWDPLAY_TENSION_PENDING
                        mTensionPending = True
                        CheckSupTension()
                        Dim supplyPending As Boolean = mTensionPending
                        mTensionPending = True
                        CheckTakTension()
                        If Not mTensionPending And Not supplyPending Then
                            CFLed.PICUSBobj.CapstanDirectionFWD = True
                            CFLed.PICUSBobj.SetPWM = GetPlaySpeed(m_RequestedFPS)
                            m_TransportState = FWDPLAY
                            CFLed.PICUSBobj.MotorUpdateFlags = 2
                        End If

                    Case REVPLAY_TENSION_PENDING
                        mTensionPending = True
                        CheckSupTension()
                        Dim supplyPending As Boolean = mTensionPending
                        mTensionPending = True
                        CheckTakTension()
                        If Not mTensionPending And Not supplyPending Then
                            CFLed.PICUSBobj.CapstanDirectionFWD = False
                            CFLed.PICUSBobj.SetPWM = GetPlaySpeed(m_RequestedFPS)
                            m_TransportState = REVPLAY
                            CFLed.PICUSBobj.MotorUpdateFlags = 2
                        End If

                    ' During play the reels keep being regulated, and a change to RequestedFPS or
                    ' the trim is sent to the capstan only when the computed PWM differs from the
                    ' current one.
                    Case FWDPLAY
                        CheckSupTension()
                        CheckTakTension()
                        If CheckPlayTension() Then
                            Dim requiredspeed As Integer = GetPlaySpeed(m_RequestedFPS)
                            If CFLed.PICUSBobj.SetPWM <> requiredspeed Then
                                CFLed.PICUSBobj.SetPWM = requiredspeed
                                CFLed.PICUSBobj.MotorUpdateFlags = 2
                            End If
                        Else
                            ' Take-up tension below 0.4 is taken as lost film, so the transport
                            ' drops to STOPPED at once, without the ramp that Stop_Click uses.
                            SetReelsToSlack()
                            CFLed.PICUSBobj.SetPWM = MIN_PWM
                            SetCapstanLock(False)
                            CFLed.DeselectAllTransportButtons()
                            CFLed.ObStop.ShowSelectedState = True
                            m_SetTransportButtonStatesToStop = True
                            m_TransportState = STOPPED
                        End If

                    Case REVPLAY
                        CheckSupTension()
                        CheckTakTension()
                        If CheckPlayTension() Then
                            Dim requiredspeed As Integer = GetPlaySpeed(m_RequestedFPS)
                            If CFLed.PICUSBobj.SetPWM <> requiredspeed Then
                                CFLed.PICUSBobj.SetPWM = requiredspeed
                                CFLed.PICUSBobj.MotorUpdateFlags = 2
                            End If
                        Else
                            SetReelsToSlack()
                            CFLed.PICUSBobj.SetPWM = MIN_PWM
                            SetCapstanLock(False)
                            CFLed.DeselectAllTransportButtons()
                            CFLed.ObStop.ShowSelectedState = True
                            m_SetTransportButtonStatesToStop = True
                            m_TransportState = STOPPED
                        End If

                    ' Rewind drives the supply reel; FASTFORWARD below mirrors this with the reels
                    ' swapped.
                    Case FASTREWIND

                        ' With reel-to-reel allowed no tension is checked and the supply reel is
                        ' simply held at the wind value.
                        If m_AllowR2R Then
                            CFLed.PICUSBobj.SupplyReelValue = mWindValue
                            MotorUpdateFlags = 2
                        Else

                            ' Checks start only once the reel value is above 150, above the
                            ' 130/140 start values from SetReelsTo1_2Ntension; until then the reel
                            ' is raised straight to the wind value.
                            If CFLed.PICUSBobj.SupplyReelValue > 150 Then
                                Select Case CheckFastWindTensionState()
                                    Case FW_OK
                                        CFLed.PICUSBobj.SupplyReelValue = mWindValue
                                        MotorUpdateFlags = 2

                                    ' Slack stops the wind only after SlackDetectEnable has been
                                    ' set by an earlier OK or over-tension result; before that the
                                    ' wind continues.
                                    Case FW_SLACK
                                        If SlackDetectEnable Then
                                            StopWind()
                                            TimedMsgBox.ShowDialog()
                                        Else
                                            CFLed.PICUSBobj.SupplyReelValue = mWindValue
                                            MotorUpdateFlags = 2
                                        End If

                                    Case FW_GATE
                                        StopWind()
                                        ShowMsg("Film loaded through the gate?", "Stop Error")

                                    Case FW_TRIP
                                        StopWind()
                                        ShowMsg("Film jammed?", "Stop Error")

                                    ' Over-tension lowers a wind value above 600 to 600 and sets
                                    ' the other reel to 110; at 600 or below nothing is changed
                                    ' this pass.
                                    Case FW_OVER
                                        If mWindValue > 600 Then
                                            mWindValue = 600
                                            Application.DoEvents()
                                            CFLed.PICUSBobj.SupplyReelValue = mWindValue
                                            MotorUpdateFlags = 2
                                            CFLed.PICUSBobj.TakeUpReelValue = 110
                                            MotorUpdateFlags = 2
                                            Application.DoEvents()
                                        End If

                                End Select
                            Else
                                CFLed.PICUSBobj.SupplyReelValue = mWindValue
                                MotorUpdateFlags = 2
                            End If
                        End If

                    ' Same handling as FASTREWIND with the take-up reel driven and the supply reel
                    ' used as the counter reel on over-tension.
                    Case FASTFORWARD

                        If m_AllowR2R Then
                            CFLed.PICUSBobj.TakeUpReelValue = mWindValue
                            MotorUpdateFlags = 2
                        Else

                            If CFLed.PICUSBobj.TakeUpReelValue > 150 Then
                                Select Case CheckFastWindTensionState()
                                    Case FW_OK
                                        CFLed.PICUSBobj.TakeUpReelValue = mWindValue
                                        MotorUpdateFlags = 2

                                    Case FW_SLACK
                                        If SlackDetectEnable Then
                                            StopWind()
                                            TimedMsgBox.ShowDialog()
                                        Else
                                            CFLed.PICUSBobj.TakeUpReelValue = mWindValue
                                            MotorUpdateFlags = 2
                                        End If

                                    Case FW_GATE
                                        StopWind()
                                        ShowMsg("Film loaded through the gate?", "Stop Error")

                                    Case FW_TRIP
                                        StopWind()
                                        ShowMsg("Film jammed?", "Stop Error")

                                    Case FW_OVER
                                        If mWindValue > 600 Then
                                            mWindValue = 600
                                            Application.DoEvents()
                                            CFLed.PICUSBobj.TakeUpReelValue = mWindValue
                                            MotorUpdateFlags = 2
                                            CFLed.PICUSBobj.SupplyReelValue = 110
                                            MotorUpdateFlags = 2
                                            Application.DoEvents()
                                        End If

                                End Select
                            Else
                                CFLed.PICUSBobj.TakeUpReelValue = mWindValue
                                MotorUpdateFlags = 2
                            End If
                        End If
                End Select
            Else
                ' Idle tick: only counting, no state logic.
                MotorStatePhase += 1
            End If
            ' The device receives the current transport state on every tick while CalibrateMode is
            ' 0, counting ticks included.
            CFLed.PICUSBobj.TransportState = m_TransportState
        End If
    End Sub

    ''' <summary>
    ''' Stop used by the fast-wind checks: it also selects the Stop button and sets the stop-state
    ''' flag, which Stop_Click does not.
    ''' </summary>
    Private Sub StopWind()
        CFLed.DeselectAllTransportButtons()
        CFLed.ObStop.ShowSelectedState = True
        m_SetTransportButtonStatesToStop = True
        SetReelsToSlack()
        m_TransportState = STOPPED
    End Sub

    ''' <summary>
    ''' Clears TopMost on Camviewer while the message box is up so the box is not hidden behind it,
    ''' then restores the earlier value.
    ''' </summary>
    Private Sub ShowMsg(msg As String, caption As String)
        Dim top As Boolean = CFLed.Camviewer.TopMost
        CFLed.Camviewer.TopMost = False
        MsgBox(msg, , caption)
        CFLed.Camviewer.TopMost = top
    End Sub

    ''' <summary>
    ''' Regulates the supply reel: computes the adjusted target, converts it to a raw strain
    ''' reading, and steps the reel value up or down until the reading is within 2% of it; only an
    ''' in-band result clears mTensionPending.
    ''' </summary>
    Private Sub CheckSupTension()
        Dim test_target = mSupplyTorqueSetPoint
        ' The adjustment runs linearly from 1 at TensionAdjust 0 to 7 at 20; e.g. setpoint 3.5
        ' with adjust 5 gives 3.5 − 5 × 0.25 = 2.25, and adjust 15 gives 3.5 + 5 × 0.35 = 5.25.
        If mTensionAdjustActive Then
            If mTensionAdjust < CALIBRATE_10N Then
                test_target -= (CALIBRATE_10N - mTensionAdjust) * ((mSupplyTorqueSetPoint - 1) / 10)
                If test_target < 1 Then
                    test_target = 1
                End If
            Else
                test_target += (mTensionAdjust - CALIBRATE_10N) * ((7 - mSupplyTorqueSetPoint) / 10)
                If test_target > 7 Then
                    test_target = 7
                End If
            End If
        End If
        m_SupplyTargetTorque = test_target
        ' Target to raw reading with the calibration slopes, e.g. GFs0 200 and SGs0Ncal 1000 give
        ' 200 × 2.25 + 1000 = 1450; with GFs1 160 and SGs3Ncal 1600, 5.25 gives 160 × 2.25 + 1600
        ' = 1960.
        Dim required As Integer
        If test_target < 3 Then
            required = CInt(GFs0 * test_target + CFLed.PICUSBobj.SGs0Ncal)
        Else
            required = CInt(GFs1 * (test_target - 3) + CFLed.PICUSBobj.SGs3Ncal)
        End If
        CFLed.LaSupTorque.Text = required.ToString
        ' Inverse of the mapping above, from a raw reading to tension: 1450 gives (1450 − 1000) /
        ' 200 = 2.25 and 2000 gives (2000 − 1600) / 160 + 3 = 5.5.
        Dim tesion2 As Single = CFLed.PICUSBobj.SGsTorqueNow
        If tesion2 < (CFLed.PICUSBobj.SGs3Ncal) Then
            tesion2 = (tesion2 - CFLed.PICUSBobj.SGs0Ncal) / GFs0
        Else
            tesion2 = ((tesion2 - CFLed.PICUSBobj.SGs3Ncal) / GFs1) + 3
        End If
        ' Above 9.5 the transport is stopped through Stop_Click and no step is taken on this pass.
        If tesion2 > 9.5 Then
            Stop_Click()
            Return
        End If
        ' While a state is pending, the upward step is 16 instead of 4, and the downward step 4
        ' instead of 1, because decreases use a quarter of the step.
        Dim STEP_SIZE As Integer = 4
        If mTensionPending Then
            STEP_SIZE = 16
        End If
        CFLed.LaSupTorque.BackColor = Color.Red
        Dim currentTorque As Integer = CFLed.PICUSBobj.SGsTorqueNow
        ' A band of ±2% of the required reading, e.g. 1450 gives CInt(29.0) = 29, so any reading
        ' from 1421 to 1479 counts as in band and leaves the reel value unchanged.
        If currentTorque < required - CInt(required * 0.02) Then
            ' The value rises only while below 700 − step, so with step 4 the highest value
            ' reached is 699.
            If CFLed.PICUSBobj.SupplyReelValue < 700 - STEP_SIZE Then
                CFLed.PICUSBobj.SupplyReelValue += STEP_SIZE
                MotorUpdateFlags = 2
                MotorStatePhase = 0
            End If
        ElseIf currentTorque > required + CInt(required * 0.02) Then
            ' Decreases stop while the value is at or below REEL_MIN_ON plus the step, so this
            ' reel stays above REEL_MIN_ON.
            If CFLed.PICUSBobj.SupplyReelValue > REEL_MIN_ON + STEP_SIZE \ 4 Then
                CFLed.PICUSBobj.SupplyReelValue -= STEP_SIZE \ 4
                MotorUpdateFlags = 2
                MotorStatePhase = 0
            End If
        Else
            mTensionPending = False
            CFLed.LaSupTorque.BackColor = Color.Green
        End If
    End Sub


    ''' <summary>
    ''' Same regulation as CheckSupTension for the take-up reel, with the take-up calibration points
    ''' and slopes.
    ''' </summary>
    Private Sub CheckTakTension()
        Dim test_target = mTakeupTorqueSetPoint
        If mTensionAdjustActive Then
            If mTensionAdjust < CALIBRATE_10N Then
                test_target -= (CALIBRATE_10N - mTensionAdjust) * ((mTakeupTorqueSetPoint - 1) / 10)
                If test_target < 1 Then
                    test_target = 1
                End If
            Else
                test_target += (mTensionAdjust - CALIBRATE_10N) * ((7 - mTakeupTorqueSetPoint) / 10)
                If test_target > 7 Then
                    test_target = 7
                End If
            End If
        End If
        m_TakeupTargetTorque = test_target
        Dim required As Integer
        If test_target < 3 Then
            required = CInt(GFt0 * test_target + CFLed.PICUSBobj.SGt0Ncal)
        Else
            required = CInt(GFt1 * (test_target - 3) + CFLed.PICUSBobj.SGt3Ncal)
        End If
        CFLed.LaTakTorque.Text = required.ToString
        Dim tesion2 As Single = CFLed.PICUSBobj.SGtTorqueNow
        If tesion2 < (CFLed.PICUSBobj.SGt3Ncal) Then
            tesion2 = (tesion2 - CFLed.PICUSBobj.SGt0Ncal) / GFt0
        Else
            tesion2 = ((tesion2 - CFLed.PICUSBobj.SGt3Ncal) / GFt1) + 3
        End If
        If tesion2 > 9.5 Then
            Stop_Click()
            Return
        End If
        Dim STEP_SIZE As Integer = 4
        If mTensionPending Then
            STEP_SIZE = 16
        End If
        CFLed.LaTakTorque.BackColor = Color.Red
        Dim currentTorque As Integer = CFLed.PICUSBobj.SGtTorqueNow
        If currentTorque < required - CInt(required * 0.02) Then
            If CFLed.PICUSBobj.TakeUpReelValue < 700 - STEP_SIZE Then
                CFLed.PICUSBobj.TakeUpReelValue += STEP_SIZE
                MotorUpdateFlags = 2
                MotorStatePhase = 0
            End If
        ElseIf currentTorque > required + CInt(required * 0.02) Then
            ' Unlike the supply check this uses >=, so the take-up value can be lowered to exactly
            ' REEL_MIN_ON.
            If CFLed.PICUSBobj.TakeUpReelValue >= REEL_MIN_ON + STEP_SIZE \ 4 Then
                CFLed.PICUSBobj.TakeUpReelValue -= STEP_SIZE \ 4
                MotorUpdateFlags = 2
                MotorStatePhase = 0
            End If
        Else
            mTensionPending = False
            CFLed.LaTakTorque.BackColor = Color.Green
        End If
    End Sub

    ''' <summary>
    ''' Classifies tension during a fast wind: any take-up tension of 1 or more means film through
    ''' the gate; otherwise supply tension below 1 is slack, 5 to 9.5 is over, above 9.5 is a trip,
    ''' and anything else is OK.
    ''' </summary>
    Private Function CheckFastWindTensionState() As Int32

        Dim tesion2 As Single = CFLed.PICUSBobj.SGtTorqueNow
        If tesion2 < (CFLed.PICUSBobj.SGt3Ncal) Then
            tesion2 = (tesion2 - CFLed.PICUSBobj.SGt0Ncal) / GFt0
        Else
            tesion2 = ((tesion2 - CFLed.PICUSBobj.SGt3Ncal) / GFt1) + 3
        End If

        ' Checked before the supply reel, so gate tension wins over every supply result.
        If tesion2 >= 1.0 Then
            Return FW_GATE
        End If

        Dim tesion As Single = CFLed.PICUSBobj.SGsTorqueNow
        If tesion < (CFLed.PICUSBobj.SGs3Ncal) Then
            tesion = (tesion - CFLed.PICUSBobj.SGs0Ncal) / GFs0
        Else
            tesion = ((tesion - CFLed.PICUSBobj.SGs3Ncal) / GFs1) + 3
        End If

        ' The ranges are tested in order; the 5.0 To 9.5 range includes both ends, so exactly 9.5
        ' is over-tension rather than a trip.
        Select Case tesion
            Case Is < 1
                Return FW_SLACK
            Case 5.0 To 9.5
                SlackDetectEnable = True
                Return FW_OVER
            Case Is > 9.5
                ' While the fast slider is moving, tension above 9.5 is treated as over-tension,
                ' which lowers the speed instead of stopping.
                If m_FastSliderMoving Then
                    SlackDetectEnable = True
                    Return FW_OVER
                End If
                Return FW_TRIP
            Case Else
                SlackDetectEnable = True
                Return FW_OK
        End Select

    End Function

    ''' <summary>
    ''' Play is allowed while take-up tension is 0.4 or more; the supply reel is not checked here.
    ''' </summary>
    Private Function CheckPlayTension() As Boolean

        Dim fwok As Boolean = True

        Dim tesion2 As Single = CFLed.PICUSBobj.SGtTorqueNow
        If tesion2 < (CFLed.PICUSBobj.SGt3Ncal) Then
            tesion2 = (tesion2 - CFLed.PICUSBobj.SGt0Ncal) / GFt0
        Else
            tesion2 = ((tesion2 - CFLed.PICUSBobj.SGt3Ncal) / GFt1) + 3
        End If

        If tesion2 < 0.4 Then
            fwok = False
        End If

        Return fwok
    End Function

    ''' <summary>
    ''' Locking sets the capstan to MIN_PWM and starts it; releasing only clears the start flag and
    ''' leaves the PWM as it was.
    ''' </summary>
    Public Sub SetCapstanLock(LockState As Boolean)
        If LockState Then
            CFLed.PICUSBobj.SetPWM = MIN_PWM
            CFLed.PICUSBobj.CapstanStartStop = True
        Else
            CFLed.PICUSBobj.CapstanStartStop = False
        End If
        CFLed.PICUSBobj.MotorUpdateFlags = 2
        MotorStatePhase = 0
    End Sub

    ''' <summary>
    ''' Waits without blocking the message loop: DoEvents keeps pumping until the DelayTimer tick
    ''' clears Enabled, so other timer ticks and clicks can run during the wait.
    ''' </summary>
    Private Sub DelayWait(period As Integer)
        ' increase/decrease period to tune the delay
        DelayTimer.Interval = period
        DelayTimer.Enabled = True
        Do While DelayTimer.Enabled
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Disabling here is what ends the loop in DelayWait.
    ''' </summary>
    Private Sub StopDelayTimer() Handles DelayTimer.Tick

        DelayTimer.Enabled = False

    End Sub

    ''' <summary>
    ''' Sets the normal reel directions and both reels to REEL_MIN_ON; tension regulation then
    ''' raises them from there.
    ''' </summary>
    Public Sub SetReelsToNoSlack()
        CFLed.PICUSBobj.SupplyReelDirectionCW = False
        CFLed.PICUSBobj.TakeupReelDirectionCW = True
        CFLed.PICUSBobj.SupplyReelValue = REEL_MIN_ON
        CFLed.PICUSBobj.TakeUpReelValue = REEL_MIN_ON
        CFLed.PICUSBobj.MotorUpdateFlags = 2
        MotorStatePhase = 0
    End Sub



    ''' <summary>
    ''' Start values for fast wind: the reel that will be driven gets 140 and the other 130.
    ''' </summary>
    Public Sub SetReelsTo1_2Ntension(fwddir As Boolean)
        ' sreel control CCWls tension
        CFLed.PICUSBobj.SupplyReelDirectionCW = False
        CFLed.PICUSBobj.TakeupReelDirectionCW = True
        If fwddir Then
            CFLed.PICUSBobj.SupplyReelValue = 130
            CFLed.PICUSBobj.TakeUpReelValue = 140
        Else
            CFLed.PICUSBobj.SupplyReelValue = 140
            CFLed.PICUSBobj.TakeUpReelValue = 130
        End If
        CFLed.PICUSBobj.MotorUpdateFlags = 2
        MotorStatePhase = 0
    End Sub

    ''' <summary>
    ''' Sets both reels to the given values with the normal directions.
    ''' </summary>
    Public Sub SetReelsToXNtest(x As UInt32, y As UInt32)
        ' sreel control CCWls tension
        CFLed.PICUSBobj.SupplyReelDirectionCW = False
        CFLed.PICUSBobj.TakeupReelDirectionCW = True
        CFLed.PICUSBobj.SupplyReelValue = x
        CFLed.PICUSBobj.TakeUpReelValue = y
        CFLed.PICUSBobj.MotorUpdateFlags = 2
        MotorStatePhase = 0
    End Sub

    ''' <summary>
    ''' Zero on both reels; directions are left as they were.
    ''' </summary>
    Public Sub SetReelsToSlack()
        CFLed.PICUSBobj.SupplyReelValue = 0
        CFLed.PICUSBobj.TakeUpReelValue = 0
        CFLed.PICUSBobj.MotorUpdateFlags = 2
        MotorStatePhase = 0
    End Sub

    ''' <summary>
    ''' Restores the stop-state buttons and hides the reel-to-reel switch that FastWindSetup shows.
    ''' </summary>
    Private Sub EnableAllButtonsNotFastSlider()

        CFLed.ObPause.Enabled = True
        CFLed.ObFwdPlay.Enabled = True
        CFLed.ObRevPlay.Enabled = True
        CFLed.ObFfwd.Enabled = True
        CFLed.ObFrwd.Enabled = True
        CFLed.FilmReelSupply.Enabled = True
        CFLed.FilmReelTakeup.Enabled = True
        CFLed.LaR2R.Visible = False
        CFLed.OsAllowR2R.Visible = False
    End Sub

    ''' <summary>
    ''' Used when play or pause starts from STOPPED so a fast wind cannot be started during
    ''' tensioned transport.
    ''' </summary>
    Private Sub DisableFastWindandABwindButtons()

        CFLed.ObFfwd.Enabled = False
        CFLed.ObFrwd.Enabled = False
        CFLed.FilmReelSupply.Enabled = False
        CFLed.FilmReelTakeup.Enabled = False

    End Sub

#End Region

#Region "Public Motor Control"

    ''' <summary>
    ''' Stops according to the current state: play ramps the capstan down before the reels pass
    ''' through minimum tension to slack, pause skips the ramp, and fast wind goes straight to
    ''' slack; STOPPED changes nothing.
    ''' </summary>
    Public Sub Stop_Click()
        Select Case m_TransportState

            Case FWDPLAY, FWDPLAY_TENSION_PENDING, REVPLAY, REVPLAY_TENSION_PENDING
                EnableAllButtonsNotFastSlider()
                ' The play speed is kept before the lock sets the capstan PWM to MIN_PWM.
                m_SetPWM = CFLed.PICUSBobj.SetPWM
                SetCapstanLock(True)
                ' The capstan is locked, then the reels wait about m_SetPWM × RampFactor ms. For
                ' MAX_PWM 58327 that is about 564 ms, and before play reaches speed (6881) about
                ' 66 ms. The reels then hold at 126 for 200 ms before going slack.
                DelayWait(Int(m_SetPWM * RampFactor) + 0.5)
                SetReelsToNoSlack()
                DelayWait(200)
                SetReelsToSlack()
                SetCapstanLock(False)
                m_TransportState = STOPPED

            ' The capstan is already locked at MIN_PWM in these states, so no ramp wait is needed.
            Case PAUSED_TENSION_PENDING, PAUSED
                EnableAllButtonsNotFastSlider()
                SetReelsToNoSlack()
                DelayWait(200)
                SetReelsToSlack()
                SetCapstanLock(False)
                m_TransportState = STOPPED

            Case FASTREWIND, FASTFORWARD
                EnableAllButtonsNotFastSlider()
                SetReelsToSlack()
                SetCapstanLock(False)
                m_TransportState = STOPPED

        End Select
        ' The phase restarts so the first pass after the stop waits a full count.
        MotorStatePhase = 0
    End Sub

    ''' <summary>
    ''' From STOPPED the capstan is locked and the reels set to minimum tension for 200 ms, and
    ''' CheckMotorStates then starts play once both are in band; from PAUSED play starts at once.
    ''' </summary>
    Public Sub FwdPlay_Click()
        CFLed.PICUSBobj.CapstanDirectionFWD = True

        Select Case m_TransportState

            Case STOPPED
                DisableFastWindandABwindButtons()
                SetCapstanLock(True)
                SetReelsToNoSlack()
                DelayWait(200)
                m_TransportState = FWDPLAY_TENSION_PENDING

            ' Pending tension carries over: the state only changes target, and CheckMotorStates
            ' finishes the tensioning.
            Case PAUSED_TENSION_PENDING
                m_TransportState = FWDPLAY_TENSION_PENDING

            ' Reels are already tensioned in PAUSED, so the play speed is set directly.
            Case PAUSED
                CFLed.PICUSBobj.SetPWM = GetPlaySpeed(m_RequestedFPS)
                m_TransportState = FWDPLAY
        End Select

        CFLed.PreviewOff()
        CFLed.PICUSBobj.InternalFlash = False
        CFLed.TranspMenu.LaserSwitch = True
        CFLed.PICUSBobj.LaserOn = True

        ' The 30-minute tension-abort timer is enabled on each play press.
        TiTensionAbort.Enabled = True
        CFLed.PICUSBobj.MotorUpdateFlags = 2
    End Sub

    ''' <summary>
    ''' Reverse counterpart of FwdPlay_Click with the capstan direction set to reverse.
    ''' </summary>
    Public Sub RevPlay_Click()
        CFLed.PICUSBobj.CapstanDirectionFWD = False

        Select Case m_TransportState

            Case STOPPED
                DisableFastWindandABwindButtons()
                SetCapstanLock(True)
                SetReelsToNoSlack()
                DelayWait(200)
                m_TransportState = REVPLAY_TENSION_PENDING

            Case PAUSED_TENSION_PENDING
                m_TransportState = REVPLAY_TENSION_PENDING

            Case PAUSED
                CFLed.PICUSBobj.SetPWM = GetPlaySpeed(m_RequestedFPS)
                m_TransportState = REVPLAY
        End Select

        CFLed.PreviewOff()
        CFLed.PICUSBobj.InternalFlash = False
        CFLed.TranspMenu.LaserSwitch = True
        CFLed.PICUSBobj.LaserOn = True
        TiTensionAbort.Enabled = True
        CFLed.PICUSBobj.MotorUpdateFlags = 2

    End Sub

    ''' <summary>
    ''' From any play state the capstan is locked and the state becomes PAUSED; from STOPPED the
    ''' reels are tensioned as for play and the state waits in PAUSED_TENSION_PENDING.
    ''' </summary>
    Public Sub Pause_Click()

        Select Case m_TransportState

            Case REVPLAY_TENSION_PENDING, FWDPLAY_TENSION_PENDING, FWDPLAY, REVPLAY
                SetCapstanLock(True)
                m_TransportState = PAUSED

            Case STOPPED
                DisableFastWindandABwindButtons()
                SetCapstanLock(True)
                SetReelsToNoSlack()
                DelayWait(200)
                m_TransportState = PAUSED_TENSION_PENDING
        End Select
    End Sub

    ''' <summary>
    ''' Fast forward starts only from STOPPED; the opposite wind button is disabled, and
    ''' SlackDetectEnable is cleared so early slack does not stop the wind.
    ''' </summary>
    Public Sub Ffwd_Click()

        If m_TransportState = STOPPED Then
            FastWindSetup()
            CFLed.ObFrwd.Enabled = False
            m_TransportState = FASTFORWARD
            SetReelsTo1_2Ntension(True)
            SlackDetectEnable = False
        End If

    End Sub

    ''' <summary>
    ''' Rewind counterpart of Ffwd_Click.
    ''' </summary>
    Public Sub Frwd_Click()

        If m_TransportState = STOPPED Then
            FastWindSetup()
            CFLed.ObFfwd.Enabled = False
            m_TransportState = FASTREWIND
            SetReelsTo1_2Ntension(False)
            SlackDetectEnable = False
        End If

    End Sub

    ''' <summary>
    ''' Put the panel into "Fast wind mode"
    ''' </summary>
    Private Sub FastWindSetup()
        CFLed.LaR2R.Visible = True
        CFLed.OsAllowR2R.Visible = True
        ' Switching on and then off leaves the switch off whatever its prior state.
        CFLed.OsAllowR2R.SwitchOn = True
        CFLed.OsAllowR2R.SwitchOn = False
        CFLed.ObPause.Enabled = False
        CFLed.ObFwdPlay.Enabled = False
        CFLed.ObRevPlay.Enabled = False
        CFLed.FilmReelSupply.Enabled = False
        CFLed.FilmReelTakeup.Enabled = False
        m_Check_FW_Slack = False
    End Sub

    ''' <summary>
    ''' Load the Calibration form
    ''' </summary>
    Public Sub CalibrateTension()
        FrmCalibrate.ShowDialog()
    End Sub

#End Region

#Region "Local Functions"
    ''' <summary>
    ''' Capstan PWM for a frame rate, adjusted for the selected film format and the trim slider and
    ''' clamped to MIN_PWM..MAX_PWM.
    ''' </summary>
    Private Function GetPlaySpeed(FPSspeed As Integer) As Integer

        If FormUpdateTimer.Enabled Then

            Dim movieformat As Integer = 1
            Dim movieformatsize As Single
            Dim adjustmentfactor As Single
            Dim speedFPS As Single

            ' The first selected format button wins in the order R8, S8, 95, 16; with none
            ' selected the size factor stays 1000.
            Select Case True
                Case CFLed.ObR8.ShowSelectedState
                    movieformat = 1
                Case CFLed.ObS8.ShowSelectedState
                    movieformat = 2
                Case CFLed.Ob95.ShowSelectedState
                    movieformat = 4
                Case CFLed.Ob16.ShowSelectedState
                    movieformat = 5
            End Select

            movieformatsize = 1000
            Select Case movieformat
                Case 1
                    movieformatsize = 1000.0!
                Case 2
                    movieformatsize = 1111.1111!
                Case 4
                    movieformatsize = 1979.0026!
                Case 5
                    movieformatsize = 2000.0!
            End Select

            ' With trim 0 this is 200 / 16 = 12.5.
            adjustmentfactor = (200.0! + CFLed.HsCaptsanTrim.Value / 10) / 16

            speedFPS = adjustmentfactor * movieformatsize * FPSspeed / 1000

            If speedFPS > 950 Then
                speedFPS = 950
            End If

            ' Example with R8, trim 0 and 18 FPS: speedFPS = 12.5 × 1000 × 18 / 1000 = 225, giving
            ' CInt(655.36 × 29.5625) = 19374; the 950 cap gives 58573, clamped to MAX_PWM.
            GetPlaySpeed = CInt(655.36 * (0.0825 * speedFPS + 11.0))

            If GetPlaySpeed < MIN_PWM Then
                GetPlaySpeed = MIN_PWM
            End If

            If GetPlaySpeed > MAX_PWM Then
                GetPlaySpeed = MAX_PWM
            End If
        Else
            ' With the update timer off nothing regulates play, so the slowest speed is returned.
            GetPlaySpeed = MIN_PWM
        End If

    End Function
#End Region

    ''' <summary>
    ''' Also forwarded to the device; the play loop picks up the new rate on its next pass.
    ''' </summary>
    Public Property RequestedFPS As Integer
        Get
            Return m_RequestedFPS
        End Get
        Set(value As Integer)
            m_RequestedFPS = value
            CFLed.PICUSBobj.RequestedFPS = value
        End Set
    End Property

    Public ReadOnly Property LastError As String
        Get
            Return m_LastError
        End Get
    End Property

    ''' <summary>
    ''' Read by CheckFastWindTensionState to turn a trip into over-tension.
    ''' </summary>
    Public WriteOnly Property FastSliderMoving As Boolean
        Set(value As Boolean)
            m_FastSliderMoving = value
        End Set
    End Property

    ''' <summary>
    ''' When True, fast wind skips all tension checks.
    ''' </summary>
    Public Property AllowR2R As Boolean
        Get
            Return m_AllowR2R
        End Get
        Set(value As Boolean)
            m_AllowR2R = value
        End Set
    End Property

    ''' <summary>
    ''' Current state as one of the transport-state constants.
    ''' </summary>
    Public ReadOnly Property TransportState As Integer
        Get
            Return m_TransportState
        End Get
    End Property

    ''' <summary>
    ''' Last target computed by CheckSupTension, after the TensionAdjust shift and clamping.
    ''' </summary>
    Public ReadOnly Property SupplyTargetTorque As Single
        Get
            Return m_SupplyTargetTorque
        End Get
    End Property

    Public ReadOnly Property TakeUpTargetTorque As Single
        Get
            Return m_TakeupTargetTorque
        End Get
    End Property

    ''' <summary>
    ''' Set True by the stop paths in CheckMotorStates and StopWind; cleared only through this
    ''' setter.
    ''' </summary>
    Public Property TransportButtonsStateToStop As Boolean
        Get
            Return m_SetTransportButtonStatesToStop
        End Get
        Set(value As Boolean)
            m_SetTransportButtonStatesToStop = value
        End Set
    End Property

    ''' <summary>
    ''' 10 is neutral; 0 and 20 give targets of 1 and 7, and values beyond are clamped to that
    ''' range.
    ''' </summary>
    Public Property TensionAdjust As Integer
        Get
            Return mTensionAdjust
        End Get
        Set(value As Integer)
            mTensionAdjust = value
        End Set
    End Property

    Public Property TensionAdjustActive As Boolean
        Get
            Return mTensionAdjustActive
        End Get
        Set(value As Boolean)
            mTensionAdjustActive = value
        End Set
    End Property

    ''' <summary>
    ''' Read on each fast-wind pass; the over-tension branch caps it at 600.
    ''' </summary>
    Public Property WindSpeed As Integer
        Get
            Return mWindValue
        End Get
        Set(value As Integer)
            mWindValue = value
        End Set
    End Property

    ''' <summary>
    ''' Only takes effect on the next regulation pass, where it is the base for the TensionAdjust
    ''' shift.
    ''' </summary>
    Public Property SupplyTorqueSetPoint As Single
        Get
            Return mSupplyTorqueSetPoint
        End Get
        Set(value As Single)
            mSupplyTorqueSetPoint = value
        End Set
    End Property

    Public Property TakeupTorqueSetPoint As Single
        Get
            Return mTakeupTorqueSetPoint
        End Get
        Set(value As Single)
            mTakeupTorqueSetPoint = value
        End Set
    End Property
End Class
