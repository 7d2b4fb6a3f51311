Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Draws the vectorscope of the current frame from the module array DecimatedUV, zoomed by
''' setScale (in tenths: 10 puts U or V = 128 on the rim circle).
''' </summary>
Public Class VectorScopeClass
    Inherits Control

    Public Property setScale() As Integer = 10

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        BackColor = Color.Black
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Width < 8 Or Height < 8 Then Exit Sub

        Dim g As Graphics = e.Graphics
        Dim cx As Integer = Width \ 2
        Dim cy As Integer = Height \ 2
        Dim rim As Integer = Math.Min(Width, Height) \ 2 - 2
        Dim k As Double = rim / 128.0 * setScale / 10.0

        ' DecimatedUV(2 * i) = U and DecimatedUV(2 * i + 1) = V of decimated pixel i, each -128..127 with 0 = grey.
        ' Each pixel brightens with the number of samples that land on it.
        Dim uv As Integer() = DecimatedUV
        If uv IsNot Nothing Then
            Dim hits(Width * Height - 1) As Integer
            For i As Integer = 0 To uv.Length - 2 Step 2
                Dim x As Integer = cx + CInt(uv(i) * k)
                Dim y As Integer = cy - CInt(uv(i + 1) * k)
                If x >= 0 And x < Width And y >= 0 And y < Height Then hits(y * Width + x) += 1
            Next
            Dim bmp As New Bitmap(Width, Height)
            For p As Integer = 0 To hits.Length - 1
                If hits(p) > 0 Then
                    Dim v As Integer = Math.Min(255, 80 + hits(p) * 25)
                    bmp.SetPixel(p Mod Width, p \ Width, Color.FromArgb(v \ 2, v, v \ 2))
                End If
            Next
            g.DrawImageUnscaled(bmp, 0, 0)
            bmp.Dispose()
        End If

        Dim gridPen As New Pen(Color.FromArgb(90, 90, 90))
        g.DrawEllipse(gridPen, cx - rim, cy - rim, 2 * rim, 2 * rim)
        g.DrawLine(gridPen, cx - rim, cy, cx + rim, cy)
        g.DrawLine(gridPen, cx, cy - rim, cx, cy + rim)
        gridPen.Dispose()
    End Sub
End Class
