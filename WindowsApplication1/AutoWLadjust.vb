''' <summary>
''' Edits four target values held in My.Settings: Shown copies them into the spin boxes, and OK
''' copies them back before closing, so the settings change only on OK.
''' </summary>
Public Class AutoWLadjust

    Private Sub AutoWLadjust_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.TopMost = True
        NudRed.Value = My.Settings.RWLtarget
        NudGreen.Value = My.Settings.GWLtarget
        NudBlue.Value = My.Settings.BWLtarget
        NudLuma.Value = My.Settings.LWLTarget
    End Sub

    Private Sub BuOK_Click(sender As Object, e As EventArgs) Handles BuOK.Click
        My.Settings.RWLtarget = NudRed.Value
        My.Settings.GWLtarget = NudGreen.Value
        My.Settings.BWLtarget = NudBlue.Value
        My.Settings.LWLTarget = NudLuma.Value
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' The settings stay as they were, and the next Shown reloads them over any edits left in the
    ''' spin boxes.
    ''' </summary>
    Private Sub BuCancel_Click(sender As Object, e As EventArgs) Handles BuCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

End Class
