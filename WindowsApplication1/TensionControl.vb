' A PictureBox that paints its display area as two side-by-side gradient halves plus a vertical
' white marker whose x position shows Value scaled against Maximum. OnPaint copies the current
' display size into mWidth and mHeight, then DrawWedges builds both halves and the marker from
' those fields. Setting Value repaints at once, while changing Maximum, Minimum or a colour shows
' only at the next repaint. When the control is disabled, the outer ends use gray and no outlines
' are drawn.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D

Public Class TensionControl
    Inherits PictureBox
    ''' <summary>
    ''' Holds the size from the last paint; DrawWedges reads these, so they are refreshed in OnPaint
    ''' before each draw.
    ''' </summary>
    Private mWidth As Integer = 200
    Private mHeight As Integer = 20
    Private mLeftMinCol As System.Drawing.Color = System.Drawing.Color.White
    Private mLeftMaxCol As System.Drawing.Color = System.Drawing.Color.Blue
    Private mRightMinCol As System.Drawing.Color = System.Drawing.Color.White
    Private mRightMaxCol As System.Drawing.Color = System.Drawing.Color.Red
    Private mPntrCol As System.Drawing.Color = System.Drawing.Color.White
    Private mPntrWidth As Integer = 1
    Private mValueMin As Integer = 0
    Private mValueMax As Integer = 20
    Private mValue As Integer = 10
    ''' <summary>
    ''' When true, DrawWedges outlines the left half in black; mRightDown does the same for the
    ''' right half.
    ''' </summary>
    Private mLeftDown As Boolean = False
    Private mRightDown As Boolean = False

    Public ReadOnly Property LeftDown() As Boolean
        Get
            Return mLeftDown
        End Get
    End Property

    Public ReadOnly Property RightDown() As Boolean
        Get
            Return mRightDown
        End Get
    End Property
    Public Property Value() As Integer
        Get
            Return mValue
        End Get
        Set(ByVal value As Integer)
            mValue = value
            Invalidate()
        End Set
    End Property

    Public Property Maximum() As Integer
        Get
            Return mValueMax
        End Get
        Set(ByVal value As Integer)
            mValueMax = value
        End Set
    End Property

    Public Property Minimum() As Integer
        Get
            Return mValueMin
        End Get
        Set(ByVal value As Integer)
            mValueMin = value
        End Set
    End Property

    Public Property LeftMinColour() As Color
        Get
            Return mLeftMinCol
        End Get
        Set(ByVal value As Color)
            mLeftMinCol = value
        End Set
    End Property

    Public Property LeftMaxColour() As Color
        Get
            Return mLeftMaxCol
        End Get
        Set(ByVal value As Color)
            mLeftMaxCol = value
        End Set
    End Property

    Public Property RightMinColour() As Color
        Get
            Return mRightMinCol
        End Get
        Set(ByVal value As Color)
            mRightMinCol = value
        End Set
    End Property

    Public Property RightMaxColour() As Color
        Get
            Return mRightMaxCol
        End Get
        Set(ByVal value As Color)
            mRightMaxCol = value
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        Dim g As Graphics = pe.Graphics
        ' Uses DisplayRectangle, so the drawing scales with the control's current size at every
        ' paint.
        With DisplayRectangle
            mWidth = .Width
            mHeight = .Height
        End With

        DrawWedges(g)

    End Sub

    Private Sub DrawWedges(ByVal g As Graphics)
        ' The left half spans x 0 to mWidth/2; with a width of 201 the midpoint is 100.5.
        Dim pnts As PointF() = New PointF() {New PointF(0, 0), _
                                            New PointF(mWidth / 2, 0), _
                                            New PointF(mWidth / 2, mHeight), _
                                            New PointF(0, mHeight)}

        Dim pnts2 As PointF() = New PointF() {New PointF(mWidth / 2, 0), _
                                            New PointF(mWidth, 0), _
                                            New PointF(mWidth, mHeight), _
                                            New PointF(mWidth / 2, mHeight)}

        Dim path As GraphicsPath = New GraphicsPath
        path.AddLines(pnts)
        path.CloseFigure()

        Dim path2 As GraphicsPath = New GraphicsPath
        path2.AddLines(pnts2)
        path2.CloseFigure()


        ' ptF1 to ptF2 runs diagonally from top-left to bottom-centre, and ptF2 to ptF3 runs along
        ' the bottom from centre to right edge.
        Dim ptF1 As New PointF(0, 0)
        Dim ptF2 As New PointF(mWidth / 2, mHeight)
        Dim ptF3 As New PointF(mWidth, mHeight)

        If Enabled = True Then

            Dim PnWedge_path As New Pen(Color.Black, 2)
            ' Both halves go from their Min colour at the centre to their Max colour at the outer
            ' edge, so the middle is palest.
            Dim LnGrBr As New LinearGradientBrush(ptF1, ptF2, mLeftMaxCol, LeftMinColour)

            Dim PnWedge_path2 As New Pen(Color.Black, 2)
            Dim LnGrBr2 As New LinearGradientBrush(ptF2, ptF3, RightMinColour, mRightMaxCol)

            g.FillPath(LnGrBr, path)
            If mLeftDown = True Then g.DrawPath(PnWedge_path, path)

            g.FillPath(LnGrBr2, path2)
            If mRightDown = True Then g.DrawPath(PnWedge_path2, path2)

            PnWedge_path.Dispose()
            PnWedge_path2.Dispose()

            LnGrBr.Dispose()
            LnGrBr2.Dispose()

        Else

            Dim LnGrBr As New LinearGradientBrush(ptF1, ptF2, Color.SlateGray, LeftMinColour)
            Dim PnWedge_path As New Pen(Color.Black, 2)

            Dim LnGrBr2 As New LinearGradientBrush(ptF2, ptF3, RightMinColour, Color.DarkGray)


            g.FillPath(LnGrBr, path)

            g.FillPath(LnGrBr2, path2)

            PnWedge_path.Dispose()

            LnGrBr.Dispose()

            LnGrBr2.Dispose()

        End If
        path.Dispose()
        path2.Dispose()

        'draw the pointer position
        Dim lPixelsPerUnit As Single = mWidth / mValueMax
        ' With width 200 and Maximum 20, each unit is 10 pixels, so Value 10 gives jx 100 and a
        ' line at x 99.
        Dim jx As Integer = lPixelsPerUnit * mValue
        ' A Value of 0 gives jx 0, which is raised to 1 so the line lands at x 0 rather than -1.
        If jx = 0 Then jx = 1
        ' The marker runs from y 2 to the bottom edge.
        Dim P1 As PointF = New PointF(jx - 1, 2)
        Dim P2 As PointF = New PointF(jx - 1, mHeight)

        ' The marker is always white and 3 pixels wide.
        Dim PenPointer As Pen = New Pen(Color.White, 3)
        g.DrawLine(PenPointer, P2, P1)
        PenPointer.Dispose()

    End Sub

    ''' <summary>
    ''' Calls the base handler so MouseDown subscribers still get the event.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
    End Sub


End Class
