''' <summary>
''' A form that starts Timer1 when it loads and closes itself on the first tick.
''' </summary>
Public Class TimedMsgBox

    Private Sub TimedMsgBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Me.Close()
    End Sub

End Class
