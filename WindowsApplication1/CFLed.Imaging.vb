Imports System.Threading

Partial Public Class CFLed
    Inherits System.Windows.Forms.Form

    Public Delegate Sub SetMotLabelDelegate() 'allows us to set labels in one thread from another
    Public Delegate Sub ResetTimer2delegate()
    Public Delegate Sub UpdateControlDelegate()
    Private Delegate Sub UpdateVisibleDelegate(ByVal value As Integer)
    Public Delegate Sub dothehistodelegate()
    Private Delegate Sub HistoInvalidateDelegate()

    Public Delegate Sub UpdateFramesRecordeddelegate()
    Public Delegate Sub UpdateLengthdelegate()
    Public Delegate Sub UpdateBmeandelegate()
    Public Delegate Sub UpdateGmeandelegate()
    Public Delegate Sub UpdateRmeandelegate()
    Public Delegate Sub updateframecountdelegate()
    Public Delegate Sub UpdateTimeCodedelegate()
    Public Delegate Sub MasterLabelDelegate(str As String)
    Public Delegate Sub label1Delegate(str As String)
    Public Delegate Sub AutoSetROIdelegate()
    Public Delegate Sub updatetrigcountdelegate()
    Public Delegate Sub ProcessQuadDataDelegate()
    Private Delegate Sub updateSDmonitorDelegate(w As Integer, h As Integer)
    Private Delegate Sub updateParadeDelegate(ByVal w As Integer, ByVal h As Integer, ByVal data As Byte())
    Private Delegate Sub updateVectorDelegate()

    Private Delegate Sub Perfdelegate(ByVal t As Integer)

    Private Sub RcFocusAid_MouseClick(sender As Object, e As EventArgs) Handles RcFocusAid.MouseClick
        ' The knob colour is the on/off state of the focus aid: gray is off and DarkOrange is on.
        ' The wheel handler tests the same colour.
        If RcFocusAid.KnobColour = Color.Gray Then
            ' The flash state is saved before the focus aid changes anything, so switching the aid
            ' off leaves the preview flash as it was found.
            previewState = PICUSBobj.InternalFlash
            RcFocusAid.KnobColour = Color.DarkOrange
            RcFocusAid.LabelText = My.Settings.FocusLevel.ToString()
            ' The pointer angle scales FocusLevel from 64 steps to one turn, e.g. level 16 gives
            ' 360 * 16 / 64 = 90 degrees and level 64 gives 360.
            RcFocusAid.PointerAngle = CInt(360 * My.Settings.FocusLevel / 64)
            Camviewer.FocusAid = True
            Camviewer.FocusThreshold = My.Settings.FocusLevel
            ' The preview flash is started only when neither play direction is selected.
            If Not ObFwdPlay.ShowSelectedState And Not ObRevPlay.ShowSelectedState Then PrevFlash()
        Else
            RcFocusAid.KnobColour = Color.Gray
            Camviewer.FocusAid = False
            Camviewer.ShowAlphaLayer = False
            ' Preview is turned off only if it was off before the focus aid was switched on.
            If Not previewState Then PreviewOff()
        End If
    End Sub

    Private Sub RcFocusAid_MouseWheel(sender As Object, e As MouseEventArgs) Handles RcFocusAid.MouseWheel
        If RcFocusAid.MouseActive And RcFocusAid.KnobColour = Color.DarkOrange Then
            ' WheelDirection sets the wheel sense. With it at 1, a negative Delta (wheel towards
            ' the user) raises the level, and any zero or positive Delta lowers it.
            If e.Delta * WheelDirection < 0 Then
                DoFocusLevelUp()
            Else
                DoFocusLevelDown()
            End If
        End If
    End Sub

    Private Sub DoFocusLevelUp()
        ' FocusLevel is held in 1 to 64. At a limit the label, pointer and threshold are still
        ' refreshed with the unchanged value.
        If My.Settings.FocusLevel < 64 Then
            My.Settings.FocusLevel += 1
        End If
        RcFocusAid.LabelText = My.Settings.FocusLevel.ToString()
        RcFocusAid.PointerAngle = CInt(360 * My.Settings.FocusLevel / 64)
        Camviewer.FocusThreshold = My.Settings.FocusLevel
    End Sub

    Private Sub DoFocusLevelDown()
        If My.Settings.FocusLevel > 1 Then
            My.Settings.FocusLevel -= 1
        End If
        RcFocusAid.LabelText = My.Settings.FocusLevel.ToString()
        RcFocusAid.PointerAngle = CInt(360 * My.Settings.FocusLevel / 64)
        Camviewer.FocusThreshold = My.Settings.FocusLevel
    End Sub

    Private Sub OsShowFocusBox_MouseClick(sender As Object, e As MouseEventArgs) Handles OsShowFocusBox.MouseClick
        Camviewer.ShowFocusBox = OsShowFocusBox.SwitchOn
        My.Settings.ShowFABrect = OsShowFocusBox.SwitchOn
    End Sub

    Private Sub OsShowFocusPicture_MouseClick(sender As Object, e As MouseEventArgs) Handles OsShowFocusPicture.MouseClick
        Camviewer.ShowFocusPicture = OsShowFocusPicture.SwitchOn
        My.Settings.ShowFABpic = OsShowFocusPicture.SwitchOn
    End Sub

    Private Sub OsFocusCentre_MouseClick(sender As Object, e As MouseEventArgs) Handles OsFocusCentre.MouseClick
        ' FocusCentre is set to the opposite of the switch position.
        Camviewer.FocusCentre = Not OsFocusCentre.SwitchOn
    End Sub

    Private Sub HsFocusLevel_MouseEnter(sender As Object, e As EventArgs)
    End Sub

    Private Sub HsFocusLevel_MouseMove(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub HsFocusLevel_MouseWheel(sender As Object, e As MouseEventArgs)
    End Sub

    Private Sub chkRedOn_CheckedChanged(sender As Object, e As EventArgs) Handles chkRedOn.CheckedChanged
        PICUSBobj.RedOn = chkRedOn.Checked
    End Sub

    Private Sub chkGreenOn_CheckedChanged(sender As Object, e As EventArgs) Handles chkGreenOn.CheckedChanged
        PICUSBobj.GreenOn = chkGreenOn.Checked
    End Sub

    Private Sub chkBlueOn_CheckedChanged(sender As Object, e As EventArgs) Handles chkBlueOn.CheckedChanged
        PICUSBobj.BlueOn = chkBlueOn.Checked
    End Sub

    Private Sub chMonoRGBlock_CheckedChanged(sender As Object, e As EventArgs) Handles chMonoRGBlock.CheckedChanged
        AutoRGBobj.MonoRGBlock = chMonoRGBlock.Checked
    End Sub

    Private Sub chRGBlock_CheckedChanged(sender As Object, e As EventArgs) Handles chRGBlock.CheckedChanged
        AutoRGBobj.RGBLock = chRGBlock.Checked
    End Sub

    Private Sub DelayTimer_Tick(sender As Object, e As EventArgs) Handles DelayTimer.Tick
        ' The timer disables itself on its first tick, so it acts as a one-shot delay.
        DelayTimer.Enabled = False
    End Sub

    Private Sub Button5_Click_1(sender As Object, e As EventArgs)
        Camviewer.GetSaveLine = True
    End Sub

    Private Sub cbDoCrop_CheckedChanged(sender As Object, e As EventArgs) Handles cbDoCrop.CheckedChanged
        Camviewer.CropEnable = cbDoCrop.Checked
    End Sub

    Private Sub cbFindSprocket_CheckedChanged(sender As Object, e As EventArgs) Handles cbFindSprocket.CheckedChanged
        Camviewer.FindSprocket = cbFindSprocket.Checked
        ' Both start positions are reset so the sprocket search starts again whenever detection is
        ' toggled.
        Camviewer.ResetXstart = True
        Camviewer.ResetYstart = True
    End Sub

    Private Sub hsPixelSlice_Scroll(sender As Object, e As ScrollEventArgs) Handles hsPixelSlice.Scroll
        laPixelSlice.Text = hsPixelSlice.Value.ToString()
        Camviewer.PixelSlice = hsPixelSlice.Value
    End Sub

    Private Sub cbShowAreas_CheckedChanged(sender As Object, e As EventArgs) Handles cbShowAreas.CheckedChanged
        Camviewer.ShowAreas = cbShowAreas.Checked
    End Sub

    Private Sub buStabilisationMenu_Click(sender As Object, e As EventArgs) Handles buStabilisationMenu.Click
        ' The label text is the capture-state test, so the menu does nothing while capturing.
        ' Changing the button text breaks this check.
        If ObRecord.LabelText = "START CAPTURE" Then
            Dim savetm As Boolean = Camviewer.TopMost
            ' TopMost is cleared so the modal dialog is not hidden behind the camera window. The
            ' saved value is restored afterwards on both paths.
            Camviewer.TopMost = False
            If ObFwdPlay.ShowSelectedState Or ObRevPlay.ShowSelectedState Then
                ' SprocketSearchAreaSet is true only while the modal dialog is open, because
                ' ShowDialog does not return until it closes.
                Camviewer.SprocketSearchAreaSet = True
                My.Forms.SearchAreaSet.ShowDialog()
                Camviewer.SprocketSearchAreaSet = False
            Else
                MsgBox("Film must be loaded and running in order to set sprocket search area", MsgBoxStyle.OkOnly, "Film not running")
            End If
            Camviewer.TopMost = savetm
        End If
    End Sub

    ''' <summary>
    ''' This handles MouseUp. Each release flips the stored setting and
    ''' the button mirrors it.
    ''' </summary>
    Private Sub obStabVertical_MouseUp(sender As Object, e As MouseEventArgs) Handles obStabVertical.MouseUp
        My.Settings.VerticalStab = Not My.Settings.VerticalStab
        obStabVertical.ShowSelectedState = My.Settings.VerticalStab
        obStabVertical.Invalidate()
    End Sub

    Private Sub obStabHorizontal_MouseUp(sender As Object, e As MouseEventArgs) Handles obStabHorizontal.MouseUp
        My.Settings.HorizontalStab = Not My.Settings.HorizontalStab
        obStabHorizontal.ShowSelectedState = My.Settings.HorizontalStab
        obStabHorizontal.Invalidate()
    End Sub

    Private Sub EnableAudioControls()
    End Sub

    Private Sub DisableAudioControls()
    End Sub

    Private Sub LoadAudioParams()
    End Sub

    Private Sub buISPclear_Click(sender As Object, e As EventArgs)
        Camviewer.DisableISP = 0
    End Sub

    Private Sub buSprktSaveToNVM_Click(sender As Object, e As EventArgs) Handles buSprktSaveToNVM.Click
        ' CByte throws OverflowException outside 0 to 255. The wheel handler keeps both shifts in
        ' 0 to 99.
        PICUSBobj.R8sprktOffset = CByte(My.Settings.R8SprktShift)
        PICUSBobj.S8sprktOffset = CByte(My.Settings.S8SprktShift)
        PICUSBobj.RedPot = PICUSBobj.RedPotCal
        PICUSBobj.GreenPot = PICUSBobj.GreenPotCal
        PICUSBobj.BluePot = PICUSBobj.BluePotCal
        PICUSBobj.BluePlusPot = PICUSBobj.BluePlusPotCal
        ' The first loop waits for a USB transfer to start and the second for it to finish, so the
        ' packet type is set only once the transfer carrying the values above has been sent.
        Do
        Loop Until PICUSBobj.USBbusy
        Do
        Loop While PICUSBobj.USBbusy
        ' The offsets and pot values must be assigned before this line so the write packet
        ' carries them.
        PICUSBobj.ComPacketTypeToSend = COM_WRITE_HEF2
    End Sub

    Private Sub TsStatuslabelInfoButton_Click(sender As Object, e As EventArgs) Handles TsStatuslabelInfoButton.Click
        My.Forms.About.setC2Dversion = VerStrg
        My.Forms.About.setCFLEDversion = PICUSBobj.Version.ToString()
        My.Forms.About.ShowDialog()
    End Sub

    Private Sub Camviewer_Cam_UpdateParade(w As Integer, h As Integer, data As Byte()) Handles Camviewer.Cam_UpdateParade
        If RgbParadeClass1.InvokeRequired Then
            ' BeginInvoke queues the update on the UI thread without blocking the camera thread.
            ' The method then runs again there and takes the Else branch.
            RgbParadeClass1.BeginInvoke(New updateParadeDelegate(AddressOf Camviewer_Cam_UpdateParade), New Object() {w, h, data})
        Else
            RgbParadeClass1.HistoDataWidth = w
            RgbParadeClass1.HistoDataHeight = h
            RgbParadeClass1.HistoArray = data
            RgbParadeClass1.Invalidate()
        End If
    End Sub

    Private Sub Camviewer_Cam_UpdateVectorscope() Handles Camviewer.Cam_UpdateVectorscope
        If VectorScopeClass1.InvokeRequired Then
            ' Same marshalling as the parade: the vectorscope is only invalidated on its own UI
            ' thread.
            VectorScopeClass1.BeginInvoke(New updateVectorDelegate(AddressOf Camviewer_Cam_UpdateVectorscope))
        Else
            VectorScopeClass1.Invalidate()
        End If
    End Sub

    Private Sub Camviewer_Cam_UpdateSDmonitor(w As Integer, h As Integer) Handles Camviewer.Cam_UpdateSDmonitor
    End Sub

    Private Sub hsParadeGamma_Scroll(sender As Object, e As ScrollEventArgs) Handles hsParadeGamma.Scroll
        ' The scroll bar is inverted into the gamma value, e.g. scroll value 5 gives ParadeGamma
        ' 100 and value 25 gives 80.
        My.Settings.ParadeGamma = 105 - hsParadeGamma.Value
        RgbParadeClass1.Invalidate()
    End Sub

    Private Sub hsVectorScale_Scroll(sender As Object, e As ScrollEventArgs) Handles hsVectorScale.Scroll
        VectorScopeClass1.setScale = hsVectorScale.Value
        VectorScopeClass1.Invalidate()
    End Sub

    Private Sub Button4_Click_1(sender As Object, e As EventArgs) Handles Button4.Click
        RGBseqMode = Not RGBseqMode
    End Sub

    Private Sub CmControl1_Click(sender As Object, e As EventArgs) Handles CmControl1.Click
        Panel6.BringToFront()
    End Sub

    Private Sub PaDiagnostics_Click(sender As Object, e As EventArgs) Handles PaDiagnostics.Click
        PaDiagnostics.BringToFront()
    End Sub

    Private Sub Panel3_Click(sender As Object, e As EventArgs) Handles Panel3.Click
        Panel3.BringToFront()
    End Sub

    Private Sub panVectParade_MouseClick(sender As Object, e As MouseEventArgs) Handles panVectParade.MouseClick
        ' Right click sends the scopes panel behind the other panels and left click brings it
        ' forward. Both scope controls below do the same.
        If e.Button = MouseButtons.Right Then
            panVectParade.SendToBack()
        ElseIf e.Button = MouseButtons.Left Then
            panVectParade.BringToFront()
        End If
    End Sub

    Private Sub VectorScopeClass1_MouseClick(sender As Object, e As MouseEventArgs) Handles VectorScopeClass1.MouseClick
        If e.Button = MouseButtons.Right Then
            panVectParade.SendToBack()
        ElseIf e.Button = MouseButtons.Left Then
            panVectParade.BringToFront()
        End If
    End Sub

    Private Sub RgbParadeClass1_MouseClick(sender As Object, e As MouseEventArgs) Handles RgbParadeClass1.MouseClick
        If e.Button = MouseButtons.Right Then
            panVectParade.SendToBack()
        ElseIf e.Button = MouseButtons.Left Then
            panVectParade.BringToFront()
        End If
    End Sub

    Private Sub cbAllowDelaySave_CheckedChanged(sender As Object, e As EventArgs) Handles cbAllowDelaySave.CheckedChanged
        My.Settings.RestoreDelay = cbAllowDelaySave.Checked
    End Sub

    Private Sub ButHistoMenu_Click(sender As Object, e As EventArgs) Handles ButHistoMenu.Click
        My.Settings.DoScopes = Not My.Settings.DoScopes
        panVectParade.Visible = My.Settings.DoScopes
    End Sub

    Private Sub cbALAverage_MouseClick(sender As Object, e As MouseEventArgs) Handles cbALAverage.MouseClick
        My.Settings.ALaverage = cbALAverage.Checked
    End Sub

    Private Sub CbFileSuffix_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbFileSuffix.SelectedIndexChanged
        ' FileType stores the list index, not the text, so reordering the combo items changes the
        ' meaning of saved settings.
        My.Settings.FileType = CbFileSuffix.SelectedIndex
        ' The FPS stamp choice only applies to .avi files. For any other suffix it is disabled and
        ' its label greyed.
        If CbFileSuffix.Text = ".avi" Then
            Label44.ForeColor = Color.White
            CbFPSstamp.Enabled = True
        Else
            Label44.ForeColor = Color.Silver
            CbFPSstamp.Enabled = False
        End If
    End Sub

    Private Sub rcSprocketFrameShift_MouseWheel(sender As Object, e As MouseEventArgs) Handles rcSprocketFrameShift.MouseWheel
        If rcSprocketFrameShift.MouseActive Then
            ' Positive product raises the shift. Values wrap within 0 to 99, e.g. 99 + 1 gives 0
            ' and 0 - 1 gives 99.
            If e.Delta * WheelDirection < 0 Then
                ' Any FilmType other than "S8" adjusts the R8 shift.
                If My.Settings.FilmType = "S8" Then
                    My.Settings.S8SprktShift += 1
                    If My.Settings.S8SprktShift > 99 Then My.Settings.S8SprktShift = 0
                Else
                    My.Settings.R8SprktShift += 1
                    If My.Settings.R8SprktShift > 99 Then My.Settings.R8SprktShift = 0
                End If
            Else
                If My.Settings.FilmType = "S8" Then
                    My.Settings.S8SprktShift -= 1
                    If My.Settings.S8SprktShift < 0 Then My.Settings.S8SprktShift = 99
                Else
                    My.Settings.R8SprktShift -= 1
                    If My.Settings.R8SprktShift < 0 Then My.Settings.R8SprktShift = 99
                End If
            End If
            UpdateFrameShiftControl()
        End If
    End Sub

    Private Sub UpdateFrameShiftControl()
        ' Any FilmType other than "R8" sends and shows the S8 shift.
        If My.Settings.FilmType = "R8" Then
            ' CUInt throws on a negative value. The wheel handler wraps the shift before it gets
            ' here.
            PICUSBobj.FrameShift = CUInt(My.Settings.R8SprktShift)
            rcSprocketFrameShift.LabelText = My.Settings.R8SprktShift.ToString()
            ' The shift scales to the dial as 360 * shift / 100, e.g. 25 gives 90 degrees and 99
            ' gives 356, so the dial never makes a full turn.
            rcSprocketFrameShift.PointerAngle = CInt(360 * (My.Settings.R8SprktShift - 0) / 100)
            rcSprocketFrameShift.Invalidate()
        Else
            PICUSBobj.FrameShift = CUInt(My.Settings.S8SprktShift)
            rcSprocketFrameShift.LabelText = My.Settings.S8SprktShift.ToString()
            rcSprocketFrameShift.PointerAngle = CInt(360 * (My.Settings.S8SprktShift - 0) / 100)
            rcSprocketFrameShift.Invalidate()
        End If
    End Sub

    Private Sub RcRecordMode_FontChanged(sender As Object, e As EventArgs) Handles RcRecordMode.FontChanged
    End Sub

    Private Sub cbCuda_Click(sender As Object, e As EventArgs) Handles cbCuda.Click
        My.Settings.CUDAenable = cbCuda.Checked
        Camviewer.Cuda = cbCuda.Checked
    End Sub

    Private Sub tiWake_Tick(sender As Object, e As EventArgs) Handles tiWake.Tick
        My.Settings.KeepAwake = Not My.Settings.KeepAwake
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Camviewer.ShowDigSprkt = CheckBox1.Checked
    End Sub

    ''' <summary>
    ''' The title labels sit at the top left of their panels, so the press point kept in
    ''' m_Cursor_Offset is also the offset from the panel's corner. The panel is kept inside the form.
    ''' </summary>
    Private Sub MovePanel(p As Panel)
        Dim c As Point = PointToClient(Cursor.Position)
        p.Left = Math.Max(0, Math.Min(c.X - m_Cursor_Offset.X, ClientSize.Width - p.Width))
        p.Top = Math.Max(0, Math.Min(c.Y - m_Cursor_Offset.Y, ClientSize.Height - p.Height))
        p.BringToFront()
    End Sub

    ''' <summary>
    ''' Each knob turns once over GAMMA_MIN to GAMMA_MAX and shows the gamma, 100 as 1.00. The new
    ''' gamma is sent to the camera at once.
    ''' </summary>
    Public Sub UpdateRGamControl()
        ShowGamma(RcGammaRed, CurRGamma)
        AdjustRGBGamma()
    End Sub

    Public Sub UpdateGGamControl()
        ShowGamma(RcGammaGreen, CurGGamma)
        AdjustRGBGamma()
    End Sub

    Public Sub UpdateBGamControl()
        ShowGamma(RcGammaBlue, CurBGamma)
        AdjustRGBGamma()
    End Sub

    ''' <summary>
    ''' The master knob moves all three channels, so it shows their mean.
    ''' </summary>
    Private Sub ShowGamma(knob As RotaryControl2, gamma As Integer)
        knob.LabelText = (gamma / 100).ToString("0.00")
        knob.PointerAngle = 360 * (gamma - GAMMA_MIN) / (GAMMA_MAX - GAMMA_MIN)
        knob.Invalidate()
        If knob IsNot RcGammaMaster Then ShowGamma(RcGammaMaster, (CurRGamma + CurGGamma + CurBGamma) \ 3)
    End Sub

    ''' <summary>
    ''' Builds NewLUT, one 4096-entry table per channel (red, green, blue), from each channel gamma
    ''' times the master gamma and CamGamFactor: out = LUTmax * in ^ (1 / gamma). With the
    ''' black-level stretch on, the lowest 1/32 of the input range is cut off and the rest stretched
    ''' over the full range first. The tables go to the camera and their curves to picLUTgraph.
    ''' </summary>
    Public Sub AdjustRGBGamma()
        Dim gam() As Integer = {CurRGamma, CurGGamma, CurBGamma}
        Dim bl As Single = 0
        If My.Settings.BLgamStrch Then bl = LUTmax / 32.0F
        LUTGraphGraphics.Clear(Color.Black)
        For c As Integer = 0 To 2
            Dim g As Double = gam(c) / 100 * CurGamma / 100 * CamGamFactor
            Dim pen As New Pen({Color.Red, Color.Lime, Color.Blue}(c))
            Dim last As Point
            For i As Integer = 0 To LUTmax
                NewLUT(c * bitValues + i) = CSng(LUTmax * Math.Max(0, (i - bl) / (LUTmax - bl)) ^ (1 / g))
                Dim pt As New Point(i \ 16, 255 - CInt(NewLUT(c * bitValues + i)) \ 16)
                If i > 0 Then LUTGraphGraphics.DrawLine(pen, last, pt)
                last = pt
            Next
            pen.Dispose()
        Next
        Camviewer.SetLUT = 3
        Camviewer.SetLUTmode = True
        picLUTgraph.Image = LUTGraphBuffer
        picLUTgraph.Invalidate()
    End Sub

    Private Const GAMMA_STEP As Integer = 5

    Private Sub DoRGBGammaUp()
        StepGammas(GAMMA_STEP, True, True, True)
    End Sub

    Private Sub DoRGBGammaDown()
        StepGammas(-GAMMA_STEP, True, True, True)
    End Sub

    ''' <summary>
    ''' Steps the chosen channel gammas within GAMMA_MIN to GAMMA_MAX, redraws their knobs and
    ''' sends the new tables.
    ''' </summary>
    Private Sub StepGammas(dg As Integer, r As Boolean, g As Boolean, b As Boolean)
        If r Then CurRGamma = Math.Max(GAMMA_MIN, Math.Min(GAMMA_MAX, CurRGamma + dg)) : ShowGamma(RcGammaRed, CurRGamma)
        If g Then CurGGamma = Math.Max(GAMMA_MIN, Math.Min(GAMMA_MAX, CurGGamma + dg)) : ShowGamma(RcGammaGreen, CurGGamma)
        If b Then CurBGamma = Math.Max(GAMMA_MIN, Math.Min(GAMMA_MAX, CurBGamma + dg)) : ShowGamma(RcGammaBlue, CurBGamma)
        AdjustRGBGamma()
    End Sub

    ''' <summary>
    ''' 1 FPS points at 0 degrees and 25 FPS at a full turn. For example, 16 FPS gives 360*15/24
    ''' = 225 degrees.
    ''' </summary>
    Private Sub UpdateFPScontrol()
        RcFPS.LabelText = CFLedobj.RequestedFPS.ToString & " FPS"
        RcFPS.PointerAngle = 360 * (CFLedobj.RequestedFPS - 1) / 24
        RcFPS.Invalidate()
    End Sub

    ''' <summary>
    ''' The wind speed is a reel drive value; the knob turns once from REEL_MIN_ON to the drive's
    ''' 1023.
    ''' </summary>
    Private Sub UpdateFastWindControl(speed As Integer)
        RcFPS.LabelText = speed.ToString
        RcFPS.PointerAngle = 360 * (speed - REEL_MIN_ON) / (1023 - REEL_MIN_ON)
        RcFPS.Invalidate()
    End Sub

    Private SpeedMsgTime As Date

    ''' <summary>
    ''' False while capturing or while the film moves. A gauge click calls it from MouseDown and
    ''' again from MouseClick, so the notice is shown at most once within a second.
    ''' </summary>
    Private Function CheckIfSpeedChangeAllowed() As Boolean
        If CapturingState = CAPTURE_OFF And Not (ObFwdPlay.ShowSelectedState Or ObRevPlay.ShowSelectedState Or ObFfwd.ShowSelectedState Or ObFrwd.ShowSelectedState) Then Return True
        If (Now - SpeedMsgTime).TotalSeconds > 1 Then
            MsgBox("Stop the film and the capture before changing the speed", MsgBoxStyle.OkOnly, "Speed change")
            SpeedMsgTime = Now
        End If
        Return False
    End Function

    ''' <summary>
    ''' The capture file is directory + name + index + suffix. ".avi" records at the FPS stamp's play
    ''' rate, the still-image types without it. Stopping keeps the file name for EndSaveTimer.
    ''' </summary>
    Private Sub StartStopCapture()
        If CapturingState = CAPTURE_OFF Then
            savefilename = TbDirectory.Text & TbFilename.Text & LaFileIndex.Text & CbFileSuffix.Text
            If CbFileSuffix.Text = ".avi" Then
                Camviewer.PlayRate = Val(CbFPSstamp.Text)
                Camviewer.StartCapture(savefilename, CAPTURE_FPS)
            Else
                Camviewer.StartCapture(savefilename, CAPTURE_noFPS)
            End If
            CapturingState = CAPTURING
            FramesRecorded = 0
            RecFrmStmpsIndex = 0
            RecordStartTime = Now
            ObRecord.LabelText = "STOP CAPTURE"
            RecTim.Enabled = True
        Else
            Camviewer.StopCapture = True
            RecordStopTime = Now
            LastSavedFile = savefilename
            CapturingState = CAPTURE_OFF
            RecTim.Enabled = False
            ObRecord.BorderColour = Color.DarkRed
            ObRecord.ShowSelectedState = False
            ObRecord.LabelText = "START CAPTURE"
            ObRecord.Invalidate()
            EndSaveTimer.Enabled = True
        End If
    End Sub

    Private Sub Camviewer_Cam_FrameRecorded(frame As Integer) Handles Camviewer.Cam_FrameRecorded
        FramesRecorded += 1
        TSSLaFramesRecorded.Text = FramesRecorded.ToString
        UpdateLength()
    End Sub

    ''' <summary>
    ''' Film length of the frames recorded, FramesRecorded / FPF feet, in the unit the status label
    ''' names.
    ''' </summary>
    Private Sub UpdateLength()
        If InvokeRequired Then
            BeginInvoke(New UpdateLengthdelegate(AddressOf UpdateLength))
        ElseIf TSSLaFeetMeters.Text = "Meters=" Then
            TSSLaFeetMeter.Text = (FramesRecorded / FPF * FPM).ToString("0.00")
        Else
            TSSLaFeetMeter.Text = (FramesRecorded / FPF).ToString("0.00")
        End If
    End Sub

    ''' <summary>
    ''' The statistics ROI is the middle half of the image in each direction.
    ''' </summary>
    Public Sub AutoSetROI() Handles Camviewer.Cam_DoAutoROI
        If InvokeRequired Then
            BeginInvoke(New AutoSetROIdelegate(AddressOf AutoSetROI))
            Exit Sub
        End If
        ROIwinX1 = Camviewer.SizeX \ 4
        ROIwinY1 = Camviewer.SizeY \ 4
        ROIwinX2 = Camviewer.SizeX * 3 \ 4
        ROIwinY2 = Camviewer.SizeY * 3 \ 4
        SendROI()
    End Sub

    ''' <summary>
    ''' On a Bayer camera the ROI corners go to even pixels, so it starts and ends on whole 2x2
    ''' colour cells.
    ''' </summary>
    Public Sub BayerAlignROI()
        If Not BayerCamera Then Exit Sub
        ROIwinX1 = ROIwinX1 And Not 1
        ROIwinY1 = ROIwinY1 And Not 1
        ROIwinX2 = ROIwinX2 And Not 1
        ROIwinY2 = ROIwinY2 And Not 1
        SendROI()
    End Sub

    Private Sub SendROI()
        Camviewer.RoiX1 = ROIwinX1
        Camviewer.RoiY1 = ROIwinY1
        Camviewer.RoiX2 = ROIwinX2
        Camviewer.RoiY2 = ROIwinY2
        Camviewer.SetROI = True
    End Sub

    ''' <summary>
    ''' PIC_USB.TrigDelay sends 8 timer counts per microsecond (UserOptions lists the delay in
    ''' microseconds) and the exposure counts run on the same timer, so 43 us is 344 counts.
    ''' </summary>
    Public Sub Set43us()
        For c As Integer = RED_CHAN To BLU_CHAN
            RGBCActExposure(c) = 43 * 8
        Next
        PICUSBobj.CamCount = 43 * 8
        SendLEDcounts()
    End Sub

    ''' <summary>
    ''' Sends the three LED exposure counts to the board and shows them on the knobs, each turning
    ''' once over MIN_EXP_COUNT to MaxExpCount. The master knob shows their mean.
    ''' </summary>
    Private Sub SendLEDcounts()
        PICUSBobj.RedCount = RGBCActExposure(RED_CHAN)
        PICUSBobj.GreenCount = RGBCActExposure(GRN_CHAN)
        PICUSBobj.BlueCount = RGBCActExposure(BLU_CHAN)
        ShowLEDcount(RcRedLED, RGBCActExposure(RED_CHAN))
        ShowLEDcount(RcGreenLED, RGBCActExposure(GRN_CHAN))
        ShowLEDcount(RcBlueLED, RGBCActExposure(BLU_CHAN))
        ShowLEDcount(RcMasterLED, (RGBCActExposure(RED_CHAN) + RGBCActExposure(GRN_CHAN) + RGBCActExposure(BLU_CHAN)) \ 3)
    End Sub

    Private Sub ShowLEDcount(knob As RotaryControl2, count As Integer)
        knob.LabelText = count.ToString
        knob.PointerAngle = 360 * (count - MIN_EXP_COUNT) / (MaxExpCount - MIN_EXP_COUNT)
        knob.Invalidate()
    End Sub

End Class
Module CFLEDconstvar
    Public Const MagicWord As String = "MAGIC_WORD_PLACEHOLDER"
    Public Const VerStrg As String = "3.6.3"
    ''' <summary>
    ''' Holds the digits of VerStrg as one number, "3.6.3" giving 363, and must be changed along
    ''' with it.
    ''' </summary>
    Public Const VerNum As Integer = 363
    Public Const FW_VER_MIN As Integer = 315

    'PLEASE READ THIS AND TRY
    'THOUGHT FOR THE DAY! A vector is not a one dimension array! It is a point in space so is a structure. Thus sub(x, y, z) is superior
    ' to sub(dimension(2))

    Public Const DVR_Version As Boolean = True

    'PLEASE READ THIS AND TRY
    'THOUGHT FOR THE DAY! A vector is not a one dimension array! It is a point in space so is a structure. Thus sub(x, y, z) is superior
    ' to sub(dimension(2))


    Public appPath As String = Application.StartupPath
    Public pictorVersion As String = "n/a"
    Public motorControllerFound As Boolean = False
    Public ProgDir As String = My.Application.Info.DirectoryPath
    ''' <summary>
    ''' Shared data folder under the all-users Documents folder, so every Windows user sees the same
    ''' files.
    ''' </summary>
    Public DataDir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\Cine2Digits"
    Public Const MIN_EXP_COUNT As Integer = 80  '3780Hz LED flicker allows for one period of exposure
    Public Const NOM_EXP_COUNT As Integer = 320 '5460Hz LED flicker allows for one period of exposure
    Public BayerCamera As Boolean = True
    Public SearchStartS8offsetY As Integer = 574
    Public SearchStartR8offsetY As Integer = 0
    Public LongestActExposure As Integer

    Public Const MIN_MOT_SPEED As Integer = 0
    Public Const MAX_MOT_SPEED As Integer = 65
    Public Const TRIM_RANGE As Integer = 32
    Public Const REEL_MIN_ON As Integer = 126
    Public Const MAX_TRIP_TENSION As Double = 9.5
    Public Const MAX_WIND_TENSION As Double = 5
    ''' <summary>
    ''' Metres in one foot.
    ''' </summary>
    Public Const FPM As Single = 0.3048F
    ''' <summary>
    ''' A VB bound of 100000 gives 100001 entries, so a recording has room for that many stamps.
    ''' </summary>
    Public RecordedFrameStamps(100000) As Long  'timestamps of recorded frames only
    Public RecFrmStmpsIndex As Integer = 0
    Public RawFrameStamps(100000) As Long       'timestamps of frames as they arrived from camera. Used to synchronise audio
    Public RawFrameIDs(100000) As Long          'ID numbers of frames as they arrived from the camera
    Public RawFrmStmpsIndex As Integer = 0
    Public FrameCounter As Long = 0
    Public FramesDropped As Long = 0
    Public FrameID As Single = 0
    Public MaxExpCount As Integer = 2400
    ''' <summary>
    ''' Capture modes with FPS stamp, without it, and with NAudio audio recording.
    ''' </summary>
    Public Const CAPTURE_FPS As Integer = 1
    Public Const CAPTURE_noFPS As Integer = 2
    Public Const CAPTURE_NAUDIO As Integer = 3       ' indicates audio recording via NAudio
    Public SetMaxFPS As Integer = 8   'unsigned value
    Public CurrentHighestExposure As Single = 40 'max exposure for any colour segment in frames rate of 24Hz - set to some arbitary value

    Public Mode0count As Integer = 200  'Hardware exp LEDs etc displaying and transmitting
    Public Const STEP_MIN As Integer = 0
    Public StepMax As Integer = 471  'Pixel width
    Public GainMax As Integer = 174
    Public GainMin As Integer = 0
    Public GainSteps As Integer = 0
    Public GainOffset As Integer = 0
    Public Const GainStepSize As Double = 0.0351
    Public Const GAIN_ADJ As Integer = 2
    Public Const RGB_ADJ As Integer = 1
    Public Const RED_CHAN As Integer = 0
    Public Const GRN_CHAN As Integer = 1
    Public Const BLU_CHAN As Integer = 2
    Public Const CAM_CHAN As Integer = 3
    Public ClosingDown As Boolean = False
    Public StartFlag1 As Boolean = True

    ''' <summary>
    ''' Four entries indexed by RED_CHAN, GRN_CHAN, BLU_CHAN and CAM_CHAN (0 to 3).
    ''' </summary>
    Public RGBStep(3) As Integer       'form of array of step values for each channel
    Public RGBCActExposure(3) As Integer   'Coarse exposure for each chan


    Public GFs0 As Single = 0    'grease factor short period of motor speed
    Public GFs1 As Single = 0    'Gf = dSpeed/Dtorque short period
    Public SGsTorqueNow As Integer = 0
    Public SGsTorqueTarget As Integer = 0
    Public GFt0 As Single = 0    'grease factor short period of motor speed
    Public GFt1 As Single = 0    'Gf = dSpeed/Dtorque short period
    Public SGtTorqueNow As Integer = 0
    Public SGtTorqueTarget As Integer = 0

    Public TensionCalibrated As Boolean = False
    Public TensionCalibrateMode As Boolean = False

    Public TargetFPS As Single = 24
    Public CurrentFPS As Single = 0     'current writing speed
    Public FPF As Single = 72        '24 fps * 3 frames per cycle
    Public LEDPreviousTempReading As Single = 25

    Public CapturingState As Integer = 0 'If capture is enabled as one of the backplate menu options.


    Public AutoRGBadjust As Boolean = False
    ''' <summary>
    ''' Values for CapturingState.
    ''' </summary>
    Public Const CAPTURE_OFF As Integer = 0
    Public Const CAPTURE_REQUESTED As Integer = 1
    Public Const CAPTURING As Integer = 2
    Public FrameProcessingInhibit As Boolean = False

    Public NCOcount As Integer = 1
    Public AutoSetWB As Boolean = True
    Public AutoSetWBmode As Integer
    Public AutoSetPhase As Integer = 0  'Current Autoset process
    Public ROIwinX1 As Integer
    Public ROIwinY1 As Integer
    Public ROIwinX2 As Integer
    Public ROIwinY2 As Integer

    Public Const FILTER_PERCENT_R As Single = 0
    Public Const FILTER_PERCENT_G As Single = 0
    Public Const FILTER_PERCENT_B As Single = 0
    Public PkWhtFrmCnt As Integer = 0
    Public LowWhtFrmCnt As Integer = 0
    Public PkRedFrmCnt As Integer = 0
    Public LowRedFrmCnt As Integer = 0
    Public PkGrnFrmCnt As Integer = 0
    Public LowGrnFrmCnt As Integer = 0
    Public PkBluFrmCnt As Integer = 0
    Public LowBluFrmCnt As Integer = 0
    Public PkLumFrmCnt As Integer = 0
    Public LowLumFrmCnt As Integer = 0
    Public HghMedCnt As Integer = 0
    Public LowMedCnt As Integer = 0
    Public Const GAMMA_MAX As Integer = 400
    Public Const GAMMA_MIN As Integer = 70
    Public CurRGamma As Integer = 100
    Public CurGGamma As Integer = 100
    Public CurBGamma As Integer = 100
    Public CurLGamma As Integer = 100
    Public CurGamma As Integer = 100
    ''' <summary>
    ''' Val of the stored text divided by 100, e.g. "150" gives 1.5. Val gives 0 for text that does
    ''' not start with a number.
    ''' </summary>
    Public CamGamFactor As Single = Val(My.Settings.GammaFactor) / 100


    Public ImgStatsR As Object
    Public Rmean As Single = 0
    Public Gmean As Single = 0
    Public Bmean As Single = 0
    Public Hgh As Long = 0
    Public Low As Long = 0

    ''' <summary>
    ''' These targets are read once when the module initialises. Later changes to the settings do
    ''' not reach these fields.
    ''' </summary>
    Public RTargetWL As Integer = My.Settings.RWLtarget
    Public GTargetWL As Integer = My.Settings.GWLtarget
    Public BTargetWL As Integer = My.Settings.BWLtarget
    Public LTargetWL As Integer = My.Settings.LWLTarget
    Public TargetWLwin As Integer = 4
    Public Auto_Cont_Dly_R As Integer = 84
    Public Auto_Cont_Dly_G As Integer = 84
    Public Auto_Cont_Dly_B As Integer = 84
    Public Const AUTO_CONT_DLY_L As Integer = 200
    Public Const RGB_QUEUED As Integer = 0
    Public Const RGB_SENT As Integer = 1
    Public Const RGB_READY As Integer = 2
    Public Const RGB_ACTIONED As Integer = 3
    ''' <summary>
    ''' Starts as RGB_ACTIONED (3), so no RGB update is pending at start-up.
    ''' </summary>
    Public RGBsent As Integer = 3
    Public WaitFrame As Integer = 0
    Public HistoSteps As Short = 4

    Public MedianBuffer(100) As Integer
    Public MedTargetValue As Integer = 125
    Public MedBufLength As Integer = 20
    Public MedBufLowPnt As Integer = 0
    ''' <summary>
    ''' Computed once at start-up from MedBufLength: 20 - 1 = 19. Changing MedBufLength later does
    ''' not update it.
    ''' </summary>
    Public MedBufHghPnt As Integer = MedBufLength - 1
    ''' <summary>
    ''' Starts the running sum as if every slot held the target, 125 * 20 = 2500, so the first
    ''' median is the target value.
    ''' </summary>
    Public MedSumValue As Integer = (MedTargetValue * MedBufLength)
    Public ImgInvert As Boolean = True

    Public NewData As Boolean = False
    Public DrawHisto As Boolean = True
    Public LUTgam As Boolean = False
    Public Const bitDepth As Integer = 12
    ''' <summary>
    ''' Must equal 2 ^ bitDepth (2 ^ 12 = 4096). LUTmax is one less.
    ''' </summary>
    Public Const bitValues As Integer = 4096
    Public Const LUTmax As Integer = 4095
    ''' <summary>
    ''' Holds three 4096-entry tables, 3 * 4096 = 12288 values (indices 0 to 12287), one for each
    ''' possible 12-bit value.
    ''' </summary>
    Public NewLUT(bitValues * 3 - 1) As Single
    Public filenum As Integer
    Public FPScounter As Integer
    Public Const REV As Integer = 0
    Public Const NEG As Integer = 1
    Public Const NEG_INV As Integer = 2
    Public Const NEG_INV_LL As Integer = 3
    Public Const NEG_INV_LL_sRGB As Integer = 4
    ''' <summary>
    ''' Starts in NEG_INV_LL_sRGB (4).
    ''' </summary>
    Public ProcMode As Integer = 4
    Public pdxNegGam As Single = 0.6    'set at start of View as user menu
    Public preGainR As Single = 0.7    'set at start of View as user menu
    Public preGainG As Single = 0.67    'set at start of View as user menu
    Public preGainB As Single = 0.65    'set at start of View as user menu
    Public sigContrast As Single = 4
    Public sigMidPoint As Single = 0.45
    Public DecimatedImage() As Byte         'Decimated image
    Public DecimatedUV() As Integer         'UV bias array
    Public pHistoDataBGR() As Byte     'Data to go to histo instead of drawing system

    Public CaptureAudio As Boolean = False
    Public FramesReady As Long = 0
    Public FramesRecorded As Long = 0
    Public RawFramesReceived As Long = 0
    Public RecordRequestPending As Boolean = False
    Public LaserOn As Boolean = True
    Public LastSavedFile As String = ""
    Public CamList() As String      'List of attached cameras
    Public ModeList() As String     'List of supported modes for attached camera

    ''' <summary>
    ''' Steps of CalibrateMode. CAL_MAX is a variable, not one of these constants.
    ''' </summary>
    Public Const CAL_OFF As Integer = 0
    Public Const CAL_1N As Integer = 1
    Public Const CAL_10N As Integer = 2
    Public Const CAL_START As Integer = 3
    Public Const CAL_PAUSE1 As Integer = 4
    Public Const CAL_PAUSE2 As Integer = 5
    Public Const CAL_DONE As Integer = 6
    Public CAL_MAX As Integer = 8
    Public CalibrateMode As Integer = 0
    Public RecordStartTime As DateTime
    Public RecordStopTime As DateTime

    Public MotorUpdateFlags As Byte = 0

    ''' <summary>
    ''' Command codes for ComPacketTypeToSend. COM_WRITE_HEF2 is the 11 sent when sprocket offsets
    ''' are saved.
    ''' </summary>
    Public Const COM_WRITE_HEF1 As Integer = 10
    Public Const COM_WRITE_HEF2 As Integer = 11
    Public Const COM_WRITE_HEF3 As Integer = 12
    Public Const COM_RAM_WRITE_READ As Integer = 5
    Public Const COM_WRITE_POT As Integer = 8
    Public Const COM_WRITE_SINGLE_REG As Integer = 20
    Public Const COM_WRITE_REG_PAIR As Integer = 21
    Public Const COM_ENTER_BOOTLOADER_MODE As Integer = 7
    Public Const COM_EXIT_BOOTLOADER_MODE As Integer = 15
    Public Const COM_DO_FLASH_WRITE As Integer = 1
    Public Const COM_NULL As Integer = 0

    Public LogOpen As Boolean = False
    Public Marker As Boolean = False

    Public WaveformBusy As Boolean = False

    Public RGBseqMode As Boolean = False
    Public RGBSequence As Integer = 0

End Module
