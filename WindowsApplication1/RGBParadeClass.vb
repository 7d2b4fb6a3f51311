Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms

''' <summary>
''' Draws the RGB parade the camera window hands over, brightened by the gamma in
''' My.Settings.ParadeGamma (100 = linear, lower = brighter faint traces).
''' </summary>
Public Class RGBParadeClass
    Inherits Control

    Public Property HistoDataWidth() As Integer
    Public Property HistoDataHeight() As Integer
    ' HistoArray(y * w + x) = brightness 0-255 of level y (0 = black, drawn at the bottom) in column x; columns [0, w\3) red, [w\3, 2w\3) green, the rest blue.
    Public Property HistoArray() As Byte()

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        BackColor = Color.Black
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        Dim w As Integer = HistoDataWidth
        Dim h As Integer = HistoDataHeight
        Dim data As Byte() = HistoArray
        If w < 3 Or h < 1 OrElse data Is Nothing OrElse data.Length < w * h Then Exit Sub

        Dim gamma As Double = My.Settings.ParadeGamma / 100
        Dim lut(255) As Integer
        For v As Integer = 0 To 255
            lut(v) = CInt(255 * Math.Pow(v / 255, gamma))
        Next

        ' One ARGB pixel per data byte, in the channel's colour; row 0 of the bitmap is the top level.
        Dim pix(w * h - 1) As Integer
        For y As Integer = 0 To h - 1
            Dim row As Integer = (h - 1 - y) * w
            For x As Integer = 0 To w - 1
                Dim v As Integer = lut(data(y * w + x))
                Dim shift As Integer = 16 - 8 * (x * 3 \ w)
                pix(row + x) = &HFF000000 Or (v << shift)
            Next
        Next

        Dim bmp As New Bitmap(w, h, PixelFormat.Format32bppArgb)
        Dim bd As BitmapData = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
        For y As Integer = 0 To h - 1
            Runtime.InteropServices.Marshal.Copy(pix, y * w, bd.Scan0 + y * bd.Stride, w)
        Next
        bmp.UnlockBits(bd)

        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
        e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
        e.Graphics.DrawImage(bmp, ClientRectangle)
        bmp.Dispose()
    End Sub
End Class
