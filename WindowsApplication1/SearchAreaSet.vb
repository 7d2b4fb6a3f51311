Public Class SearchAreaSet

    ''' <summary>
    ''' True for Super 8, as the camera window's S8_R8, which decides the pair of settings it reads.
    ''' </summary>
    Private m_S8 As Boolean
    Private m_SavedX As Integer
    Private m_SavedY As Integer
    ''' <summary>
    ''' Stays False until Shown has loaded the values, so loading is not written back.
    ''' </summary>
    Private MeShown As Boolean = False

    Private Sub SearchAreaSet_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.TopMost = True
        MeShown = False
        m_S8 = CFLed.Camviewer.S8_R8
        If m_S8 Then
            LaFilm.Text = "Super 8"
            m_SavedX = My.Settings.S8SearchX
            m_SavedY = My.Settings.S8SearchY
        Else
            LaFilm.Text = "Regular 8"
            m_SavedX = My.Settings.R8SearchX
            m_SavedY = My.Settings.R8SearchY
        End If
        NudX.Value = m_SavedX
        NudY.Value = m_SavedY
        MeShown = True
    End Sub

    ''' <summary>
    ''' Each change is stored at once in the settings that the camera's sprocket search reads;
    ''' Cancel puts the saved values back.
    ''' </summary>
    Private Sub Nud_ValueChanged(sender As Object, e As EventArgs) Handles NudX.ValueChanged, NudY.ValueChanged
        If MeShown Then StoreValues(NudX.Value, NudY.Value)
    End Sub

    Private Sub StoreValues(x As Integer, y As Integer)
        If m_S8 Then
            My.Settings.S8SearchX = x
            My.Settings.S8SearchY = y
        Else
            My.Settings.R8SearchX = x
            My.Settings.R8SearchY = y
        End If
    End Sub

    Private Sub BuOK_Click(sender As Object, e As EventArgs) Handles BuOK.Click
        StoreValues(NudX.Value, NudY.Value)
        MeShown = False
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub BuCancel_Click(sender As Object, e As EventArgs) Handles BuCancel.Click
        MeShown = False
        StoreValues(m_SavedX, m_SavedY)
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

End Class
