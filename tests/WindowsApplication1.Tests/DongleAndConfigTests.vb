Imports WindowsApplication1

Public Class DongleAndConfigTests

    <Fact>
    Public Sub AFormatTableIsStoredAndReadBack()
        ' The second sensor's file is deleted first, so Format_2 is truly unset when it is read
        ' near the end. Each first key gets its own file, named after it with .xml.
        IO.Directory.CreateDirectory(DataDir)
        IO.File.Delete(IO.Path.Combine(DataDir, "SensorSize_test2.xml"))
        Dim writer As New clsConfigManager()
        For j As Integer = 0 To 2
            ' The loop writes widths 1920, 1912 and 1904 and heights 1080, 1078 and 1076 for
            ' Format_0 to Format_2.
            writer("SensorSize_test", "Format_" & j, "NomWidth") = (1920 - j * 8).ToString
            writer("SensorSize_test", "Format_" & j, "MomHeight") = (1080 - j * 2).ToString
        Next
        ' A manager made after the writes must see them, because each value is written through to
        ' its file.
        Dim reader As New clsConfigManager()
        Assert.Equal("1904", reader("SensorSize_test", "Format_2", "NomWidth"))
        Assert.Equal("1080", reader("SensorSize_test", "Format_0", "MomHeight"))

        ' One reader reads each sensor's own file, as it is stored now.
        writer("SensorSize_test2", "Format_0", "NomWidth") = "2448"
        Assert.Equal("2448", reader("SensorSize_test2", "Format_0", "NomWidth"))
        writer("SensorSize_test", "Format_0", "NomWidth") = "1440"
        Assert.Equal("1440", reader("SensorSize_test", "Format_0", "NomWidth"))
        ' A value set after those reads goes into its own sensor's file alone.
        reader("SensorSize_test2", "Format_1", "NomWidth") = "2440"
        ' A key that was never written reads back as an empty string.
        Assert.Equal("", writer("SensorSize_test2", "Format_2", "NomWidth"))
        Assert.Equal("2440", writer("SensorSize_test2", "Format_1", "NomWidth"))
    End Sub
End Class
