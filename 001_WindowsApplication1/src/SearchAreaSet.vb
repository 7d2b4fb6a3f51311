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
        ' The camera reads its search area at column X * 2 and row Y + the gauge's start offset,
        ' straight from the frame buffer, so the largest area of each gauge (USBcamform.3.vb S8_R8)
        ' must stay inside the sensor. The column may be rounded up by 5 to a 6-pixel group.
        Dim areaW As Integer = 960
        Dim areaH As Integer = 888
        Dim offY As Integer = SearchStartR8offsetY
        If m_S8 Then
            areaW = 576
            areaH = 1008
            offY = SearchStartS8offsetY
            LaFilm.Text = "Super 8"
            m_SavedX = My.Settings.S8SearchX
            m_SavedY = My.Settings.S8SearchY
        Else
            LaFilm.Text = "Regular 8"
            m_SavedX = My.Settings.R8SearchX
            m_SavedY = My.Settings.R8SearchY
        End If
        NudX.Minimum = 0
        NudX.Maximum = Math.Max(0, (CFLed.Camviewer.SensorWidth - areaW - 6) \ 2)
        NudY.Minimum = -offY
        NudY.Maximum = Math.Max(-offY, CFLed.Camviewer.SensorHeight - areaH - offY - 1)
        NudX.Value = Math.Min(Math.Max(m_SavedX, NudX.Minimum), NudX.Maximum)
        NudY.Value = Math.Min(Math.Max(m_SavedY, NudY.Minimum), NudY.Maximum)
        MeShown = True
    End Sub

    ''' <summary>
    ''' The camera reads the settings on every frame, so the search area follows while the values
    ''' change.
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
