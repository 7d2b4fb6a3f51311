Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports WindowsApplication1

''' <summary>
''' The forms' own controls, driven by real pointer input on the X display (XTest).
''' </summary>
Public Class ControlsTests
    ''' <summary>
    ''' XTest puts events into the X server as if a real pointer sent them, so the controls receive
    ''' them through their normal window messages.
    ''' </summary>
    <DllImport("libX11.so.6")>
    Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")>
    Private Shared Function XFlush(ByVal dpy As IntPtr) As Integer
    End Function
    <DllImport("libXtst.so.6")>
    Private Shared Function XTestFakeMotionEvent(ByVal dpy As IntPtr, ByVal screen As Integer, ByVal x As Integer, ByVal y As Integer, ByVal delay As ULong) As Integer
    End Function
    <DllImport("libXtst.so.6")>
    Private Shared Function XTestFakeButtonEvent(ByVal dpy As IntPtr, ByVal button As UInteger, ByVal press As Boolean, ByVal delay As ULong) As Integer
    End Function

    ''' <summary>
    ''' A single display connection is opened for the whole class. A null name makes Xlib use the
    ''' DISPLAY environment variable.
    ''' </summary>
    Private Shared ReadOnly Dpy As IntPtr = XOpenDisplay(IntPtr.Zero)

    ''' <summary>
    ''' Runs 20 rounds of DoEvents, 10 ms apart, which is about 200 ms, so that faked X events reach
    ''' the form's message loop and are handled before the next step.
    ''' </summary>
    Private Shared Sub Pump()
        For i As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>
    ''' The host form is placed at the screen origin with the control at (20, 20), and it is pumped
    ''' so it is mapped before any pointer event targets it.
    ''' </summary>
    Private Shared Function ShowOnForm(ByVal c As Control) As Form
        Dim f As New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .ClientSize = New Size(200, 100)}
        c.Location = New Point(20, 20)
        f.Controls.Add(c)
        f.Show()
        Pump()
        Return f
    End Function

    Private Shared Sub PointAt(ByVal c As Control, ByVal x As Integer, ByVal y As Integer)
        ' XTest takes screen coordinates, so the point in control coordinates is converted first.
        ' Screen -1 means the screen the pointer is on.
        Dim p As Point = c.PointToScreen(New Point(x, y))
        XTestFakeMotionEvent(Dpy, -1, p.X, p.Y, 0)
        XFlush(Dpy)
        Pump()
    End Sub

    ''' <summary>Button 1 is the left button; 4 is a wheel turn away from the user.</summary>
    Private Shared Sub Press(ByVal button As UInteger)
        ' A press followed by a release makes one click, or one wheel notch for buttons 4 and 5.
        ' XFlush sends both requests before pumping.
        XTestFakeButtonEvent(Dpy, button, True, 0)
        XTestFakeButtonEvent(Dpy, button, False, 0)
        XFlush(Dpy)
        Pump()
    End Sub

    <Fact>
    Public Sub SwitchClickHandlersSeeTheNewState()
        Dim sw As New OptionSwitch With {.Size = New Size(26, 16)}
        Dim seen As New List(Of String)
        AddHandler sw.Click, Sub() seen.Add("Click " & sw.SwitchOn)
        AddHandler sw.MouseClick, Sub() seen.Add("MouseClick " & sw.SwitchOn)
        Using f As Form = ShowOnForm(sw)
            PointAt(sw, 13, 8)
            Press(1)
            ' Click is expected to fire before MouseClick, and both handlers must already see
            ' SwitchOn as True.
            Assert.Equal({"Click True", "MouseClick True"}, seen)
        End Using
    End Sub

    <Fact>
    Public Sub OvalButtonClickLatchesSelected()
        Dim ob As New OvalButton With {.Size = New Size(80, 24)}
        Dim atClick As Boolean = False
        ' ShowSelectedState is read inside the MouseClick handler, so it must be set before the
        ' handlers run, not after.
        AddHandler ob.MouseClick, Sub() atClick = ob.ShowSelectedState
        Using f As Form = ShowOnForm(ob)
            PointAt(ob, 40, 12)
            Press(1)
            Assert.True(atClick)
            Assert.True(ob.ShowSelectedState)
        End Using
    End Sub

    <Fact>
    Public Sub KnobTracksThePointerAndGetsTheWheelOverIt()
        Dim rc As New RotaryControl3 With {.Size = New Size(50, 50)}
        Dim deltas As New List(Of Integer)
        AddHandler rc.MouseWheel, Sub(s, e) deltas.Add(e.Delta)
        Using f As Form = ShowOnForm(rc)
            ' Another control has the focus, as on the real forms.
            Dim tb As New TextBox With {.Location = New Point(100, 60)}
            f.Controls.Add(tb)
            ' x = 100 lies outside the 50-pixel knob, so the pointer starts off it.
            PointAt(rc, 100, 25)
            tb.Focus()
            Pump()
            Assert.False(rc.MouseActive)
            PointAt(rc, 25, 25)
            Assert.True(rc.MouseActive)
            ' One faked notch away from the user should arrive as exactly one event with Delta
            ' 120.
            Press(4)
            Assert.Equal({120}, deltas)
            PointAt(rc, 100, 25)
            ' Moving off the knob clears MouseActive again.
            Assert.False(rc.MouseActive)
        End Using
    End Sub

    <Fact>
    Public Sub ParadeDrawsEachChannelInItsThirdWithLevelZeroAtTheBottom()
        ' 3 columns (R, G, B) by 2 levels, each cell drawn 10 by 10.
        Dim pd As New RGBParadeClass With {.Size = New Size(30, 20), .HistoDataWidth = 3, .HistoDataHeight = 2}
        ' The array is read as level * HistoDataWidth + column, with columns R, G, B. Index 1 is
        ' level 0, column 1, so it is green in the bottom middle cell. Index 3 is level 1, column
        ' 0, so it is red in the top-left cell. A zero is drawn black.
        pd.HistoArray = New Byte() {0, 255, 0, 255, 0, 0}
        Using bmp As New Bitmap(30, 20)
            pd.DrawToBitmap(bmp, New Rectangle(0, 0, 30, 20))
            Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb, bmp.GetPixel(5, 5).ToArgb)
            Assert.Equal(Color.FromArgb(0, 255, 0).ToArgb, bmp.GetPixel(15, 15).ToArgb)
            Assert.Equal(Color.Black.ToArgb, bmp.GetPixel(5, 15).ToArgb)
            Assert.Equal(Color.Black.ToArgb, bmp.GetPixel(25, 5).ToArgb)
        End Using
        pd.Dispose()
    End Sub
End Class
