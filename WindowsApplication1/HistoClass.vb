Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Shows the luma, red, green and blue histograms of the camera window's current frame, on a log
''' scale while H_Log is set. A timer repaints it five times a second while it is visible; each
''' paint reads the histograms afresh.
''' </summary>
Public Class HistoClass
    Inherits Control

    Private WithEvents RefreshTimer As New System.Windows.Forms.Timer With {.Interval = 200, .Enabled = True}

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        BackColor = Color.Black
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then RefreshTimer.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private Sub RefreshTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshTimer.Tick
        If Visible Then Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Width < 4 Or Height < 4 Then Exit Sub

        ' Bins and steps must be set before the first read. Luma is read first because reading it
        ' overwrites the colour maxima that the camera window keeps.
        CFLed.Camviewer.HistoBins = 256
        CFLed.Camviewer.HistoSteps = HistoSteps
        Dim luma As Integer() = CFLed.Camviewer.GetLumaHisto
        Dim red As Integer() = CFLed.Camviewer.GetRedHisto
        Dim green As Integer() = CFLed.Camviewer.GetGreenHisto
        Dim blue As Integer() = CFLed.Camviewer.GetBlueHisto
        If luma Is Nothing OrElse red Is Nothing OrElse green Is Nothing OrElse blue Is Nothing Then Exit Sub
        If luma.Length < 256 Or red.Length < 256 Or green.Length < 256 Or blue.Length < 256 Then Exit Sub

        ' Scaled to the tallest bin, leaving out the clipped ends 0 and 255.
        Dim peak As Integer = 1
        For Each hist As Integer() In {luma, red, green, blue}
            For i As Integer = 1 To 254
                peak = Math.Max(peak, hist(i))
            Next
        Next

        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim lumaPts As PointF() = CurvePoints(luma, peak)
        Dim fill(257) As PointF
        lumaPts.CopyTo(fill, 0)
        fill(256) = New PointF(Width - 1, Height - 1)
        fill(257) = New PointF(0, Height - 1)
        Dim lumaBrush As New SolidBrush(Color.FromArgb(110, 110, 110))
        g.FillPolygon(lumaBrush, fill)
        lumaBrush.Dispose()
        g.DrawLines(Pens.Red, CurvePoints(red, peak))
        g.DrawLines(Pens.Lime, CurvePoints(green, peak))
        g.DrawLines(Pens.DodgerBlue, CurvePoints(blue, peak))
    End Sub

    Private Function CurvePoints(ByVal hist As Integer(), ByVal peak As Integer) As PointF()
        Dim pts(255) As PointF
        Dim logScale As Boolean = My.Settings.H_Log
        For i As Integer = 0 To 255
            Dim level As Single
            If logScale Then
                level = CSng(Math.Min(1.0, Math.Log(1 + hist(i)) / Math.Log(1 + peak)))
            Else
                level = CSng(Math.Min(1.0, hist(i) / peak))
            End If
            pts(i) = New PointF(i * (Width - 1) / 255.0F, (Height - 1) * (1 - level))
        Next
        Return pts
    End Function
End Class
