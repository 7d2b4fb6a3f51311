Public Class FrmDispZoom

    ''' <summary>
    ''' The value is the magnification times 100. Whoever changes it, the user or the camera
    ''' window's SetMagnification (preset buttons, start-up), the camera display follows, since
    ''' nothing else applies the magnification.
    ''' </summary>
    Private Sub HScrollBar1_ValueChanged(sender As Object, e As EventArgs) Handles HScrollBar1.ValueChanged
        Label1.Text = HScrollBar1.Value & " %"
        CFLed.Camviewer.Magnification = HScrollBar1.Value / 100
        CFLed.Camviewer.ResizeWindow(HScrollBar1.Value / 100)
    End Sub

    Private Sub BuOK_Click(sender As Object, e As EventArgs) Handles BuOK.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
