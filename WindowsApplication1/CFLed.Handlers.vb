' Handles the main form's controls for a film transport, its camera view and its LED and gamma
' settings, passing each action to CFLedobj, PICUSBobj, Camviewer or My.Settings. Floating panels
' are dragged by their title labels: each label keeps its own flag, and all of them share one grab
' offset, m_Cursor_Offset. Rotary knobs keep their mode in their colour, gray for idle and
' DarkOrange for adjusting, and their wheel handlers act only in the matching mode. Transport
' buttons and function keys go through the same CFLedobj calls. A finished capture goes through
' two timers in order: EndSaveTimer waits until the file is free and counts it, then RenameTimer
' adds the start time to its name.
Imports Microsoft.Win32
Imports NAudio.CoreAudioApi
Imports System.Data.OleDb
Imports System.Security.AccessControl
Imports System.Management
Imports System.IO
Imports System.IO.Ports
Imports System.Math

Partial Public Class CFLed
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label9 is the drag handle for Panel3. Only the left button starts a drag. NegPanelMousedown
    ''' lets MouseMove act, and m_Cursor_Offset keeps the grab point inside the label. Every drag
    ''' handle in this form writes that same offset, so each mouse down replaces the previous one.
    ''' </summary>
    Private Sub Label9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label9.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        NegPanelMousedown = True
        Panel3.Cursor = Cursors.SizeAll
        m_Cursor_Offset = New Point(e.X, e.Y)
    End Sub

    Private Sub Label9_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label9.MouseMove
        If Not NegPanelMousedown Then Exit Sub
        ' Each move while the flag is set hands Panel3 to MovePanel.
        MovePanel(Panel3)
    End Sub

    ''' <summary>
    ''' The flag is cleared on any button's release, so a drag also ends when a button other than
    ''' the left one is released.
    ''' </summary>
    Private Sub Label9_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label9.MouseUp
        Panel3.Cursor = Cursors.Default
        NegPanelMousedown = False
    End Sub

    ''' <summary>
    ''' This is the same drag pattern as Label9, for Panel4, with its own flag
    ''' LUTgraphPanelMouseDown.
    ''' </summary>
    Private Sub Label18_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label18.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        LUTgraphPanelMouseDown = True
        Panel4.Cursor = Cursors.SizeAll
        m_Cursor_Offset = New Point(e.X, e.Y)
    End Sub

    Private Sub Label18_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label18.MouseMove
        If Not LUTgraphPanelMouseDown Then Exit Sub
        MovePanel(Panel4)
    End Sub

    Private Sub Label18_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label18.MouseUp
        Panel4.Cursor = Cursors.Default
        LUTgraphPanelMouseDown = False
    End Sub

    ''' <summary>
    ''' ES_DISPLAY_REQUIRED given on its own resets the system's display idle timer once per call,
    ''' so the display stays on only while this timer keeps ticking.
    ''' </summary>
    Private Sub NoIdleTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoIdleTimer.Tick
        SetThreadExecutionState(ES_DISPLAY_REQUIRED)
    End Sub

    ''' <summary>
    ''' This runs on CmControl1.CMChanged. It copies all nine coefficients into Camviewer before
    ''' raising SetColorMatrix, so the flag is set only once the whole set has been written.
    ''' </summary>
    Private Sub UpdateColourMatrix() Handles CmControl1.CMChanged
        With CmControl1
            Camviewer.CMrr = .rr
            Camviewer.CMrg = .rg
            Camviewer.CMrb = .rb
            Camviewer.CMgr = .gr
            Camviewer.CMgg = .gg
            Camviewer.CMgb = .gb
            Camviewer.CMbr = .br
            Camviewer.CMbg = .bg
            Camviewer.CMbb = .bb
            Camviewer.SetColorMatrix = True
        End With
    End Sub

    Private Sub ChkSetColour_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSetColour.CheckedChanged
        ' When checked, the matrix is pushed first so that correction starts with the current
        ' coefficients. Unchecking only clears SetColorCorrect and leaves the coefficients in
        ' Camviewer as they were.
        If chkSetColour.Checked Then
            UpdateColourMatrix()
            Camviewer.SetColorCorrect = True
        Else
            Camviewer.SetColorCorrect = False
        End If
    End Sub

    Private Sub Label32_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label32.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        CMPanelMousedown = True
        Panel6.Cursor = Cursors.SizeAll
        m_Cursor_Offset = New Point(e.X, e.Y)
    End Sub

    Private Sub Label32_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label32.MouseMove
        If Not CMPanelMousedown Then Exit Sub
        MovePanel(Panel6)
    End Sub

    Private Sub Label32_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label32.MouseUp
        Panel6.Cursor = Cursors.Default
        CMPanelMousedown = False
    End Sub


    ''' <summary>
    ''' This preset keeps all three levels at 100, with red phase 12, green phase 0 and blue phase
    ''' -10. buCMreset below sets all three phases back to 0.
    ''' </summary>
    Private Sub buCMprofile1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buCMprofile1.Click
        CmControl1.RedLev = 100
        CmControl1.RedPhse = 12
        CmControl1.GrnLev = 100
        CmControl1.GrnPhse = 0
        CmControl1.BluLev = 100
        CmControl1.BluPhse = -10
    End Sub

    Private Sub buCMreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buCMreset.Click
        CmControl1.RedLev = 100
        CmControl1.RedPhse = 0
        CmControl1.GrnLev = 100
        CmControl1.GrnPhse = 0
        CmControl1.BluLev = 100
        CmControl1.BluPhse = 0
    End Sub

    ''' <summary>
    ''' This handles both ToolStripButton7 and BuSaveMenu; BuSaveMenu_Click further down has no
    ''' Handles clause. Camviewer's TopMost is turned off while the modal dialog is open, then
    ''' restored to its saved value. LogFiles is read from the dialog only after it closes.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click, BuSaveMenu.Click
        Dim savetm As Boolean = Camviewer.TopMost
        Camviewer.TopMost = False
        AVIoptions.ShowDialog()
        Camviewer.TopMost = savetm
        My.Settings.LogFiles = AVIoptions.LogFiles
    End Sub

    Private Sub TmrUnload_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TmrUnload.Tick
        ' The timer turns itself off on its first tick, so each time it is enabled it ticks only
        ' once.
        TmrUnload.Enabled = False
    End Sub

    ''' <summary>
    ''' Shown is raised once, on first display. If PICUSBobj reports BootLoaderState, the BootLoader
    ''' dialog opens modally and holds this form until it is closed, while FormUpdateTimer already
    ''' runs.
    ''' </summary>
    Private Sub CFled_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        CFLedobj.FormUpdateTimer.Enabled = True
        If PICUSBobj.BootLoaderState Then BootLoader.ShowDialog()
    End Sub

    ''' <summary>
    ''' Camviewer follows only this form's minimise. Any other state, maximised included, sets
    ''' Camviewer to Normal.
    ''' </summary>
    Private Sub CFled_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Camviewer.WindowState = FormWindowState.Minimized
        Else
            Camviewer.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
    End Sub

    Private Sub Tim300ms_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tim300ms.Tick
        ' Disables itself on the first tick, so each enable gives one tick. The FPS knob restarts it
        ' on every wind-speed step, so the wind counts as adjusted until 300 ms after the last one.
        Tim300ms.Enabled = False
        CFLedobj.FastSliderMoving = False
    End Sub

    Private Sub Framedrop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Framedrop.Click
        ' Clicking the counter resets both the text shown and FramesDropped, so the two stay the
        ' same.
        Framedrop.Text = "0"
        FramesDropped = 0
    End Sub

    Private Sub Capframecount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Capframecount.Click
        ' Both the display and FrameCounter are reset together.
        Capframecount.Text = "0"
        FrameCounter = 0
    End Sub

    ''' <summary>
    ''' All three gammas go back to 100 and their knobs are refreshed before SetRGBpot opens. It
    ''' opens with Show, not ShowDialog, so this form stays usable while it is open.
    ''' </summary>
    Private Sub TsButSetLEDPWM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        CurRGamma = 100
        CurGGamma = 100
        CurBGamma = 100
        UpdateRGamControl()
        UpdateGGamControl()
        UpdateBGamControl()
        SetRGBpot.Show()
    End Sub

    Private Sub TSSLaFeetMeters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSSLaFeetMeters.Click
        ' The label's text is the unit setting itself. Any text other than "Feet=" switches to
        ' "Feet=", and UpdateLength then redraws the length.
        If TSSLaFeetMeters.Text = "Feet=" Then
            TSSLaFeetMeters.Text = "Meters="
        Else
            TSSLaFeetMeters.Text = "Feet="
        End If
        UpdateLength()
    End Sub

    ''' <summary>
    ''' Each film type sets FPF: R8 gives 78, S8 72 and 9.5 41. Any other string, "16" included,
    ''' gives 40. The length is then worked out again.
    ''' </summary>
    Private Sub UpdateFilmType(ByVal filmtype As String)
        Select Case filmtype
            Case "R8"
                FPF = 78
            Case "S8"
                FPF = 72
            Case "9.5"
                FPF = 41
            Case Else
                FPF = 40
        End Select
        UpdateLength()
    End Sub

    Private Sub SSTLaMissingFrames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSTLaMissingFrames.Click
        ' Both the count and its four-digit display are cleared.
        MissingEmbedFrames = 0
        SSTLaMissingFrames.Text = "0000"
    End Sub

    ''' <summary>
    ''' Writes the 30000-slot PerfData ring to PerfData.csv, starting at the current PDindex and
    ''' wrapping from 29999 to 0, so each slot is written exactly once. For example, with PDindex at
    ''' 25000, rows 1 to 5000 come from slots 25000 to 29999, row 5001 from slot 0, and row 30000
    ''' from slot 24999.
    ''' </summary>
    Private Sub TsLabPerf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TsLabPerf.Click
        Dim fn As String = DataDir & "\" & "PerfData.csv"
        ' CreateText empties any earlier file. The next two blocks of 10000 rows append to it.
        Using file As System.IO.StreamWriter = System.IO.File.CreateText(fn)
            For i As Integer = 1 To 10000
                ' Columns come out in the order 0, 1, 3, 2. Each slot is zeroed right after it is
                ' written, so a second click writes zeros unless new data has come in.
                file.WriteLine(i.ToString & "," & PerfData(PDindex, 0).ToString & "," & PerfData(PDindex, 1).ToString & "," & PerfData(PDindex, 3).ToString & "," & PerfData(PDindex, 2).ToString)
                PerfData(PDindex, 0) = 0
                PerfData(PDindex, 1) = 0
                PerfData(PDindex, 2) = 0
                PerfData(PDindex, 3) = 0
                PDindex += 1
                If PDindex > 29999 Then PDindex = 0
            Next
            file.Flush()
        End Using
        Using file As System.IO.StreamWriter = System.IO.File.AppendText(fn)
            For i As Integer = 10001 To 20000
                file.WriteLine(i.ToString & "," & PerfData(PDindex, 0).ToString & "," & PerfData(PDindex, 1).ToString & "," & PerfData(PDindex, 3).ToString & "," & PerfData(PDindex, 2).ToString)
                PerfData(PDindex, 0) = 0
                PerfData(PDindex, 1) = 0
                PerfData(PDindex, 2) = 0
                PerfData(PDindex, 3) = 0
                PDindex += 1
                If PDindex > 29999 Then PDindex = 0
            Next
            file.Flush()
        End Using
        Using file As System.IO.StreamWriter = System.IO.File.AppendText(fn)
            For i As Integer = 20001 To 30000
                file.WriteLine(i.ToString & "," & PerfData(PDindex, 0).ToString & "," & PerfData(PDindex, 1).ToString & "," & PerfData(PDindex, 3).ToString & "," & PerfData(PDindex, 2).ToString)
                PerfData(PDindex, 0) = 0
                PerfData(PDindex, 1) = 0
                PerfData(PDindex, 2) = 0
                PerfData(PDindex, 3) = 0
                PDindex += 1
                If PDindex > 29999 Then PDindex = 0
            Next
            file.Flush()
        End Using
        ' The loops bring PDindex back to its starting value after 30000 steps. It is then set to
        ' 0, whatever that starting value was.
        PDindex = 0
    End Sub

    Private Sub NUDcores_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NUDcores.ValueChanged
        ' The NumericUpDown's Decimal value is converted implicitly when it is assigned to
        ' Affinity.
        Camviewer.Affinity = NUDcores.Value
    End Sub

    Private Sub GrabThread()
        Camviewer.AxActiveUSB1.Grab()
    End Sub

    ''' <summary>
    ''' R8 is applied on MouseDown and is refused while CheckIfSpeedChangeAllowed returns False.
    ''' FilmType is saved before setPictorR8 runs, and ObR8_MouseClick compares against that saved
    ''' value.
    ''' </summary>
    Private Sub ObR8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObR8.MouseDown
        If Not (CheckIfSpeedChangeAllowed()) Then Exit Sub
        DeselectAllFilmTypeButtons()
        CFLedobj.RequestedFPS = 16
        UpdateFPScontrol()
        ' Index 1 of CbFPSstamp goes with the 16 FPS set above. S8 uses index 3 with 18 FPS, and
        ' 16 mm uses index 6 with 24 FPS.
        CbFPSstamp.SelectedIndex = 1
        TSSLaFilmType.Text = "R8"
        UpdateFilmType("R8")
        My.Settings.FilmType = "R8"
        setPictorR8()
    End Sub

    ''' <summary>
    ''' MouseClick follows MouseDown. If the change was refused and the saved type is not R8, the
    ''' button's selected look is removed so it does not show a type that was never applied. Not
    ''' binds tighter than And, so only the first term is negated.
    ''' </summary>
    Private Sub ObR8_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObR8.MouseClick
        If Not (CheckIfSpeedChangeAllowed()) And (My.Settings.FilmType <> "R8") Then ObR8.ShowSelectedState = False
        Exit Sub
    End Sub


    ''' <summary>
    ''' For R8, the sprocket shift comes from the R8 setting and S8_R8 is False. Both start
    ''' positions are reset.
    ''' </summary>
    Private Sub setPictorR8()
        UpdateFrameShiftControl()
        PICUSBobj.FrameShift = My.Settings.R8SprktShift
        Camviewer.S8_R8 = False
        Camviewer.ResetXstart = True    'to re-center the capture on the new film type
        Camviewer.ResetYstart = True
    End Sub

    ''' <summary>
    ''' This follows the same steps as R8, with 18 FPS, combo index 3, the S8 sprocket shift and
    ''' S8_R8 True.
    ''' </summary>
    Private Sub ObS8_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObS8.MouseDown
        If Not (CheckIfSpeedChangeAllowed()) Then Exit Sub
        DeselectAllFilmTypeButtons()
        CFLedobj.RequestedFPS = 18
        UpdateFPScontrol()
        CbFPSstamp.SelectedIndex = 3
        TSSLaFilmType.Text = "S8"
        UpdateFilmType("S8")
        My.Settings.FilmType = "S8"
        setPictorS8()
    End Sub

    Private Sub ObS8_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObS8.MouseClick
        If Not (CheckIfSpeedChangeAllowed()) And (My.Settings.FilmType <> "S8") Then ObS8.ShowSelectedState = False
        Exit Sub
    End Sub

    Private Sub setPictorS8()
        UpdateFrameShiftControl()
        PICUSBobj.FrameShift = My.Settings.S8SprktShift
        Camviewer.S8_R8 = True
        Camviewer.ResetXstart = True    'to re-center the capture on the new film type
        Camviewer.ResetYstart = True
    End Sub

    ''' <summary>
    ''' 9.5 and 16 mm do not check CheckIfSpeedChangeAllowed, and they leave FrameShift, S8_R8 and
    ''' the capture start positions as they were.
    ''' </summary>
    Private Sub Ob95_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Ob95.MouseDown
        DeselectAllFilmTypeButtons()
        CFLedobj.RequestedFPS = 16
        UpdateFPScontrol()
        CbFPSstamp.SelectedIndex = 1
        TSSLaFilmType.Text = "9.5"
        UpdateFilmType("9.5")
        My.Settings.FilmType = "9.5"
    End Sub

    Private Sub Ob16_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Ob16.MouseDown
        DeselectAllFilmTypeButtons()
        CFLedobj.RequestedFPS = 24
        UpdateFPScontrol()
        CbFPSstamp.SelectedIndex = 6
        TSSLaFilmType.Text = "16"
        UpdateFilmType("16")
        My.Settings.FilmType = "16"
    End Sub

    ''' <summary>
    ''' All four film-type buttons lose their selected state and are invalidated so they repaint.
    ''' </summary>
    Private Sub DeselectAllFilmTypeButtons()
        ObR8.ShowSelectedState = False
        ObS8.ShowSelectedState = False
        Ob95.ShowSelectedState = False
        Ob16.ShowSelectedState = False
        ObR8.Invalidate()
        ObS8.Invalidate()
        Ob95.Invalidate()
        Ob16.Invalidate()
    End Sub

    Private Sub OsBlackLevelStretch_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OsBlackLevelStretch.MouseClick
        ' The switch state is saved first, so that AdjustRGBGamma sees the new value when it
        ' recomputes straight away.
        My.Settings.BLgamStrch = OsBlackLevelStretch.SwitchOn
        AdjustRGBGamma()
    End Sub

    Private Sub OsAutoExposure_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OsAutoExposure.MouseClick
    End Sub

    Private Sub RecTim_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecTim.Tick
        ' Each tick flips RecFlash, so the record button's border alternates between red and dark
        ' red, one colour per timer interval.
        If RecFlash Then
            ObRecord.BorderColour = Color.Red
        Else
            ObRecord.BorderColour = Color.DarkRed
        End If
        RecFlash = Not RecFlash
        ObRecord.Invalidate()
    End Sub

    Private Sub Camviewer_Cam_KeyPress(ByVal k As Char) Handles Camviewer.Cam_KeyPress
        ' Keys typed in Camviewer reach the same shortcuts as keys on this form. The Char is
        ' converted implicitly to a one-character String.
        DoKeyPress(k)
    End Sub

    Private Sub CFled_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyClass.KeyDown
        ' KeyCode.ToString gives enum names such as "F5" or "A". The comma and period keys come
        ' out as "Oemcomma" and "OemPeriod", so the "<", ",", ">" and "." cases match only
        ' characters coming from Camviewer.
        DoKeyPress(e.KeyCode.ToString)
    End Sub

    ''' <summary>
    ''' Transport keys clear every transport button, make the CFLedobj call, then set ClickSim on
    ''' the matching button. F8, F7 and "A" are matched but do nothing.
    ''' </summary>
    Private Sub DoKeyPress(k As String)
        Select Case k
            Case "F2"
                DeselectAllTransportButtons()
                CFLedobj.RevPlay_Click()
                Me.ObRevPlay.ClickSim = True
            Case "F3"
                DeselectAllTransportButtons()
                CFLedobj.Stop_Click()
                Me.ObStop.ClickSim = True
            Case "F4"
                DeselectAllTransportButtons()
                CFLedobj.Pause_Click()
                Me.ObPause.ClickSim = True
            Case "F6"
                DeselectAllTransportButtons()
                CFLedobj.FwdPlay_Click()
                Me.ObFwdPlay.ClickSim = True
            Case "F5"
                ' Latched first, as a click does before its handler; a stop then clears it.
                Me.ObRecord.ClickSim = True
                StartStopCapture()
            Case "F8"
            Case "F7"
            Case "<", ","
                DoRGBGammaDown()
            Case ">", "."
                DoRGBGammaUp()
            Case "A", "a"
            Case "F12"
                ' PaDiagnostics takes the switch's new value, so after each F12 the panel and the
                ' option switch agree.
                TranspMenu.MyOptions.OptionSwitch2.SwitchOn = Not TranspMenu.MyOptions.OptionSwitch2.SwitchOn
                PaDiagnostics.Visible = TranspMenu.MyOptions.OptionSwitch2.SwitchOn

        End Select

    End Sub
    ''' <summary>
    ''' Forward and reverse play turn the preview flash off first. PreviewOff does nothing when the
    ''' knob is already gray. Pause and stop leave the preview as it is.
    ''' </summary>
    Private Sub ObRevPlay_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObRevPlay.MouseClick
        PreviewOff()
        CFLedobj.RevPlay_Click()
        Exit Sub
    End Sub

    Private Sub ObPause_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObPause.MouseClick
        CFLedobj.Pause_Click()
        Exit Sub
    End Sub

    Private Sub ObFwdPlay_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObFwdPlay.MouseClick
        PreviewOff()
        CFLedobj.FwdPlay_Click()
        Exit Sub
    End Sub

    ''' <summary>
    ''' WinForms raises MouseDown before MouseClick. ObFrwd_MouseDown has already cleared the
    ''' buttons and turned RcFPS gray, and this then turns it DarkOrange, which switches its wheel
    ''' to wind speed. Each wind click starts again at WindSpeed 140.
    ''' </summary>
    Private Sub ObFrwd_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObFrwd.MouseClick
        RcFPS.KnobColour = Color.DarkOrange
        CFLedobj.WindSpeed = 140
        UpdateFastWindControl(CFLedobj.WindSpeed)
        CFLedobj.Frwd_Click()
        Exit Sub
    End Sub

    Private Sub ObFfwd_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObFfwd.MouseClick
        RcFPS.KnobColour = Color.DarkOrange
        CFLedobj.WindSpeed = 140
        UpdateFastWindControl(CFLedobj.WindSpeed)
        CFLedobj.Ffwd_Click()
        Exit Sub
    End Sub


    Private Sub ObStop_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObStop.MouseClick
        ' After the stop, the FPS knob is redrawn from CFLedobj's state.
        CFLedobj.Stop_Click()
        UpdateFPScontrol()
        Exit Sub
    End Sub


    Private Sub ObRecord_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObRecord.MouseClick
        ' This is the same path as the F5 key, which also sets ObRecord.ClickSim first.
        StartStopCapture()
    End Sub

    ''' <summary>
    ''' Each transport MouseDown clears every selection before that button's MouseClick handler
    ''' runs.
    ''' </summary>
    Private Sub ObFrwd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObFrwd.MouseDown
        DeselectAllTransportButtons()
    End Sub

    Private Sub ObRevPlay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObRevPlay.MouseDown
        DeselectAllTransportButtons()
    End Sub

    Private Sub ObStop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObStop.MouseDown
        DeselectAllTransportButtons()
    End Sub

    Private Sub ObPause_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObPause.MouseDown
        DeselectAllTransportButtons()
    End Sub

    Private Sub ObFwdPlay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObFwdPlay.MouseDown
        DeselectAllTransportButtons()
    End Sub

    Private Sub ObFfwd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObFfwd.MouseDown
        DeselectAllTransportButtons()
    End Sub

    ''' <summary>
    ''' Besides clearing the six buttons, this turns RcFPS gray. Its wheel then sets play speed
    ''' until a wind button turns it orange again.
    ''' </summary>
    Public Sub DeselectAllTransportButtons()
        RcFPS.KnobColour = Color.Gray
        ObFrwd.ShowSelectedState = False
        ObRevPlay.ShowSelectedState = False
        ObStop.ShowSelectedState = False
        ObPause.ShowSelectedState = False
        ObFwdPlay.ShowSelectedState = False
        ObFfwd.ShowSelectedState = False
        ObFrwd.Invalidate()
        ObRevPlay.Invalidate()
        ObStop.Invalidate()
        ObPause.Invalidate()
        ObFwdPlay.Invalidate()
        ObFfwd.Invalidate()
    End Sub

    Private Sub OsTensionEnable_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    ''' <summary>
    ''' The colour toggles first, and TensionAdjustActive is then taken from it, so the two always
    ''' agree. Every click, on or off, puts TensionAdjust back to the centre value 10, which shows
    ''' as 0.
    ''' </summary>
    Private Sub RcTension_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RcTension.MouseClick
        If RcTension.KnobColour = Color.Gray Then
            RcTension.KnobColour = Color.DarkOrange
        Else
            RcTension.KnobColour = Color.Gray
        End If
        If RcTension.KnobColour = Color.DarkOrange Then
            CFLedobj.TensionAdjustActive = True
        Else
            CFLedobj.TensionAdjustActive = False
        End If
        CFLedobj.TensionAdjust = 10
        UpdateHDSTensionControl()
        Exit Sub
    End Sub

    Private Sub RcTension_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RcTension.MouseWheel
        If RcTension.MouseActive And RcTension.KnobColour = Color.DarkOrange Then
            ' WheelDirection sets the wheel's sense. With WheelDirection 1, a Delta of -120 gives
            ' a negative product, so the tension goes up.
            If (e.Delta * WheelDirection) < 0 Then
                DoTensionUp()
            Else
                DoTensionDown()
            End If
        End If
    End Sub

    Private Sub DoTensionUp()
        ' TensionAdjust stays within 0 to 20, one step at a time, and shows as -10 to +10.
        If CFLedobj.TensionAdjust < 20 Then
            CFLedobj.TensionAdjust += 1
            UpdateHDSTensionControl()
        End If
    End Sub

    Private Sub DoTensionDown()
        If CFLedobj.TensionAdjust > 0 Then
            CFLedobj.TensionAdjust -= 1
            UpdateHDSTensionControl()
        End If
    End Sub


    Private Sub UpdateHDSTensionControl()
        ' VB's / is floating division, so each step is 18 degrees. For example, 0 gives -180, 13
        ' gives 54 and 20 gives 180, so the full range covers one turn.
        RcTension.PointerAngle = 360 * (CFLedobj.TensionAdjust - 10) / 20
        RcTension.LabelText = (CFLedobj.TensionAdjust - 10).ToString
        RcTension.Invalidate()
    End Sub

    Private Sub HsInternalFPS_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub HsInternalFPS_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    ''' <summary>
    ''' This only reloads FlashFPS from the settings and redraws the knob.
    ''' </summary>
    Private Sub HsInternalFPS_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        UpdateIntFPS()
    End Sub

    Private Sub OsPrevFlash_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        PrevFlash()
        Exit Sub
    End Sub

    Private Sub RcPreview_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RcPreview.MouseWheel
        ' The same wheel rule as RcTension: the wheel acts only while the mouse is active and the
        ' knob is orange.
        If RcPreview.MouseActive And RcPreview.KnobColour = Color.DarkOrange Then
            If (e.Delta * WheelDirection) < 0 Then
                DoPreviewFPSup()
            Else
                DoPreviewFPSdown()
            End If
        End If
    End Sub

    Private Sub DoPreviewFPSup()
        ' FlashFPS stays within 1 to FPSLimit. Because the wheel acts only when the knob is
        ' already orange, the PrevFlash call keeps the preview on and pushes the new rate.
        If My.Settings.FlashFPS < My.Settings.FPSLimit Then My.Settings.FlashFPS += 1
        PrevFlash()
        Exit Sub
    End Sub

    Private Sub DoPreviewFPSdown()
        If My.Settings.FlashFPS > 1 Then My.Settings.FlashFPS -= 1
        PrevFlash()
    End Sub

    ''' <summary>
    ''' Unlike PreviewOn, this also passes My.Settings.FlashFPS to PICUSBobj through UpdateIntFPS.
    ''' </summary>
    Public Sub PrevFlash()
        RcPreview.KnobColour = Color.DarkOrange
        PICUSBobj.InternalFlash = True
        UpdateIntFPS()
        Exit Sub
    End Sub

    Private Sub RcPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RcPreview.Click
        ' The knob's colour is the preview state, so a click turns the preview on or off according
        ' to that colour.
        If RcPreview.KnobColour = Color.Gray Then
            PreviewOn()
        Else
            PreviewOff()
        End If
    End Sub

    ''' <summary>
    ''' This turns the flash on without sending FlashFPS, so PICUSBobj keeps the last rate it was
    ''' given.
    ''' </summary>
    Public Sub PreviewOn()
        RcPreview.KnobColour = Color.DarkOrange
        PICUSBobj.InternalFlash = True
    End Sub
    Public Sub PreviewOff()
        ' InternalFlash is written only when the knob was not gray, so repeated calls from the
        ' play buttons do not touch PICUSBobj.
        If RcPreview.KnobColour <> Color.Gray Then
            RcPreview.KnobColour = Color.Gray
            PICUSBobj.InternalFlash = False
        End If
    End Sub

    Private Sub UpdateIntFPS()
        PICUSBobj.FlashFPS = My.Settings.FlashFPS
        RcPreview.LabelText = PICUSBobj.FlashFPS.ToString("0") & " FPS"
        ' 25 FPS is one full turn. For example, 10 FPS puts the pointer at 144 degrees. The label
        ' is taken back from PICUSBobj and shown with no decimals.
        RcPreview.PointerAngle = 360 * (PICUSBobj.FlashFPS - 0) / 25
        RcPreview.Invalidate()
    End Sub

    Private Sub ObIntFPSup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ObIntFPSdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub NudSupTorque_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NudSupTorque.ValueChanged
        ' The value is divided by 10 for the set point. For example, 25 gives 2.5.
        CFLedobj.SupplyTorqueSetPoint = NudSupTorque.Value / 10
    End Sub

    Private Sub NudTakTorque_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NudTakTorque.ValueChanged
        CFLedobj.TakeupTorqueSetPoint = NudTakTorque.Value / 10
    End Sub

    Private Sub HSFastSpeed_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ObTensionDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ObTensionUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' This turns PICUSBobj's LED ADC reading on, and Button8 turns it off again.
        PICUSBobj.ReadLEDadcs = True
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        PICUSBobj.ReadLEDadcs = False
    End Sub

    Private Sub BuLEDmenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuLEDmenu.Click
        ' This uses the same TopMost save and restore around a modal dialog as the save-options
        ' button.
        Dim savetm As Boolean = Camviewer.TopMost
        Camviewer.TopMost = False
        Me.Focus()
        AutoWL.ShowDialog()
        Camviewer.TopMost = savetm
    End Sub

    Private Sub BuGammaMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuGammaMenu.Click
        Dim savetm As Boolean = Camviewer.TopMost
        Camviewer.TopMost = False
        Me.Focus()
        ' Once the dialog closes, Panel4 follows its LUT switch. DoEvents lets queued window
        ' messages run before AdjustRGBGamma recomputes, and Panel6 then follows the CMvisible
        ' setting.
        GammaDialog.ShowDialog()
        Panel4.Visible = GammaDialog.OsShowLUT.SwitchOn
        Application.DoEvents()
        AdjustRGBGamma()
        If My.Settings.CMvisible Then
            Panel6.Visible = True
        Else
            Panel6.Visible = False
        End If
        Camviewer.TopMost = savetm
        Exit Sub
    End Sub

    Private Sub ObDirectory_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ObDirectory.MouseClick
        Dim savetm As Boolean = Camviewer.TopMost
        Camviewer.TopMost = False
        Me.Focus()
        Dim result As Windows.Forms.DialogResult = FolderBrowserDialog1.ShowDialog()
        ' An empty path or a Cancel leaves TbDirectory unchanged, but TopMost is still restored
        ' before returning.
        If FolderBrowserDialog1.SelectedPath = "" Or result = Windows.Forms.DialogResult.Cancel Then
            Camviewer.TopMost = savetm
            Exit Sub
        End If
        ' A backslash is added to the chosen folder before it is stored.
        TbDirectory.Text = FolderBrowserDialog1.SelectedPath & "\"
        Camviewer.TopMost = savetm
    End Sub

    Private Sub LaFileIndex_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaFileIndex.DoubleClick
        ' Only the text is reset. filenum keeps counting, and EndSaveTimer goes on from this text.
        LaFileIndex.Text = "0"
    End Sub

    Private Sub BuTransportMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuTransportMenu.Click
        Dim savetm As Boolean = Camviewer.TopMost
        Camviewer.TopMost = False
        Me.Focus()
        TranspMenu.ShowDialog()
        Camviewer.TopMost = savetm
    End Sub

    Private Sub BuSaveMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim savetm As Boolean = Camviewer.TopMost
        Camviewer.TopMost = False
        Me.Focus()
        AVIoptions.ShowDialog()
        Camviewer.TopMost = savetm
    End Sub

    Private Sub OsRoberts_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OsRoberts.MouseClick
        ' FocusDetectMode True is the edge (Sobel) filter.
        Camviewer.FocusDetectMode = Not OsRoberts.SwitchOn
    End Sub

    Private Sub OsLog_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OsLog.MouseClick
        ' The switch state is saved as H_Log.
        My.Settings.H_Log = OsLog.SwitchOn

    End Sub

    Private Sub HsSliceLevel_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HsSliceLevel.ValueChanged
        ' The label shows the slider value as it changes.
        LaSliceLevel.Text = HsSliceLevel.Value.ToString
    End Sub

    Private Sub OsAllowR2R_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OsAllowR2R.MouseClick
        CFLedobj.AllowR2R = OsAllowR2R.SwitchOn
    End Sub

    Private Sub FilmReelSupply_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FilmReelSupply.MouseClick
        ' Reel wind direction can be changed only while the stop button is shown as selected. The
        ' flipped WindA is repainted and then sent to PICUSBobj.
        If Not ObStop.ShowSelectedState Then Exit Sub
        FilmReelSupply.WindA = Not FilmReelSupply.WindA
        FilmReelSupply.Invalidate()
        PICUSBobj.SupplyAB = FilmReelSupply.WindA
    End Sub

    Private Sub FilmReelTakeup_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FilmReelTakeup.MouseClick
        If Not ObStop.ShowSelectedState Then Exit Sub
        FilmReelTakeup.WindA = Not FilmReelTakeup.WindA
        FilmReelTakeup.Invalidate()
        PICUSBobj.TakeUpAB = FilmReelTakeup.WindA
    End Sub

    Private Sub CFled_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus

    End Sub

    Private Sub HsCaptsanTrim_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HsCaptsanTrim.ValueChanged
        ' The label shows 200 plus a tenth of the slider. For example, 25 shows 202.5 and -50
        ' shows 195.
        LaCapTrim.Text = (200 + HsCaptsanTrim.Value / 10).ToString
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Camviewer.Affinity = 4
    End Sub

    ''' <summary>
    ''' A click switches an LED knob between idle (gray) and adjusting (orange), as RcTension's does.
    ''' </summary>
    Private Sub RcLED_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RcRedLED.MouseClick, RcGreenLED.MouseClick, RcBlueLED.MouseClick, RcMasterLED.MouseClick
        ' sender is converted implicitly to the knob that was clicked. Gray becomes orange, and
        ' any other colour becomes gray.
        Dim knob As RotaryControl2 = sender
        If knob.KnobColour = Color.Gray Then
            knob.KnobColour = Color.DarkOrange
        Else
            knob.KnobColour = Color.Gray
        End If
        knob.Invalidate()
    End Sub

    ''' <summary>
    ''' While adjusting, each wheel step moves that channel's exposure count, or all three for the
    ''' master, by RGBStep within MIN_EXP_COUNT to MaxExpCount.
    ''' </summary>
    Private Sub RcLED_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RcRedLED.MouseWheel, RcGreenLED.MouseWheel, RcBlueLED.MouseWheel, RcMasterLED.MouseWheel
        Dim knob As RotaryControl2 = sender
        If Not (knob.MouseActive And knob.KnobColour = Color.DarkOrange) Then Exit Sub
        ' dir is +1 when the wheel product is negative. For example, red at 500 with an RGBStep of
        ' 20 becomes 520, unless that is past MaxExpCount.
        Dim dir As Integer = -1
        If e.Delta * WheelDirection < 0 Then dir = 1
        ' chanKnobs is indexed by channel number, so it depends on RED_CHAN through BLU_CHAN being
        ' 0 to 2, in red, green, blue order.
        Dim chanKnobs() As RotaryControl2 = {RcRedLED, RcGreenLED, RcBlueLED}
        For c As Integer = RED_CHAN To BLU_CHAN
            If knob Is RcMasterLED Or knob Is chanKnobs(c) Then
                RGBCActExposure(c) = Math.Max(MIN_EXP_COUNT, Math.Min(MaxExpCount, RGBCActExposure(c) + dir * RGBStep(c)))
            End If
        Next
        ' The counts are sent after every wheel step, even when clamping left them unchanged.
        SendLEDcounts()
    End Sub

    Private Sub RcGamma_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RcGammaRed.MouseWheel, RcGammaGreen.MouseWheel, RcGammaBlue.MouseWheel, RcGammaMaster.MouseWheel
        ' Only MouseActive is checked here, not the knob colour, so gamma knobs respond to the
        ' wheel in any colour. sender is late-bound.
        If Not sender.MouseActive Then Exit Sub
        Dim gamStep As Integer = -GAMMA_STEP
        If e.Delta * WheelDirection < 0 Then gamStep = GAMMA_STEP
        ' Each flag is true for its own knob or for the master, so the master moves all three
        ' gammas by one step.
        StepGammas(gamStep, sender Is RcGammaRed Or sender Is RcGammaMaster, sender Is RcGammaGreen Or sender Is RcGammaMaster, sender Is RcGammaBlue Or sender Is RcGammaMaster)
    End Sub

    ''' <summary>
    ''' A click puts that gamma, or all three for the master, back to 100.
    ''' </summary>
    Private Sub RcGamma_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RcGammaRed.MouseClick, RcGammaGreen.MouseClick, RcGammaBlue.MouseClick, RcGammaMaster.MouseClick
        If sender Is RcGammaRed Or sender Is RcGammaMaster Then CurRGamma = 100
        If sender Is RcGammaGreen Or sender Is RcGammaMaster Then CurGGamma = 100
        If sender Is RcGammaBlue Or sender Is RcGammaMaster Then CurBGamma = 100
        ' A step of 0 with all three flags set pushes the current gammas again, so the reset
        ' values take effect.
        StepGammas(0, True, True, True)
    End Sub

    ''' <summary>
    ''' In play (gray) the wheel sets the requested speed, 1 to 25 FPS, when a change is allowed. In
    ''' a wind (orange) it sets the wind speed in steps of 10.
    ''' </summary>
    Private Sub RcFPS_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RcFPS.MouseWheel
        ' The knob colour picks the mode. Orange is set by the wind buttons and gray by
        ' DeselectAllTransportButtons.
        If Not RcFPS.MouseActive Then Exit Sub
        Dim dir As Integer = -1
        If e.Delta * WheelDirection < 0 Then dir = 1
        If RcFPS.KnobColour = Color.DarkOrange Then
            ' For example, 140 plus one step up gives 150. The result stays within REEL_MIN_ON to
            ' 1023.
            CFLedobj.WindSpeed = Math.Max(REEL_MIN_ON, Math.Min(1023, CFLedobj.WindSpeed + 10 * dir))
            CFLedobj.FastSliderMoving = True
            ' Disabling and re-enabling restarts Tim300ms's interval, so FastSliderMoving is
            ' cleared only after 300 ms without a wheel step.
            Tim300ms.Enabled = False
            Tim300ms.Enabled = True
            UpdateFastWindControl(CFLedobj.WindSpeed)
        ElseIf CheckIfSpeedChangeAllowed() Then
            ' When CheckIfSpeedChangeAllowed is False, the wheel is ignored in play mode.
            CFLedobj.RequestedFPS = Math.Max(1, Math.Min(25, CFLedobj.RequestedFPS + dir))
            UpdateFPScontrol()
        End If
    End Sub

    ''' <summary>
    ''' This is the drag handle for Panel2, with its own flag GamPanelMousedown and the shared
    ''' m_Cursor_Offset.
    ''' </summary>
    Private Sub Label2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        GamPanelMousedown = True
        Panel2.Cursor = Cursors.SizeAll
        m_Cursor_Offset = New Point(e.X, e.Y)
    End Sub

    Private Sub Label2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove
        If Not GamPanelMousedown Then Exit Sub
        MovePanel(Panel2)
    End Sub

    Private Sub Label2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseUp
        Panel2.Cursor = Cursors.Default
        GamPanelMousedown = False
    End Sub

    ''' <summary>
    ''' This is the drag handle for PaHisto, with its own flag HistoPanelMouseDown.
    ''' </summary>
    Private Sub Label35_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label35.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        HistoPanelMouseDown = True
        PaHisto.Cursor = Cursors.SizeAll
        m_Cursor_Offset = New Point(e.X, e.Y)
    End Sub

    Private Sub Label35_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label35.MouseMove
        If Not HistoPanelMouseDown Then Exit Sub
        MovePanel(PaHisto)
    End Sub

    Private Sub Label35_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label35.MouseUp
        PaHisto.Cursor = Cursors.Default
        HistoPanelMouseDown = False
    End Sub

    ''' <summary>
    ''' This is the drag handle for PaSaveOptions, with its own flag SaveMouseDown.
    ''' </summary>
    Private Sub Label46_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label46.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        SaveMouseDown = True
        PaSaveOptions.Cursor = Cursors.SizeAll
        m_Cursor_Offset = New Point(e.X, e.Y)
    End Sub

    Private Sub Label46_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label46.MouseMove
        If Not SaveMouseDown Then Exit Sub
        MovePanel(PaSaveOptions)
    End Sub

    Private Sub Label46_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label46.MouseUp
        PaSaveOptions.Cursor = Cursors.Default
        SaveMouseDown = False
    End Sub

    ''' <summary>
    ''' This is the drag handle for PaTransport, with its own flag TransportPanelMouseDown.
    ''' </summary>
    Private Sub Label8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label8.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        TransportPanelMouseDown = True
        PaTransport.Cursor = Cursors.SizeAll
        m_Cursor_Offset = New Point(e.X, e.Y)
    End Sub

    Private Sub Label8_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label8.MouseMove
        If Not TransportPanelMouseDown Then Exit Sub
        MovePanel(PaTransport)
    End Sub

    Private Sub Label8_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label8.MouseUp
        PaTransport.Cursor = Cursors.Default
        TransportPanelMouseDown = False
    End Sub

    ''' <summary>
    ''' Ends a capture's save once the camera has let go of the file: counts it, moves on to the next
    ''' file index and shows the frames and length recorded, then starts RenameTimer.
    ''' </summary>
    Private Sub EndSaveTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndSaveTimer.Tick
        ' Opening with FileShare.None throws IOException while any other handle is open on the
        ' file, so the tick returns and the timer tries again on its next tick. A file that no
        ' longer exists skips straight to the counting. A file deleted between the two checks
        ' throws FileNotFoundException, an IOException, and the next tick then finds it gone.
        If File.Exists(LastSavedFile) Then
            Try
                File.Open(LastSavedFile, FileMode.Open, FileAccess.Read, FileShare.None).Dispose()
            Catch ex As IOException
                Exit Sub
            End Try
        End If
        ' The timer is disabled before counting, so each saved file is counted only once.
        EndSaveTimer.Enabled = False
        filenum += 1
        ' Val turns text that is not a number into 0, so such text becomes 1.
        LaFileIndex.Text = (Val(LaFileIndex.Text) + 1).ToString
        TSSLaFramesRecorded.Text = FramesRecorded.ToString
        UpdateLength()
        ' RenameTimer is started only after the counters and length are shown, so the rename
        ' happens on a later tick.
        RenameTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Adds the recording's start time to the finished file's name, and to its timing log's, so
    ''' that a file index that is reset (LaFileIndex double-click) and used again cannot overwrite
    ''' them.
    ''' </summary>
    Private Sub RenameTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameTimer.Tick
        ' The timer turns itself off on its first tick, so the rename is tried only once.
        RenameTimer.Enabled = False
        If Not File.Exists(LastSavedFile) Then Exit Sub
        ' A name such as cap12.avi gains "_" plus the start date as yyyyMMdd and "_" plus the time
        ' as HHmmss, before the extension.
        Dim stamped As String = Path.Combine(Path.GetDirectoryName(LastSavedFile), Path.GetFileNameWithoutExtension(LastSavedFile) & RecordStartTime.ToString("_yyyyMMdd_HHmmss") & Path.GetExtension(LastSavedFile))
        Try
            File.Move(LastSavedFile, stamped)
            ' The log is found by giving the old file name the .csv extension, and moves with the
            ' video under the stamped name.
            Dim recLog As String = Path.ChangeExtension(LastSavedFile, ".csv")
            If File.Exists(recLog) Then File.Move(recLog, Path.ChangeExtension(stamped, ".csv"))
            ' LastSavedFile changes only when both moves succeed. An IOException from either move,
            ' such as a target that already exists, ends the tick with no retry.
            LastSavedFile = stamped
        Catch ex As IOException
        End Try
    End Sub
End Class
