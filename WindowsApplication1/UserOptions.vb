''' <summary>
''' Options dialog whose switch and combo box handlers push each choice to both the device object on
''' CFLed and My.Settings, so it persists. The Shown handler loads the saved trigger delay and only
''' then sets MeShown.
''' </summary>
Public Class UserOptions


    Private MeShown As Boolean = False

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Setting SelectedIndex in the Shown handler raises this event, so the flag stops that
        ' load from being applied to the device as a user change.
        If MeShown Then
            My.Settings.SelectedTrigDelay = ComboBox1.SelectedIndex ' save Trigdelay selection
            ' CUInt requires every combo item to be numeric text.
            CFLed.PICUSBobj.TrigDelay = CUInt(ComboBox1.SelectedItem) ' Set selected trigger delay
        End If
    End Sub

    Private Sub BuFWUpdate_Click(sender As Object, e As EventArgs) Handles BuFWUpdate.Click

        CFLed.BootLoader.ShowDialog()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Close()

    End Sub

    Private Sub OptionSwitch2_MouseClick(sender As Object, e As MouseEventArgs) Handles OptionSwitch2.MouseClick
        CFLed.PaDiagnostics.Visible = OptionSwitch2.SwitchOn
    End Sub

    Private Sub UserOptions_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Label4.Text = "Trigger delay " & Chr(181) & "s"


        ComboBox1.SelectedIndex = My.Settings.SelectedTrigDelay
        ComboBox1.Text = ComboBox1.SelectedItem.ToString()

        OptionSwitch1.Invalidate()
        OptionSwitch2.Invalidate()
        OsMLM.Invalidate()

        MeShown = True

    End Sub

    Private Sub OptionSwitch1_MouseClick(sender As Object, e As MouseEventArgs) Handles OptionSwitch1.MouseClick
        If OptionSwitch1.SwitchOn Then
            ' Direction is stored as +1 or -1.
            CFLed.WheelDirection = 1
        Else
            CFLed.WheelDirection = -1
        End If
        My.Settings.ReverseMouseWheel = CFLed.WheelDirection

    End Sub

    Private Sub OsMLM_MouseClick(sender As Object, e As MouseEventArgs) Handles OsMLM.MouseClick
        CFLed.PICUSBobj.MagicLaserMode = OsMLM.SwitchOn
        My.Settings.MLMactive = OsMLM.SwitchOn
    End Sub

    Private Sub OsSprocketEdge_MouseClick(sender As Object, e As EventArgs) Handles OsSprocketEdge.MouseClick
        ' The setting and the device flag both hold the inverse of the switch state.
        My.Settings.LaserPosEdge = Not (OsSprocketEdge.SwitchOn)
        CFLed.PICUSBobj.LeadingEdgeTrigger = Not (OsSprocketEdge.SwitchOn)
        ' Turning the edge switch on also forces magic laser mode off, saving and applying that
        ' too.
        If OsSprocketEdge.SwitchOn = True Then
            OsMLM.SwitchOn = False
            CFLed.PICUSBobj.MagicLaserMode = OsMLM.SwitchOn
            My.Settings.MLMactive = OsMLM.SwitchOn
        End If
    End Sub
End Class
