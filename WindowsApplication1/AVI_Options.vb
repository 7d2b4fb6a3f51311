Public Class AVI_Options

    ''' <summary>
    ''' Whether a capture writes its frame timing log. The caller reads it after the dialog closes.
    ''' </summary>
    Public Property LogFiles As Boolean = My.Settings.LogFiles

    Private Sub AVI_Options_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.TopMost = True
        CbLogFiles.Checked = LogFiles
    End Sub

    Private Sub BuOK_Click(sender As Object, e As EventArgs) Handles BuOK.Click
        LogFiles = CbLogFiles.Checked
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
