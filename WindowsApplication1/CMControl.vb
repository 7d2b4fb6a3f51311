''' <summary>
''' A user control that draws a three-channel dial into an off-screen 200×200 bitmap and copies it
''' onto itself, offset by 25 pixels. Each channel (red, green, blue) has an integer level and phase
''' that can be set through properties, through two trackbars per channel, or by dragging that
''' channel's circular marker on the dial. Every change goes through PaintCM. PaintCM turns the six
''' values into marker positions and a 3×3 grid of coefficients, prints the grid in the centre, and
''' raises CMChanged. The mouse handlers share the marker positions from the last PaintCM to
''' hit-test and drag, so PaintCM must run before a drag can start.
''' </summary>
Public Class CMControl
    ''' <summary>
    ''' Raised at the end of every PaintCM, so it fires on load and on each repaint as well as on
    ''' actual value changes; handlers read the nine coefficient properties.
    ''' </summary>
    Public Event CMChanged()

    ''' <summary>
    ''' Backing bitmap for the dial; CMgraphics draws into it for the control's lifetime, and each
    ''' PaintCM clears and redraws it completely.
    ''' </summary>
    Private CMbuffer As New Bitmap(200, 200)
    Private CMgraphics As Graphics = Graphics.FromImage(CMbuffer)
    ''' <summary>
    ''' Position of the buffer inside the control; mouse coordinates are shifted back by these
    ''' offsets so hit tests and drags work in buffer pixels.
    ''' </summary>
    Private Const OffsetX As Integer = 25
    Private Const OffsetY As Integer = 25
    Private m_Cursor_Offset As Point
    ''' <summary>
    ''' Top-left corners of the three 12×12 markers, written by PaintCM and read by MouseDown; the
    ''' starting values are overwritten by the first paint.
    ''' </summary>
    Private Rx As Int32 = 0
    Private Ry As Int32 = 0
    Private Gx As Int32 = 0
    Private Gy As Int32 = 0
    Private Bx As Int32 = 170
    Private By As Int32 = 140
    ''' <summary>
    ''' Drag flags: MouseDown leaves at most one set, MouseMove routes to the matching handler, and
    ''' MouseUp clears all three.
    ''' </summary>
    Private rPnt As Boolean = False
    Private gPnt As Boolean = False
    Private bPnt As Boolean = False


    Private Const Deg2rad As Single = Math.PI / 180 '(2 * Math.PI / 360)
    Private Const Rad2Deg As Single = 180 / Math.PI

    ''' <summary>
    ''' Level 100 is unity (coefficient 1.00); phase is a clockwise angle in degrees away from the
    ''' channel's axis line.
    ''' </summary>
    Private m_RedPhse As Int32 = 0
    Private m_RedLev As Int32 = 100
    Private m_GrnPhse As Int32 = 0
    Private m_GrnLev As Int32 = 100
    Private m_BluPhse As Int32 = 0
    Private m_BluLev As Int32 = 100

    ''' <summary>
    ''' One shared range for all three channels, used as trackbar limits, drag bounds and the drawn
    ''' rings and spokes.
    ''' </summary>
    Private m_MaxLev As Int32 = 108
    Private m_MinLev As Int32 = 85
    Private m_MaxPhse As Int32 = 50
    Private m_MinPhse As Int32 = -50

    ''' <summary>
    ''' Pixels per level unit, so MaxLev lands on the 94-pixel outer ring; the default gives 94/108
    ''' ≈ 0.87.
    ''' </summary>
    Private m_Scale As Single = 94 / m_MaxLev

    ''' <summary>
    ''' Coefficient grid recomputed by PaintCM; the first letter picks the printed row and the
    ''' second the column.
    ''' </summary>
    Private m_rr As Single
    Private m_rg As Single
    Private m_rb As Single
    Private m_gr As Single
    Private m_gg As Single
    Private m_gb As Single
    Private m_br As Single
    Private m_bg As Single
    Private m_bb As Single

    ''' <summary>
    ''' Changing MaxLev also rescales the whole dial, because m_Scale depends on it.
    ''' </summary>
    Public Property MaxLev() As Int32
        Get
            Return m_MaxLev
        End Get
        Set(ByVal value As Int32)
            m_MaxLev = value
            tbRedLev.Maximum = m_MaxLev
            tbGrnLev.Maximum = m_MaxLev
            tbBluLev.Maximum = m_MaxLev
            m_Scale = 94 / m_MaxLev
            PaintCM()
        End Set
    End Property

    ''' <summary>
    ''' Existing channel levels are not clamped here; the new minimum only limits the trackbars,
    ''' later drags and the inner ring.
    ''' </summary>
    Public Property MinLev() As Int32
        Get
            Return m_MinLev
        End Get
        Set(ByVal value As Int32)
            m_MinLev = value
            tbRedLev.Minimum = m_MinLev
            tbGrnLev.Minimum = m_MinLev
            tbBluLev.Minimum = m_MinLev
            PaintCM()
        End Set
    End Property

    ''' <summary>
    ''' The phase limits are drawn as spokes either side of each of the three axes.
    ''' </summary>
    Public Property MaxPhse() As Int32
        Get
            Return m_MaxPhse
        End Get
        Set(ByVal value As Int32)
            m_MaxPhse = value
            tbRedPhs.Maximum = m_MaxPhse
            tbGrnPhs.Maximum = m_MaxPhse
            tbBluPhs.Maximum = m_MaxPhse
            PaintCM()
        End Set
    End Property

    Public Property MinPhse() As Int32
        Get
            Return m_MinPhse
        End Get
        Set(ByVal value As Int32)
            m_MinPhse = value
            tbRedPhs.Minimum = m_MinPhse
            tbGrnPhs.Minimum = m_MinPhse
            tbBluPhs.Minimum = m_MinPhse
            PaintCM()
        End Set
    End Property

    ''' <summary>
    ''' Level and phase setters write the trackbar Value, which throws ArgumentOutOfRangeException
    ''' if the value lies outside the trackbar's Minimum..Maximum.
    ''' </summary>
    Public Property RedLev() As Int32
        Get
            Return m_RedLev
        End Get
        Set(ByVal value As Int32)
            m_RedLev = value
            tbRedLev.Value = m_RedLev
            PaintCM()
        End Set
    End Property

    Public Property RedPhse() As Int32
        Get
            Return m_RedPhse
        End Get
        Set(ByVal value As Int32)
            m_RedPhse = value
            tbRedPhs.Value = m_RedPhse
            PaintCM()
        End Set
    End Property

    Public Property GrnLev() As Int32
        Get
            Return m_GrnLev
        End Get
        Set(ByVal value As Int32)
            m_GrnLev = value
            tbGrnLev.Value = m_GrnLev
            PaintCM()
        End Set
    End Property

    Public Property GrnPhse() As Int32
        Get
            Return m_GrnPhse
        End Get
        Set(ByVal value As Int32)
            m_GrnPhse = value
            tbGrnPhs.Value = m_GrnPhse
            PaintCM()
        End Set
    End Property

    Public Property BluLev() As Int32
        Get
            Return m_BluLev
        End Get
        Set(ByVal value As Int32)
            m_BluLev = value
            tbBluLev.Value = m_BluLev
            PaintCM()
        End Set
    End Property

    ''' <summary>
    ''' The blue phase trackbar shows the negated phase, matching tbBluPhs_Scroll and BluMove, so
    ''' the negated value must fit the trackbar range.
    ''' </summary>
    Public Property BluPhse() As Int32
        Get
            Return m_BluPhse
        End Get
        Set(ByVal value As Int32)
            m_BluPhse = value
            tbBluPhs.Value = m_BluPhse * -1
            PaintCM()
        End Set
    End Property

    ''' <summary>
    ''' The nine read-only coefficients hold 0 until the first PaintCM, which runs on Load.
    ''' </summary>
    Public ReadOnly Property rr() As Single
        Get
            Return m_rr
        End Get
    End Property

    Public ReadOnly Property rg() As Single
        Get
            Return m_rg
        End Get
    End Property

    Public ReadOnly Property rb() As Single
        Get
            Return m_rb
        End Get
    End Property

    Public ReadOnly Property gr() As Single
        Get
            Return m_gr
        End Get
    End Property

    Public ReadOnly Property gg() As Single
        Get
            Return m_gg
        End Get
    End Property

    Public ReadOnly Property gb() As Single
        Get
            Return m_gb
        End Get
    End Property

    Public ReadOnly Property br() As Single
        Get
            Return m_br
        End Get
    End Property

    Public ReadOnly Property bg() As Single
        Get
            Return m_bg
        End Get
    End Property

    Public ReadOnly Property bb() As Single
        Get
            Return m_bb
        End Get
    End Property


    ''' <summary>
    ''' Redraws the whole dial, refreshes the coefficients, pushes the buffer to the screen and
    ''' raises CMChanged; it performs no range checks.
    ''' </summary>
    Public Sub PaintCM()
        ' Marker positions use angle θ clockwise from the top, x = 100 + sin θ·r and y = 100 − cos
        ' θ·r, minus 6 so the 12-pixel circle centres on the point. Red: θ = phase. Example: phase
        ' 0 gives Rx = 94 and a centre at x = 100.
        Rx = 94 + Int(Math.Sin(m_RedPhse * Deg2rad) * m_RedLev * m_Scale + 0.5)
        Ry = 94 - (Int(Math.Cos(m_RedPhse * Deg2rad) * m_RedLev * m_Scale) + 0.5)
        ' Green is placed at θ = phase + 240. At phase 0, sin 60 ≈ 0.866 sends the marker to the
        ' lower left, on the magenta line.
        Gx = 94 - Int(Math.Sin((m_GrnPhse + 60) * Deg2rad) * m_GrnLev * m_Scale + 0.5)
        Gy = 94 + (Int(Math.Cos((m_GrnPhse + 60) * Deg2rad) * m_GrnLev * m_Scale) + 0.5)
        ' Blue is placed at θ = phase + 120. At phase 0, cos 30 ≈ 0.866 and sin 30 = 0.5 put it
        ' lower right, on the yellow line.
        Bx = 94 + Int(Math.Cos((m_BluPhse + 30) * Deg2rad) * m_BluLev * m_Scale + 0.5)
        By = 94 + (Int(Math.Sin((m_BluPhse + 30) * Deg2rad) * m_BluLev * m_Scale) + 0.5)


        ' The resource bitmap is copied and then disposed, so only the copy is drawn and modified.
        Dim dial As Bitmap = My.Resources.CMdial2
        Dim themap As Bitmap = New Bitmap(dial)
        dial.Dispose()

        ' White areas of the dial image become transparent, so the dark grey fill shows through.
        themap.MakeTransparent(Color.White)

        Dim colorBlack As New Pen(Color.Black, 1)
        Dim colorgray As New Pen(Color.LightGray, 1)
        Dim colorcyan As New Pen(Color.Cyan, 1)
        Dim colormagenta As New Pen(Color.Magenta, 1)
        Dim coloryellow As New Pen(Color.Yellow, 1)


        CMgraphics.Clear(Color.FromArgb(&HFF, &H40, &H40, &H40))

        CMgraphics.DrawImage(themap, 0, 0)

        ' The grey ring marks level 100. Example: with the default scale, mx = Int(87.04 + 0.5) =
        ' 87 pixels.
        Dim mx As Integer = Int(100 * m_Scale + 0.5)

        Dim r2 As New Rectangle(99 - mx, 99 - mx, 2 * mx, 2 * mx)
        CMgraphics.DrawEllipse(colorgray, r2)

        ' The black ring marks MinLev. Example: 85 × 0.870 ≈ 74 pixels.
        Dim ml As Integer = Int(100 * m_MinLev * m_Scale / 100.0F + 0.5)


        Dim r3 As New Rectangle(100 - ml, 100 - ml, 2 * ml, 2 * ml)
        CMgraphics.DrawEllipse(colorBlack, r3)

        ' The outer ring has radius 94, the MaxLev radius.
        Dim r As New Rectangle(6, 6, 188, 188)
        CMgraphics.DrawEllipse(colorBlack, r)

        'DialLength = 94
        Dim p1 As Point = New Point(100, 100)
        ' Point from Double coordinates rounds to whole pixels; each spoke runs 94 pixels out from
        ' the centre.
        Dim p2 As Point = New Point(100 + Math.Sin(m_MinPhse * Deg2rad) * 94, 100 - Math.Cos(m_MinPhse * Deg2rad) * 94)

        CMgraphics.DrawLine(colorBlack, p2, p1)

        p2.X = 100 + Math.Sin(m_MaxPhse * Deg2rad) * 94
        p2.Y = 100 - Math.Cos(m_MaxPhse * Deg2rad) * 94

        CMgraphics.DrawLine(colorBlack, p2, p1)

        ' The same phase limits are repeated 120° either side for the other two channels' axes.
        p2.X = 100 + Math.Sin((m_MinPhse + 120) * Deg2rad) * 94
        p2.Y = 100 - Math.Cos((m_MinPhse + 120) * Deg2rad) * 94

        CMgraphics.DrawLine(colorBlack, p2, p1)

        p2.X = 100 + Math.Sin((m_MaxPhse + 120) * Deg2rad) * 94
        p2.Y = 100 - Math.Cos((m_MaxPhse + 120) * Deg2rad) * 94

        CMgraphics.DrawLine(colorBlack, p2, p1)

        p2.X = 100 + Math.Sin((m_MinPhse - 120) * Deg2rad) * 94
        p2.Y = 100 - Math.Cos((m_MinPhse - 120) * Deg2rad) * 94

        CMgraphics.DrawLine(colorBlack, p2, p1)


        p2.X = 100 + Math.Sin((m_MaxPhse - 120) * Deg2rad) * 94
        p2.Y = 100 - Math.Cos((m_MaxPhse - 120) * Deg2rad) * 94

        CMgraphics.DrawLine(colorBlack, p2, p1)


        ' Axis lines at 0° (cyan), 240° (magenta) and 120° (yellow) are where the red, green and
        ' blue markers sit at phase 0.
        p2.X = 100 + Math.Sin(0) * 94
        p2.Y = 100 - Math.Cos(0) * 94
        CMgraphics.DrawLine(colorcyan, p2, p1)

        p2.X = 100 + Math.Sin(240 * Deg2rad) * 94
        p2.Y = 100 - Math.Cos(240 * Deg2rad) * 94
        CMgraphics.DrawLine(colormagenta, p2, p1)

        p2.X = 100 + Math.Sin(120 * Deg2rad) * 94
        p2.Y = 100 - Math.Cos(120 * Deg2rad) * 94
        CMgraphics.DrawLine(coloryellow, p2, p1)


        Dim rr As Rectangle = New Rectangle(Rx, Ry, 12, 12)
        CMgraphics.DrawEllipse(colorcyan, rr)

        rr.X = Gx
        rr.Y = Gy
        CMgraphics.DrawEllipse(colormagenta, rr)

        rr.X = Bx
        rr.Y = By
        CMgraphics.DrawEllipse(coloryellow, rr)

        ' A solid disc of radius 60 clears the centre for the coefficient text.
        Dim r4 As New Rectangle(40, 40, 120, 120)

        CMgraphics.FillEllipse(Brushes.Black, r4)

        Dim drawFont As New Font("Lucida Console", 8)
        Dim drawBrush As New SolidBrush(Color.White)


        ' Each row keeps the level/100 on the diagonal, gives one off-diagonal (phase + 100 −
        ' level)/200, and gives the other the remainder, so the row sums to 1.00 to two decimals.
        ' Example: red level 100, phase 10 gives rr 1.00, rb 0.05, rg −0.05.
        m_rr = m_RedLev / 100.0

        m_rb = Int(m_RedPhse + 100 - m_RedLev + 0.5) / 200.0

        m_rg = Int((1.0F - m_rr - m_rb) * 100 + 0.5) / 100.0


        m_gg = m_GrnLev / 100.0

        ' For green, the phase term goes to the first column (gr); gb takes the remainder.
        m_gr = Int(m_GrnPhse + 100 - m_GrnLev + 0.5) / 200.0

        m_gb = Int((1.0F - m_gg - m_gr) * 100 + 0.5) / 100.0


        m_bb = m_BluLev / 100.0

        ' For blue, the phase term goes to the middle column (bg); br takes the remainder.
        ' Example: level 95, phase −5 gives bg 0, br 0.05.
        m_bg = Int(m_BluPhse + 100 - m_BluLev + 0.5) / 200.0

        m_br = Int((1.0F - m_bb - m_bg) * 100 + 0.5) / 100.0

        Dim myText As String

        ' Lucida Console is monospaced, so a leading space on non-negative values lines them up
        ' with negative ones. The diagonal cells always get the space.
        myText = Format(m_rr, " 0.00")
        Dim pt As PointF = New PointF(45.0F, 80.0F)
        CMgraphics.DrawString(myText, drawFont, drawBrush, pt)


        myText = Format(m_rg, "0.00")
        If m_rg >= 0.0F Then
            myText = " " + myText
        End If
        pt.X = 80.0F
        pt.Y = 80.0F
        CMgraphics.DrawString(myText, drawFont, drawBrush, pt)

        myText = Format(m_rb, "0.00")
        If m_rb >= 0.0F Then
            myText = " " + myText
        End If
        pt.X = 115.0F
        pt.Y = 80.0F
        CMgraphics.DrawString(myText, drawFont, drawBrush, pt)


        myText = Format(m_gr, "0.00")
        If m_gr >= 0.0F Then
            myText = " " + myText
        End If
        pt.X = 45.0F
        pt.Y = 95.0F
        CMgraphics.DrawString(myText, drawFont, drawBrush, pt)

        myText = Format(m_gg, " 0.00")
        pt.X = 80.0F
        pt.Y = 95.0F
        CMgraphics.DrawString(myText, drawFont, drawBrush, pt)

        myText = Format(m_gb, "0.00")
        If m_gb >= 0.0F Then
            myText = " " + myText
        End If
        pt.X = 115.0F
        pt.Y = 95.0F
        CMgraphics.DrawString(myText, drawFont, drawBrush, pt)


        myText = Format(m_br, "0.00")
        If m_br >= 0.0F Then
            myText = " " + myText
        End If
        pt.X = 45.0F
        pt.Y = 110.0F
        CMgraphics.DrawString(myText, drawFont, drawBrush, pt)

        myText = Format(m_bg, "0.00")
        If m_bg >= 0.0F Then
            myText = " " + myText
        End If
        pt.X = 80.0F
        pt.Y = 110.0F
        CMgraphics.DrawString(myText, drawFont, drawBrush, pt)

        myText = Format(m_bb, " 0.00")
        pt.X = 115.0F
        pt.Y = 110.0F
        CMgraphics.DrawString(myText, drawFont, drawBrush, pt)

        ' The buffer goes straight to the control's surface through CreateGraphics rather than
        ' through the PaintEventArgs graphics.
        Dim MyGraphix As Graphics = Me.CreateGraphics
        Dim rect1 As Rectangle = New Rectangle(OffsetX, OffsetY, 200, 200)
        MyGraphix.DrawImage(CMbuffer, rect1)
        MyGraphix.Dispose()
        themap.Dispose()
        drawFont.Dispose()
        drawBrush.Dispose()
        colorBlack.Dispose()
        colorgray.Dispose()
        colorcyan.Dispose()
        colormagenta.Dispose()
        coloryellow.Dispose()

        RaiseEvent CMChanged()
    End Sub


    ''' <summary>
    ''' Ends any drag, whether or not one was active.
    ''' </summary>
    Private Sub CMControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Cursor = Cursors.Default
        rPnt = False
        gPnt = False
        bPnt = False
    End Sub

    Private Sub UserControl1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        PaintCM()
    End Sub

    ''' <summary>
    ''' A hit counts only inside the inner 6×6 square of a marker, 3 to 9 pixels from its top-left
    ''' corner.
    ''' </summary>
    Private Sub CMControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim p As System.Drawing.Point

        p.X = e.Location.X - OffsetX
        p.Y = e.Location.Y - OffsetY

        Cursor = Cursors.Default

        If p.X >= Rx + 3 And p.X <= Rx + 9 Then
            If p.Y >= Ry + 3 And p.Y <= Ry + 9 Then
                rPnt = True
                Cursor = Cursors.Cross
            Else
                rPnt = False
            End If
        End If

        If p.X >= Gx + 3 And p.X <= Gx + 9 Then
            If p.Y >= Gy + 3 And p.Y <= Gy + 9 Then
                gPnt = True
                Cursor = Cursors.Cross
            Else
                gPnt = False
            End If
        End If

        If p.X >= Bx + 3 And p.X <= Bx + 9 Then
            If p.Y >= By + 3 And p.Y <= By + 9 Then
                bPnt = True
                Cursor = Cursors.Cross
            Else
                bPnt = False
            End If
        End If

        ' When markers overlap, red wins over green and green over blue, so exactly one flag
        ' survives.
        If rPnt Then
            gPnt = False
            bPnt = False
        Else
            If gPnt Then
                bPnt = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the one channel picked at MouseDown follows the mouse.
    ''' </summary>
    Private Sub CMControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim p As System.Drawing.Point

        p.X = e.Location.X - OffsetX
        p.Y = e.Location.Y - OffsetY

        If rPnt Then
            RedMove(p)
        Else
            If gPnt Then
                GrnMove(p)
            Else
                If bPnt Then
                    BluMove(p)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Converts a buffer point to polar form about (100, 100). Only the upper half of the dial,
    ''' inside the outer ring's bounding box, is accepted, and y &gt; 0 keeps Atan(x / y) equal to
    ''' θ.
    ''' </summary>
    Private Sub RedMove(newLocation As System.Drawing.Point)
        Dim x As Int32 = 0
        Dim y As Int32 = 0
        Dim dist As Int32 = 0
        Dim ang As Int32 = 0
        Dim cX As Int32 = 100
        Dim cY As Int32 = 100

        y = cY - newLocation.Y

        If y > 0 And newLocation.Y >= 6 Then
            If newLocation.X > 6 And newLocation.X < 194 Then
                x = newLocation.X - cX

                ' Pixel distance divided by the scale gives level units, rounded into Int32.
                ' Example: 87 pixels / 0.870 ≈ 100.
                dist = Math.Sqrt((x ^ 2 + y ^ 2)) / m_Scale
                ang = Math.Atan(x / y) * Rad2Deg

                ' A point outside either range is ignored, so the marker stays at its last valid
                ' place.
                If dist >= m_MinLev And dist <= m_MaxLev Then
                    If ang >= m_MinPhse And ang <= m_MaxPhse Then
                        m_RedLev = dist
                        m_RedPhse = ang
                        tbRedLev.Value = m_RedLev
                        tbRedPhs.Value = m_RedPhse
                        PaintCM()
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like RedMove for the lower left. There x/y = tan θ gives Atan near 60° on the green
    ''' axis (θ = 240), so 60 is subtracted to get the phase.
    ''' </summary>
    Private Sub GrnMove(newLocation As System.Drawing.Point)
        Dim x As Int32 = 0
        Dim y As Int32 = 0
        Dim dist As Int32 = 0
        Dim ang As Int32 = 0
        Dim cX As Int32 = 100
        Dim cY As Int32 = 100

        y = cY - newLocation.Y

        If y < 0 And newLocation.Y < 194 Then
            If newLocation.X >= 6 And newLocation.X < 94 Then
                x = newLocation.X - cX

                dist = Math.Sqrt((x ^ 2 + y ^ 2)) / m_Scale
                ang = Math.Atan(x / y) * Rad2Deg - 60

                If dist >= m_MinLev And dist <= m_MaxLev Then
                    If ang >= m_MinPhse And ang <= m_MaxPhse Then
                        m_GrnLev = dist
                        m_GrnPhse = ang
                        tbGrnLev.Value = m_GrnLev
                        tbGrnPhs.Value = m_GrnPhse
                        PaintCM()
                    End If
                End If

            End If
        End If

    End Sub


    ''' <summary>
    ''' Lower right, axis at θ = 120. Atan returns about −60° there, so 60 is added; the trackbar
    ''' receives the negated phase.
    ''' </summary>
    Private Sub BluMove(newLocation As System.Drawing.Point)
        Dim x As Int32 = 0
        Dim y As Int32 = 0
        Dim dist As Int32 = 0
        Dim ang As Int32 = 0
        Dim cX As Int32 = 100
        Dim cY As Int32 = 100

        y = cY - newLocation.Y

        If y < 0 And newLocation.Y <= 194 Then
            If newLocation.X > 100 And newLocation.X < 194 Then
                x = newLocation.X - cX

                dist = Math.Sqrt((x ^ 2 + y ^ 2)) / m_Scale
                ang = Math.Atan(x / y) * Rad2Deg + 60

                If dist >= m_MinLev And dist <= m_MaxLev Then
                    If ang >= m_MinPhse And ang <= m_MaxPhse Then
                        m_BluLev = dist
                        m_BluPhse = ang
                        tbBluLev.Value = m_BluLev
                        tbBluPhs.Value = m_BluPhse * -1
                        PaintCM()
                    End If
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' The first paint fills the marker positions and coefficients that drags and readers rely on.
    ''' </summary>
    Private Sub CMControl_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        PaintCM()
    End Sub

    Private Sub CMControl_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        PaintCM()
    End Sub

    ''' <summary>
    ''' Trackbar scrolls copy the value and repaint, which raises CMChanged.
    ''' </summary>
    Private Sub tbRedLev_Scroll(sender As System.Object, e As System.EventArgs) Handles tbRedLev.Scroll
        m_RedLev = tbRedLev.Value
        PaintCM()
    End Sub

    Private Sub tbRedPhs_Scroll(sender As System.Object, e As System.EventArgs) Handles tbRedPhs.Scroll
        m_RedPhse = tbRedPhs.Value
        PaintCM()
    End Sub

    Private Sub tbGrnLev_Scroll(sender As System.Object, e As System.EventArgs) Handles tbGrnLev.Scroll
        m_GrnLev = tbGrnLev.Value
        PaintCM()
    End Sub

    Private Sub tbGrnPhs_Scroll(sender As System.Object, e As System.EventArgs) Handles tbGrnPhs.Scroll
        m_GrnPhse = tbGrnPhs.Value
        PaintCM()
    End Sub

    Private Sub tbBluLev_Scroll(sender As System.Object, e As System.EventArgs) Handles tbBluLev.Scroll
        m_BluLev = tbBluLev.Value
        PaintCM()
    End Sub

    ''' <summary>
    ''' Negated back, mirroring BluPhse and BluMove.
    ''' </summary>
    Private Sub tbBluPhs_Scroll(sender As System.Object, e As System.EventArgs) Handles tbBluPhs.Scroll
        m_BluPhse = tbBluPhs.Value * -1
        PaintCM()
    End Sub


End Class
