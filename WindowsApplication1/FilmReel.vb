Imports System.Drawing
Imports System.Windows
Imports System.Windows.Forms

Imports System.Drawing.Drawing2D


Public Class FilmReel
    Inherits Control

    Public Property ReelColourStart() As Color = Color.Red

    Public Property ReelColourStop() As Color = Color.DarkRed

    Public Property ReelColourBorder() As Color = Color.Black
    Public Property ReelColourInsert() As Color = Color.White

    Public Property WindA() As Boolean = True
    Public Property SupplyReel() As Boolean = True

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.HighQuality
        Dim r As Rectangle = Me.DisplayRectangle
        Dim bounds As Rectangle = New Rectangle(0, 0, r.Width - 1, r.Height - 1)

        Dim ellipseWidth As Integer = bounds.Width * 3 \ 4 - 1
        Dim ellipseHeight As Integer = bounds.Height * 3 \ 4 - 1
        Dim ellipseX As Integer = bounds.Width \ 8
        Dim ellipseY As Integer = bounds.Height \ 8
        Dim ellipseBounds As New Rectangle(ellipseX + 1, ellipseY + 1, ellipseWidth, ellipseHeight)
        Dim InserBounds As New Rectangle(ellipseX * 3 + 1, ellipseY * 3, ellipseWidth \ 3, ellipseHeight \ 3 + 2)
        Dim ReelColourBorderPen As New Pen(ReelColourBorder, 1)
        Dim ReelDrawBrush As New Drawing2D.LinearGradientBrush(bounds, ReelColourStart, ReelColourStop, 90.0F)
        Dim InserBrush As New SolidBrush(ReelColourInsert)


        g.FillEllipse(ReelDrawBrush, bounds)

        Dim startAngle As Single = 0

        Dim noodlePen As New Pen(ReelColourBorder, 2)
        Dim round As New AdjustableArrowCap(4.0F, 4.0F)
        If WindA Then
            noodlePen.CustomEndCap = round
            If Enabled Then
                noodlePen.Color = Color.Black
                InserBrush.Color = Color.Black
            Else
                noodlePen.Color = Color.DimGray
                InserBrush.Color = Color.DimGray
            End If
            If SupplyReel Then
                startAngle = 260
            Else
                startAngle = 120
            End If

        Else
            noodlePen.CustomStartCap = round
            If Enabled Then
                noodlePen.Color = Color.Red
                InserBrush.Color = Color.Red
            Else
                noodlePen.Color = Color.DarkRed
                InserBrush.Color = Color.DarkRed
            End If
            If SupplyReel Then
                startAngle = 120
            Else
                startAngle = 260
            End If
        End If

        g.DrawArc(noodlePen, ellipseBounds, startAngle, 160)

        Dim wineFont As Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point)
        Dim wineBrush As StringFormat = New StringFormat()
        wineBrush.Alignment = StringAlignment.Center
        wineBrush.LineAlignment = StringAlignment.Center

        If WindA Then
            g.DrawString("A", wineFont, InserBrush, InserBounds, wineBrush)
        Else
            g.DrawString("B", wineFont, InserBrush, InserBounds, wineBrush)
        End If

        wineFont.Dispose()
        wineBrush.Dispose()
        noodlePen.Dispose()
        round.Dispose()

        ReelColourBorderPen.Dispose()
        ReelDrawBrush.Dispose()

        InserBrush.Dispose()

    End Sub

End Class
