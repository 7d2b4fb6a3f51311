Imports System.Runtime.InteropServices.ComTypes
Imports ACTIVEUSBLib

Public Class EventProviderTests

    ''' <summary>
    ''' A connection point handed to the provider: it keeps the advised sinks by cookie.
    ''' </summary>
    Private Class Points
        Implements IConnectionPointContainer, IConnectionPoint
        Public Sinks As New Dictionary(Of Integer, Object)
        Public AskedFor As Guid
        ''' <summary>
        ''' Cookies start at 1 and go up by one for each Advise, so the first sink advised is found
        ''' under key 1.
        ''' </summary>
        Private nextCookie As Integer = 1

        Public Sub FindConnectionPoint(ByRef riid As Guid, ByRef ppCP As IConnectionPoint) Implements IConnectionPointContainer.FindConnectionPoint
            AskedFor = riid
            ppCP = Me
        End Sub
        Public Sub Advise(pUnkSink As Object, ByRef pdwCookie As Integer) Implements IConnectionPoint.Advise
            pdwCookie = nextCookie
            Sinks(nextCookie) = pUnkSink
            nextCookie += 1
        End Sub
        Public Sub Unadvise(dwCookie As Integer) Implements IConnectionPoint.Unadvise
            Sinks.Remove(dwCookie)
        End Sub
        ''' <summary>
        ''' The provider under test never calls the methods left empty here.
        ''' </summary>
        Public Sub EnumConnectionPoints(ByRef ppEnum As IEnumConnectionPoints) Implements IConnectionPointContainer.EnumConnectionPoints
        End Sub
        Public Sub GetConnectionInterface(ByRef pIID As Guid) Implements IConnectionPoint.GetConnectionInterface
        End Sub
        Public Sub GetConnectionPointContainer(ByRef ppCPC As IConnectionPointContainer) Implements IConnectionPoint.GetConnectionPointContainer
        End Sub
        Public Sub EnumConnections(ByRef ppEnum As IEnumConnections) Implements IConnectionPoint.EnumConnections
        End Sub
    End Class

    <Fact>
    Public Sub AdvisesASinkPerHandlerAndUnadvisesOnTheLastRemove()
        Dim cp As New Points()
        Dim provider As New _IActiveUSBEvents_EventProvider(cp)
        Dim frames As Integer = 0
        Dim onFrame As _IActiveUSBEvents_FrameAcquiredEventHandler = Sub() frames += 1
        Dim onTimeout As _IActiveUSBEvents_TimeoutEventHandler = Sub()
                                                                 End Sub
        ' The first handler added for each event advises a sink of its own, which is why there are
        ' two sinks after these two adds.
        provider.add_FrameAcquired(onFrame)
        provider.add_Timeout(onTimeout)
        ' AskedFor holds the IID passed by the provider's last FindConnectionPoint call.
        Assert.Equal(New Guid("D555F793-E1F4-4E25-933A-294F6788DCA2"), cp.AskedFor)
        Assert.Equal(2, cp.Sinks.Count)
        ' Cookie 1 is the FrameAcquired sink, and calling the event on it runs onFrame through the
        ' provider.
        CType(cp.Sinks(1), _IActiveUSBEvents).FrameAcquired()
        Assert.Equal(1, frames)

        ' Removing the only FrameAcquired handler unadvises cookie 1 and leaves the Timeout sink,
        ' cookie 2.
        provider.remove_FrameAcquired(onFrame)
        Assert.Equal({2}, cp.Sinks.Keys)
        ' The last remove releases the connection point as a COM object, which a managed one is not.
        Assert.Throws(Of ArgumentException)(Sub() provider.remove_Timeout(onTimeout))
        ' The sink is unadvised before the release throws, so the sink table is already empty.
        Assert.Empty(cp.Sinks)

        ' Disposing the provider unadvises the sinks still advised and releases the connection point.
        Dim other As New _IActiveUSBEvents_EventProvider(cp)
        other.add_FrameAcquired(onFrame)
        other.add_Timeout(onTimeout)
        ' Dispose throws the same ArgumentException while releasing, but the sinks are gone by
        ' then.
        Assert.Throws(Of ArgumentException)(Sub() other.Dispose())
        Assert.Empty(cp.Sinks)
    End Sub
End Class
