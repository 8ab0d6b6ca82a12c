''' <summary>
''' Checks clsCodifica4096, which writes a number as base-4096 digit pairs, most significant pair
''' first: 4097 = 1×4096 + 1 gives "0101", and 0 gives "00". Is4096Num wants a non-empty,
''' even-length string of digit characters. VisCode maps 0 to "--", and DecBin/BinDec convert binary
''' text, with DecBin(0) giving Nothing.
''' </summary>
Public Class Codifica4096Tests
    Private ReadOnly cod As New clsCodifica4096

    <Fact>
    Public Sub CodeAndDecodeAreBase4096PairsMostSignificantFirst()
        Assert.Equal("00", cod.Code(0))
        Assert.Equal("0101", cod.Code(4097))
        Assert.Equal(4097UL, cod.Decode("0101"))
        Assert.Equal(108664000000UL, cod.Decode(cod.Code(108664000000UL)))
    End Sub

    <Fact>
    Public Sub Is4096NumRejectsEmptyOddAndForeignInput()
        Assert.True(cod.Is4096Num("0aZ-"))
        Assert.False(cod.Is4096Num(""))
        Assert.False(cod.Is4096Num("0aZ"))
        Assert.False(cod.Is4096Num("0a!-"))
    End Sub

    <Fact>
    Public Sub VisCodeComplementsEachDigitAndVisDecodeUndoesIt()
        Assert.Equal("--", cod.VisCode(0))
        Assert.Equal(4097UL, cod.VisDecode(cod.VisCode(4097)))
    End Sub

    <Fact>
    Public Sub DecBinAndBinDecConvertBinaryText()
        Assert.Equal("110", cod.DecBin(6))
        Assert.Equal(6UL, cod.BinDec("110"))
        Assert.Null(cod.DecBin(0))
    End Sub
End Class
