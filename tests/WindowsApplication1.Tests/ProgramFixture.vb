Imports System.Reflection
Imports System.Threading
Imports WindowsApplication1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as it starts itself (My.MyApplication with CFLed as the main form) on its own
''' UI thread, once for all the tests of the "program" collection, with the board stand-in logging
''' what the program sends and the settings at their defaults, and closes it at the end. Tests reach
''' the forms through OnUI.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Public ReadOnly BoardLog As String = IO.Path.Combine(IO.Path.GetTempPath(), "hidboard-test.log")
    Public Main As CFLed
    Private ui As Thread

    Public Sub New()
        IO.File.Delete(BoardLog)
        Environment.SetEnvironmentVariable("HIDBOARD_LOG", BoardLog)
        ' The test host keeps its own user.config; an earlier run's saved values are not read.
        WindowsApplication1.My.MySettings.Default.Reset()
        Start()
    End Sub

    Public Sub Start()
        ui = New Thread(Sub() Call New WindowsApplication1.My.MyApplication().Run(New String() {}))
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Assert.True(Until(Function()
                              Main = Application.OpenForms.OfType(Of CFLed)().FirstOrDefault()
                              Return Main IsNot Nothing AndAlso Main.Visible
                          End Function, 60, False))
        Assert.True(Until(Function() Main.PICUSBobj.AttachedState AndAlso Main.Camviewer.CamAcquire, 30))
    End Sub

    Public Function OnUI(Of T)(f As Func(Of T)) As T
        Return CType(Main.Invoke(f), T)
    End Function

    Public Sub OnUI(a As Action)
        Main.Invoke(a)
    End Sub

    ''' <summary>
    ''' Polls the condition (on the UI thread when asked) until it holds or the time is up.
    ''' </summary>
    Public Function Until(cond As Func(Of Boolean), Optional seconds As Double = 10, Optional onUIthread As Boolean = True) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do
            Try
                If onUIthread Then
                    If OnUI(cond) Then Return True
                ElseIf cond() Then
                    Return True
                End If
            Catch ex As InvalidOperationException
            End Try
            Thread.Sleep(50)
        Loop While sw.Elapsed.TotalSeconds < seconds
        Return False
    End Function

    ''' <summary>
    ''' Calls a control's Protected On... method on the UI thread, as its window does for real input.
    ''' </summary>
    Public Sub Raise(c As Object, method As String, args As EventArgs)
        OnUI(Sub() c.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {args}))
    End Sub

    Public Sub Click(c As Control)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
        Raise(c, "OnMouseDown", e)
        Raise(c, "OnClick", e)
        Raise(c, "OnMouseClick", e)
        Raise(c, "OnMouseUp", e)
    End Sub

    ''' <summary>
    ''' Turns the wheel one step over a knob: the pointer enters it first.
    ''' </summary>
    Public Sub Wheel(knob As Control, delta As Integer)
        Raise(knob, "OnMouseEnter", EventArgs.Empty)
        Raise(knob, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 5, 5, delta))
        Raise(knob, "OnMouseLeave", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Runs the action on the UI thread and answers (closes) every message box it shows; returns how
    ''' many there were.
    ''' </summary>
    Public Function AnsweringBoxes(a As Action) As Integer
        Dim boxes As New HashSet(Of Form)
        Dim done As IAsyncResult = Main.BeginInvoke(a)
        Do Until done.IsCompleted
            Thread.Sleep(100)
            For Each f As Form In Application.OpenForms.OfType(Of Form)().ToList()
                If f.GetType().Name.Contains("MessageBox") AndAlso boxes.Add(f) Then f.BeginInvoke(New Action(AddressOf f.Close))
            Next
        Loop
        Main.EndInvoke(done)
        Return boxes.Count
    End Function

    ''' <summary>
    ''' The last packet of the command (two hex digits, the RAM poll unless given) the board
    ''' received, as its bytes (command first).
    ''' </summary>
    Public Function LastPoll(Optional command As String = "05") As Byte()
        Thread.Sleep(100)
        Using r As New IO.StreamReader(New IO.FileStream(BoardLog, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            Dim last As String = Nothing
            Do Until r.EndOfStream
                Dim l As String = r.ReadLine()
                If l.StartsWith("> 00 82 " & command) Then last = l
            Loop
            Return last.Substring(8).Split(" "c).Select(Function(h) Convert.ToByte(h, 16)).ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Closes the main window as the user does; the application then shuts down. Its USB link's
    ''' worker, which only the end of the process stops, is left idle, so the board hears no more
    ''' of it.
    ''' </summary>
    Public Sub Close()
        OnUI(Sub() Main.Close())
        ui.Join(30000)
        Main.PICUSBobj.ComPacketTypeToSend = COM_NULL
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub
End Class

<CollectionDefinition("program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class
