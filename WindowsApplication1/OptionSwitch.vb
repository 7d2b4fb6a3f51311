Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D

''' <summary>
''' A small slide switch. A user's click flips SwitchOn before Click and MouseClick are raised, so
''' their handlers read the new state; setting SwitchOn from code only repaints.
''' </summary>
Public Class OptionSwitch
    Inherits Control
    Implements System.ComponentModel.ISupportInitialize

    Private m_SwitchOn As Boolean = False

    Public Property OnColour() As Color = Color.LightGray
    Public Property OnRingColour() As Color = Color.DarkOrange

    Public Property SwitchOn() As Boolean
        Get
            Return m_SwitchOn
        End Get
        Set(ByVal value As Boolean)
            m_SwitchOn = value
            Invalidate()
        End Set
    End Property

    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        Size = New Size(26, 16)
    End Sub

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        ' Click comes before MouseClick, so both see the new state.
        SwitchOn = Not m_SwitchOn
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Width < 4 Or Height < 4 Then Exit Sub

        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.HighQuality
        Dim track As New Rectangle(1, 1, Width - 3, Height - 3)
        Dim d As Integer = track.Height

        Dim path As New GraphicsPath()
        path.AddArc(track.X, track.Y, d, d, 90, 180)
        path.AddArc(track.Right - d, track.Y, d, d, 270, 180)
        path.CloseFigure()

        ' The knob sits at the left when off and at the right when on.
        Dim trackColour As Color = Color.FromArgb(40, 40, 40)
        Dim ringColour As Color = Color.Gray
        Dim knobX As Integer = track.X
        If m_SwitchOn Then
            trackColour = OnColour
            ringColour = OnRingColour
            knobX = track.Right - d
        End If
        Dim knobColour As Color = Color.DarkGray
        If Enabled Then knobColour = Color.WhiteSmoke
        Dim trackBrush As New SolidBrush(trackColour)
        Dim ringPen As New Pen(ringColour, 2)
        Dim knobBrush As New SolidBrush(knobColour)
        g.FillPath(trackBrush, path)
        g.DrawPath(ringPen, path)

        Dim knob As New Rectangle(knobX, track.Y, d, d)
        knob.Inflate(-2, -2)
        g.FillEllipse(knobBrush, knob)
        g.DrawEllipse(Pens.DimGray, knob)

        path.Dispose()
        trackBrush.Dispose()
        ringPen.Dispose()
        knobBrush.Dispose()
    End Sub
End Class
