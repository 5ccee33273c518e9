''' <summary>
''' Checks the single DeSmuMe save format, fetched fresh by Format() so each call sees a new
''' instance; ToRaw strips a 122-byte footer and ToType adds it back.
''' </summary>
Public Class DeSmuMeTests
    Private Shared Function Format() As SaveFormatInterface.Interfaces.SaveFormat
        Return New SaveConverterNDS.DeSmuMe.Formats().SaveFormats.Single()
    End Function

    <Fact>
    Public Sub ListsTheDeSmuMeFormatAnewOnEachRead()
        Dim First = Format()
        Assert.Equal("desmume", First.FormatIdentifier)
        Assert.Equal("dsv", First.FileExtension)
        First.Filename = "game.dsv"
        Assert.Null(Format().Filename)
    End Sub

    <Fact>
    Public Sub ToRawDropsTheFooter()
        ' 524410 bytes: a 524288-byte raw save plus the 122-byte footer.
        Dim DSV(524409) As Byte
        DSV(524287) = 7
        Dim Raw = Format().ToRaw(DSV)
        Assert.Equal(524288, Raw.Length)
        Assert.Equal(7, Raw(524287))
        ' Input of exactly footer size yields no raw data.
        Assert.Empty(Format().ToRaw(New Byte(121) {}))
    End Sub

    <Fact>
    Public Sub ToTypeAppendsTheFooter()
        Dim Raw = Enumerable.Range(0, 1000).Select(Function(i) CByte(i Mod 251)).ToArray()
        Dim DSV = Format().ToType(Raw)
        Assert.Equal(1122, DSV.Length)
        Assert.Equal(Raw, DSV.Take(1000))
        ' The marker fills the footer's last 16 bytes, 1106 to 1121.
        Assert.Equal("|-DESMUME SAVE-|", Text.Encoding.ASCII.GetString(DSV, 1106, 16))
        Assert.Equal(Raw, Format().ToRaw(DSV))
    End Sub
End Class
