''' <summary>
''' Formatting and parsing of lengths by FtInConverter, the text every length box and dimension shows.
''' </summary>
Public Class FtInConverterTests
    ''' <summary>
    ''' 11.99 rounds to 12 in, which carries into a whole foot, and 30.375 is 30 6/16, reduced to
    ''' 3/8. 3 in × 25.4 = 76.20 mm at two decimals, and 18 in is 1.50 ft.
    ''' </summary>
    <Theory>
    <InlineData(30.5F, FtInConverter.FtInUnits.FractionalFeetInches, "2 Feet-6 1/2 Inches")>
    <InlineData(11.99F, FtInConverter.FtInUnits.FractionalFeetInches, "1 Feet-0 Inches")>
    <InlineData(3.97F, FtInConverter.FtInUnits.FractionalInches, "4 Inches")>
    <InlineData(30.375F, FtInConverter.FtInUnits.FractionalInches, "30 3/8 Inches")>
    <InlineData(0.0F, FtInConverter.FtInUnits.FractionalFeetInches, "0 Inches")>
    <InlineData(-14.25F, FtInConverter.FtInUnits.FractionalFeetInches, "-1 Feet-2 1/4 Inches")>
    <InlineData(7.25F, FtInConverter.FtInUnits.DecimalInches, "7.25 Inches")>
    <InlineData(18.0F, FtInConverter.FtInUnits.DecimalFeet, "1.50 Feet")>
    <InlineData(3.0F, FtInConverter.FtInUnits.Millimeters, "76.20 MM")>
    Public Sub FormatsInchBaseLengths(value As Single, units As FtInConverter.FtInUnits, expected As String)
        Assert.Equal(expected, FtInConverter.FormatForDisplay(value, units, FtInConverter.BaseUnit.InchBase, FtInConverter.Denominators.Sixteenth, 2, True, True, True))
    End Sub

    <Fact>
    Public Sub FormatsMillimetresWithThousandsSeparatorAndWithoutDashOrUnits()
        ' These cases show the first flag adding unit words and the last flag grouping thousands
        ' with a space.
        Assert.Equal("7 200", FtInConverter.FormatForDisplay(7200, FtInConverter.FtInUnits.Millimeters, FtInConverter.BaseUnit.MillimeterBase, FtInConverter.Denominators.Sixteenth, 0, False, False, True))
        Assert.Equal("7200 MM", FtInConverter.FormatForDisplay(7200, FtInConverter.FtInUnits.Millimeters, FtInConverter.BaseUnit.MillimeterBase, FtInConverter.Denominators.Sixteenth, 0, True, False, False))
        Assert.Equal("2 6 1/2", FtInConverter.FormatForDisplay(30.5F, FtInConverter.FtInUnits.FractionalFeetInches, FtInConverter.BaseUnit.InchBase, FtInConverter.Denominators.Sixteenth, 0, False, False, False))
        Assert.Equal("100 Square Inches", FtInConverter.FormatForDisplay(100, FtInConverter.FtInUnits.SquareInches, FtInConverter.BaseUnit.InchBase, FtInConverter.Denominators.Sixteenth, 0, True, True, False))
        ' With a millimetre base, 304.8 mm is 304.8/25.4 = 12 in, one foot.
        Assert.Equal("1 Feet-0 Inches", FtInConverter.FormatForDisplay(304.8F, FtInConverter.FtInUnits.FractionalFeetInches, FtInConverter.BaseUnit.MillimeterBase, FtInConverter.Denominators.Sixteenth, 0, True, True, False))
    End Sub

    ''' <summary>
    ''' Unreadable and empty text give 0 rather than failing, and the space-grouped "1 200" reads
    ''' back as 1200.
    ''' </summary>
    <Theory>
    <InlineData("2 Feet-6 1/2 Inches", 30.5F)>
    <InlineData("6-1/2", 6.5F)>
    <InlineData("3/8", 0.375F)>
    <InlineData("7.25", 7.25F)>
    <InlineData("1 200 MM", 1200.0F)>
    <InlineData("-1 Feet-2 1/4 Inches", -14.25F)>
    <InlineData("abc", 0.0F)>
    <InlineData("", 0.0F)>
    Public Sub ParsesFeetInchesFractionsAndDecimals(text As String, expected As Single)
        Assert.Equal(expected, FtInConverter.ParseFtInchString(text), 4)
    End Sub

    <Fact>
    Public Sub FormattedTextParsesBackToTheValue()
        Dim fic As New FtInConverter
        ' Each value is an exact sixteenth (191.3125 is 15 ft 11 5/16 in), so the default format
        ' loses nothing to rounding.
        For Each value In {0.0625F, 13.75F, 191.3125F}
            Assert.Equal(value, FtInConverter.ParseFtInchString(fic.FormatForDisplay(value)), 4)
        Next
    End Sub
End Class
