Imports WindowsApplication1

Public Class DongleAndConfigTests

    <Fact>
    Public Sub AFormatTableIsStoredAndReadBack()
        IO.Directory.CreateDirectory(DataDir)
        Dim writer As New clsConfigManager()
        For j As Integer = 0 To 2
            writer("SensorSize_test", "Format_" & j, "NomWidth") = (1920 - j * 8).ToString
            writer("SensorSize_test", "Format_" & j, "MomHeight") = (1080 - j * 2).ToString
        Next
        Dim reader As New clsConfigManager()
        Assert.Equal("1904", reader("SensorSize_test", "Format_2", "NomWidth"))
        Assert.Equal("1080", reader("SensorSize_test", "Format_0", "MomHeight"))
    End Sub
End Class
