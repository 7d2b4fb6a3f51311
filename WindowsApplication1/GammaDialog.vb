''' <summary>
''' Dialog that returns OK when closed through its button and keeps the CMvisible setting in step
''' with its switch.
''' </summary>
Public Class GammaDialog
    Private Sub BuOK_Click(sender As Object, e As EventArgs) Handles BuOK.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub


    Private Sub OsShowCM_MouseClick(sender As Object, e As MouseEventArgs) Handles OsShowCM.MouseClick

        My.Settings.CMvisible = OsShowCM.SwitchOn

    End Sub

    Private Sub GammaDialog_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.TopMost = True
        ' Loads the saved value each time the dialog appears, so the switch matches the setting.
        OsShowCM.SwitchOn = My.Settings.CMvisible
    End Sub

End Class
