Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D

''' <summary>
''' A round knob with a pointer and a label. The forms turn it with the wheel, so it takes the focus
''' when the pointer enters (the wheel goes to the focused control); MouseActive tells the handlers
''' the pointer is over it. With ChanEnabled False it is grey and raises no click or wheel events.
''' </summary>
Public Class RotaryControl2
    Inherits Control

    Private m_KnobColour As Color = Color.Gray
    Private m_ChanEnabled As Boolean = True
    ''' <summary>
    ''' Changed only by MouseEnter and MouseLeave, never by focus.
    ''' </summary>
    Private m_MouseActive As Boolean = False
    Private m_LabelText As String = ""
    Private m_PointerAngle As Double = 0

    Public Property LabelText() As String
        Get
            Return m_LabelText
        End Get
        Set(ByVal value As String)
            m_LabelText = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Degrees clockwise from straight up; may be negative.
    ''' </summary>
    Public Property PointerAngle() As Double
        Get
            Return m_PointerAngle
        End Get
        Set(ByVal value As Double)
            m_PointerAngle = value
            Invalidate()
        End Set
    End Property

    Public Property KnobColour() As Color
        Get
            Return m_KnobColour
        End Get
        Set(ByVal value As Color)
            m_KnobColour = value
            Invalidate()
        End Set
    End Property

    Public Property ChanEnabled() As Boolean
        Get
            Return m_ChanEnabled
        End Get
        Set(ByVal value As Boolean)
            m_ChanEnabled = value
            Invalidate()
        End Set
    End Property

    Public ReadOnly Property MouseActive() As Boolean
        Get
            Return m_MouseActive
        End Get
    End Property

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        ForeColor = Color.White
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        m_MouseActive = True
        ' Hovering takes the focus from whatever control had it, a text box being typed in
        ' included.
        Focus()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        ' The focus is kept after the pointer leaves, so wheel events still arrive, now with
        ' MouseActive False.
        m_MouseActive = False
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        ' Only Click, MouseClick and MouseWheel are held back when ChanEnabled is False;
        ' MouseDown, MouseUp and the enter and leave handling still run.
        If m_ChanEnabled Then MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        If m_ChanEnabled Then MyBase.OnMouseClick(e)
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        If m_ChanEnabled Then MyBase.OnMouseWheel(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' At 7 px the knob diameter d would be 4 or less, too small for the rim, pointer and
        ' label.
        If Width < 8 Or Height < 8 Then Exit Sub

        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.HighQuality
        ' The smaller side less 3 px leaves room for the 2 px rim. For example, 40x30 gives d = 27
        ' and a knob at (6, 1), centred.
        Dim d As Integer = Math.Min(Width, Height) - 3
        Dim knob As New Rectangle((Width - d) \ 2, (Height - d) \ 2, d, d)
        Dim cx As Single = knob.X + d / 2.0F
        Dim cy As Single = knob.Y + d / 2.0F

        Dim face As Color = Color.DimGray
        Dim lineColour As Color = Color.Gray
        Dim textColour As Color = Color.Gray
        If m_ChanEnabled Then
            face = m_KnobColour
            lineColour = Color.White
            textColour = ForeColor
        End If
        ' A vertical gradient, lighter at the top and darker at the bottom, of the colour chosen
        ' above.
        Dim faceBrush As New LinearGradientBrush(knob, ControlPaint.Light(face), ControlPaint.Dark(face), 90.0F)
        Dim rimPen As New Pen(Color.FromArgb(30, 30, 30), 2)
        g.FillEllipse(faceBrush, knob)
        g.DrawEllipse(rimPen, knob)

        ' The pointer runs from 60% to 90% of the radius.
        Dim a As Double = m_PointerAngle * Math.PI / 180
        ' With d = 27, rad is 13.5, so the pointer runs from 8.1 to 12.15 px out from the centre.
        Dim rad As Single = d / 2.0F
        ' The pen is d\12 px wide but never under 2: d = 27 gives 2, d = 60 gives 5.
        Dim pointerPen As New Pen(lineColour, Math.Max(2, d \ 12))
        pointerPen.StartCap = LineCap.Round
        pointerPen.EndCap = LineCap.Round
        g.DrawLine(pointerPen, cx + CSng(Math.Sin(a)) * rad * 0.6F, cy - CSng(Math.Cos(a)) * rad * 0.6F,
                   cx + CSng(Math.Sin(a)) * rad * 0.9F, cy - CSng(Math.Cos(a)) * rad * 0.9F)

        Dim textBrush As New SolidBrush(textColour)
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        ' The label is centred on the knob, so the pointer ring surrounds it.
        g.DrawString(m_LabelText, Font, textBrush, New RectangleF(knob.X, knob.Y, knob.Width, knob.Height), sf)

        ' These are created on each paint, so they are disposed on each paint.
        faceBrush.Dispose()
        rimPen.Dispose()
        pointerPen.Dispose()
        textBrush.Dispose()
        sf.Dispose()
    End Sub
End Class
