''' <summary>
''' Sets the red level to 105 and its phase to 10, then checks that the CMChanged handler reads rr,
''' rg and rb as 1.05, -0.07 and 0.025.
''' </summary>
Public Class CMControlTests
    <Fact>
    Public Sub CMChangedCarriesTheMatrixItsDialsShow()
        Dim cm As New WindowsApplication1.CMControl()
        Dim row As Single() = Nothing
        AddHandler cm.CMChanged, Sub() row = {cm.rr, cm.rg, cm.rb}
        cm.RedLev = 105
        cm.RedPhse = 10
        Assert.Equal(1.05F, row(0), 3)
        Assert.Equal(-0.07F, row(1), 3)
        Assert.Equal(0.025F, row(2), 3)
    End Sub
End Class
