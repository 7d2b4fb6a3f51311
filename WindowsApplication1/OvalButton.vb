Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D

''' <summary>
''' A rounded push button. A click latches ShowSelectedState before Click and MouseClick are raised
''' (the forms clear the other buttons in MouseDown first); code clears it.
''' </summary>
Public Class OvalButton
    Inherits Control

    ''' <summary>
    ''' The latched selection, kept apart from m_Pressed, which lasts only from MouseDown to
    ''' MouseUp; OnPaint reads the two separately, so a selected button that is being pressed draws
    ''' as darkened orange.
    ''' </summary>
    Private m_ShowSelectedState As Boolean = False
    Private m_Pressed As Boolean = False
    ''' <summary>
    ''' Starts empty, so a button whose LabelText is never set draws no text.
    ''' </summary>
    Private m_LabelText As String = ""

    Public Property BorderColour() As Color = Color.DimGray

    Public Property LabelText() As String
        Get
            Return m_LabelText
        End Get
        Set(ByVal value As String)
            m_LabelText = value
            Invalidate()
        End Set
    End Property

    Public Property ShowSelectedState() As Boolean
        Get
            Return m_ShowSelectedState
        End Get
        Set(ByVal value As Boolean)
            ' No event is raised and the same value still repaints, so a form that clears the
            ' other buttons must do its own follow-up work.
            m_ShowSelectedState = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' True latches the button as a click does, raising no click: the caller does the button's
    ''' action after it, as a click's handler does.
    ''' </summary>
    Public WriteOnly Property ClickSim() As Boolean
        Set(ByVal value As Boolean)
            ' False does nothing here; only ShowSelectedState = False clears the latch.
            If value Then ShowSelectedState = True
        End Set
    End Property

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        ForeColor = Color.White
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        ' Set for any mouse button, since e.Button is not checked.
        m_Pressed = True
        Invalidate()
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        ShowSelectedState = True
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        ' Cleared on every MouseUp, so the darker face shows only while a button is held.
        m_Pressed = False
        Invalidate()
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' At a Width or Height of 3 the inset rectangle below would be 0 wide or high.
        If Width < 4 Or Height < 4 Then Exit Sub

        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.HighQuality
        ' Inset by 1 px on each side so that the 2 px border pen is not clipped at the control's
        ' edges.
        Dim r As New Rectangle(1, 1, Width - 3, Height - 3)
        ' For example, an 80x24 button gives r = 77x21 and d = 21: two half circles 21 across,
        ' joined by straight top and bottom edges.
        Dim d As Integer = Math.Min(r.Height, r.Width)

        Dim path As New GraphicsPath()
        ' The left arc sweeps from 90 to 270 degrees (bottom, through left, to top) and the right
        ' arc from 270 through 0 to 90; CloseFigure adds the bottom edge.
        path.AddArc(r.X, r.Y, d, d, 90, 180)
        path.AddArc(r.Right - d, r.Y, d, d, 270, 180)
        path.CloseFigure()

        ' Selected buttons are lit orange; a press darkens the face.
        Dim top As Color = Color.FromArgb(90, 90, 90)
        Dim bottom As Color = Color.FromArgb(30, 30, 30)
        Dim textColour As Color = ForeColor
        If m_ShowSelectedState Then
            top = Color.Orange
            bottom = Color.DarkOrange
            textColour = Color.Black
        End If
        If m_Pressed Then
            top = ControlPaint.Dark(top)
            bottom = ControlPaint.Dark(bottom)
        End If
        ' Only the text greys out; a disabled button still shows its selected colours.
        If Not Enabled Then textColour = Color.Gray

        ' The 90 degree angle runs the gradient downward over the whole client area, top colour at
        ' the top.
        Dim faceBrush As New LinearGradientBrush(New Rectangle(0, 0, Width, Height), top, bottom, 90.0F)
        Dim borderPen As New Pen(BorderColour, 2)
        Dim textBrush As New SolidBrush(textColour)
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center

        g.FillPath(faceBrush, path)
        g.DrawPath(borderPen, path)
        g.DrawString(m_LabelText, Font, textBrush, New RectangleF(r.X, r.Y, r.Width, r.Height), sf)

        ' All of these are created on each paint, so they are disposed on each paint.
        path.Dispose()
        faceBrush.Dispose()
        borderPen.Dispose()
        textBrush.Dispose()
        sf.Dispose()
    End Sub
End Class
