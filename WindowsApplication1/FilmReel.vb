Imports System.Drawing
Imports System.Windows
Imports System.Windows.Forms

Imports System.Drawing.Drawing2D


''' <summary>
''' Paints a film reel symbol: a gradient-filled circle, a 160-degree arrowed arc on an inset circle
''' for the wind direction, and a centred "A" or "B" label. WindA picks the arrow end, the label and
''' the colour scheme. Enabled picks the bright or dim shade, and SupplyReel together with WindA
''' picks where the arc starts.
''' </summary>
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
        ' One pixel smaller than the client area, so the outer ellipse's right and bottom edges
        ' stay inside the control.
        Dim bounds As Rectangle = New Rectangle(0, 0, r.Width - 1, r.Height - 1)

        ' For an 80×80 control, bounds are 79×79, which places the arc ellipse at (10,10) sized
        ' 58×58 and the label box at (28,27) sized 19×21.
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

        Dim arrowPen As New Pen(ReelColourBorder, 2)
        Dim arrowCap As New AdjustableArrowCap(4.0F, 4.0F)
        ' The arrow colour and the label colour are set together in both branches, replacing
        ' ReelColourInsert each time.
        If WindA Then
            arrowPen.CustomEndCap = arrowCap
            If Enabled Then
                arrowPen.Color = Color.Black
                InserBrush.Color = Color.Black
            Else
                arrowPen.Color = Color.DimGray
                InserBrush.Color = Color.DimGray
            End If
            ' GDI+ angles run clockwise from the positive x axis. A 160-degree sweep from 260
            ' covers the upper right up to 60, and a sweep from 120 covers the lower left up to
            ' 280.
            If SupplyReel Then
                startAngle = 260
            Else
                startAngle = 120
            End If

        Else
            ' A start cap puts the arrowhead at the arc's beginning, so this arrow points
            ' counter-clockwise, the opposite of the A case.
            arrowPen.CustomStartCap = arrowCap
            If Enabled Then
                arrowPen.Color = Color.Red
                InserBrush.Color = Color.Red
            Else
                arrowPen.Color = Color.DarkRed
                InserBrush.Color = Color.DarkRed
            End If
            ' Start angles are swapped relative to WindA, so the same reel type draws its arc on
            ' the opposite half for the two directions.
            If SupplyReel Then
                startAngle = 120
            Else
                startAngle = 260
            End If
        End If

        g.DrawArc(arrowPen, ellipseBounds, startAngle, 160)

        Dim labelFont As Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point)
        Dim labelFormat As StringFormat = New StringFormat()
        labelFormat.Alignment = StringAlignment.Center
        labelFormat.LineAlignment = StringAlignment.Center

        If WindA Then
            g.DrawString("A", labelFont, InserBrush, InserBounds, labelFormat)
        Else
            g.DrawString("B", labelFont, InserBrush, InserBounds, labelFormat)
        End If

        labelFont.Dispose()
        labelFormat.Dispose()
        arrowPen.Dispose()
        arrowCap.Dispose()

        ReelColourBorderPen.Dispose()
        ReelDrawBrush.Dispose()

        InserBrush.Dispose()

    End Sub

End Class
