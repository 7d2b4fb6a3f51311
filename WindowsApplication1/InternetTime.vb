Imports System.IO
Imports System.Net.Sockets

''' <summary>
''' Gets the current time from the NIST daytime service, using a date in the year 2000 as the
''' failure marker and retrying while the network comes up.
''' </summary>
Public Class InternetTime
    Public ReadOnly Property GetIntTime() As Date
        Get
            Dim tmpTime = Now()
            ' Up to five attempts, each followed by a one-second sleep even when it succeeds. The
            ' getter therefore blocks one to five seconds and returns the 2000 marker if every
            ' attempt fails.
            Dim checkCount = 5

            Do
                checkCount -= 1
                tmpTime = GetNISTTime()
                Threading.Thread.Sleep(1000)        'let internet network stabilise, sometimes laptop starts before internet connection established
            Loop Until tmpTime.Year <> 2000 Or checkCount = 0

            Return tmpTime
        End Get
    End Property
    Public Function GetNISTTime() As Date
        Dim tmpStr = ""
        Try
            'Using System.Net.Sockets
            Dim client As New TcpClient("time.nist.gov", 13)
            Dim reader As New StreamReader(client.GetStream())
            tmpStr = reader.ReadToEnd
            reader.Close()
        Catch ex As SocketException
        Catch ex As Exception
        End Try
        ' Fields are taken from fixed character positions. An empty or short reply makes Substring
        ' or Parse throw, and any exception, including an out-of-range DateTime, returns the
        ' year-2000 marker.
        Try
            'Retrieve the date part: 
            Dim intYear As Integer = Integer.Parse(tmpStr.Substring(1, 5))
            Dim intMonth As Integer = Integer.Parse(tmpStr.Substring(7, 2))
            Dim intDay As Integer = Integer.Parse(tmpStr.Substring(10, 2))
            Dim intHour As Integer = Integer.Parse(tmpStr.Substring(13, 2))
            Dim intMinute As Integer = Integer.Parse(tmpStr.Substring(16, 2))
            Dim intSecond As Integer = Integer.Parse(tmpStr.Substring(19, 2))
            Dim intScale As Integer = Integer.Parse(tmpStr.Substring(22, 2))

            Dim x As Integer = AscW(tmpStr(7))

            Dim tmp As New DateTime(intMonth + 2000, intDay, intHour, intMinute, intSecond, intScale)
            Return tmp

        Catch
            Return New DateTime(2000, 1, 1, 0, 0, 0)
        End Try
    End Function

End Class
