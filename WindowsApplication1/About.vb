Public Class About

    ''' <summary>
    ''' The program version, shown as given.
    ''' </summary>
    Public WriteOnly Property setC2Dversion As String
        Set(value As String)
            LaC2Dversion.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The controller board's firmware version, shown as given.
    ''' </summary>
    Public WriteOnly Property setCFLEDversion As String
        Set(value As String)
            LaCFLEDversion.Text = value
        End Set
    End Property

    Private Sub BuOK_Click(sender As Object, e As EventArgs) Handles BuOK.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
