Imports System.Windows.Forms
Imports System.Drawing

''' <summary>
''' Draws a horizontal gauge in a PictureBox: two filled blocks grow inward from both edges, and an
''' outlined gap stays between them. Setting Value repaints at once, while the colour and scale
''' setters take effect only at the next repaint.
''' </summary>
Public Class FAB
    Inherits PictureBox

    Private m_Width As Integer = 400
    Private m_Height As Integer = 50
    Private m_ValueMax As Double = 1000
    Private m_Value As Double = 50
    Private m_BarBorderColour As Color = Color.Yellow
    Private m_BarColour As Color = Color.Yellow
    Private m_LocX As Integer = 1
    Private m_LocY As Integer = 1

    ''' <summary>
    ''' Moves the control as well as storing the coordinate; LocY does the same for Top.
    ''' </summary>
    Public Property LocX() As Integer
        Get
            Return m_LocX
        End Get
        Set(ByVal Value As Integer)
            m_LocX = Value
            Me.Left = Value
        End Set
    End Property

    Public Property LocY() As Integer
        Get
            Return m_LocY
        End Get
        Set(ByVal Value As Integer)
            m_LocY = Value
            Me.Top = Value
        End Set
    End Property

    Public Property BarColour() As Color
        Get
            Return m_BarColour
        End Get
        Set(ByVal Value As Color)
            m_BarColour = Value
        End Set
    End Property

    Public Property BarBorderColour() As Color
        Get
            Return m_BarBorderColour
        End Get
        Set(ByVal Value As Color)
            m_BarBorderColour = Value
        End Set
    End Property

    Public Property ValueMax() As Double
        Get
            Return m_ValueMax
        End Get
        Set(ByVal Value As Double)
            m_ValueMax = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored halved and read back doubled, so a value round-trips unchanged while each edge block
    ''' shows half of it.
    ''' </summary>
    Public Property Value() As Double
        Get
            Return m_Value * 2
        End Get
        Set(ByVal newValue As Double)
            m_Value = newValue / 2
            Invalidate()
        End Set
    End Property

    Public Sub New()
    End Sub

    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        Dim g As Graphics = pe.Graphics
        g.SmoothingMode = Drawing.Drawing2D.SmoothingMode.HighQuality

        Dim r As Rectangle = Me.DisplayRectangle

        m_Width = r.Width
        m_Height = r.Height
        DrawBar(g, r)
    End Sub

    Private Sub DrawBar(ByVal g As Graphics, ByVal r As Rectangle)
        ' Pixels per value unit across the full width. ValueMax must be nonzero, since an infinite
        ' or NaN product makes the CInt below throw.
        Dim RatioPixHit As Double = r.Width / m_ValueMax
        Dim rLeft As Rectangle = Nothing
        Dim rMiddle As Rectangle = Nothing
        Dim rRight As Rectangle = Nothing

        rLeft.X = 0
        rLeft.Y = 0
        ' Example: with a width of 400, ValueMax 1000 and Value 200, m_Value is 100 and the ratio
        ' 0.4. Each side block is then 40 pixels and the outlined middle 320; when Value equals
        ' ValueMax the blocks meet and the middle is zero wide.
        rLeft.Width = CInt(m_Value * RatioPixHit)
        rLeft.Height = r.Height

        rMiddle.X = rLeft.X + rLeft.Width
        rMiddle.Y = 0
        rMiddle.Width = r.Width - (2 * rLeft.Width)
        rMiddle.Height = r.Height

        rRight.X = rLeft.X + rLeft.Width + rMiddle.Width
        rRight.Y = 0
        rRight.Width = rLeft.Width
        rRight.Height = r.Height

        Dim barpen As New Pen(m_BarBorderColour, 2)
        Dim BarBrush As New SolidBrush(m_BarColour)
        g.FillRectangle(BarBrush, rLeft)
        g.DrawRectangle(barpen, rMiddle)
        g.FillRectangle(BarBrush, rRight)
        barpen.Dispose()
        BarBrush.Dispose()
    End Sub
End Class
