Imports GarteFen.Extensions
Imports Xunit

Public Class FormatAddTests

    Private Shared Function Lines(ParamArray Text() As String) As String
        Return String.Join(vbCrLf, Text)
    End Function

    ' A UK address is cased and its postcode split off and tidied; a French one gets its
    ' postcode before the town; both end with the country as the ISO table names it.
    <Fact>
    Public Sub TidiesUKAndForeignAddresses()
        Dim Fmt As New FormatAdd
        Assert.Equal(Lines("John McDonald", "12 High Street", "Stratford-upon-Avon", "CV37 6AA", "UNITED KINGDOM"),
                     Fmt.FormatAddress(Lines("john mcdonald", "12 high street", "stratford-upon-avon cv37 6aa", "England")))
        Assert.Equal(Lines("Marie Dupont", "5 Rue de la Paix", "75002 PARIS", "FRANCE"),
                     Fmt.FormatAddress(Lines("marie dupont", "5 rue de la paix", "paris 75002", "France")))
    End Sub

    ' Countries are found by name in any of the table's languages, by ISO code or by a known
    ' other name; unknown ones give "**" or the code itself back.
    <Fact>
    Public Sub LooksUpCountries()
        Dim Fmt As New FormatAdd
        Assert.Equal("GB", Fmt.ISOCountry("United Kingdom"))
        Assert.Equal("DEU", Fmt.ISOCountry("germany", FormatAdd.IsoTypeEnum.Alpha3))
        Assert.Equal("**", Fmt.ISOCountry("Atlantis"))
        Assert.Equal("SPANIEN", Fmt.CountryName("ES", FormatAdd.CountryEnum.German))
        Assert.Equal("ZZ", Fmt.CountryName("zz"))
        Assert.EndsWith("GERMANY", Fmt.FormatAddress(Lines("hans meier", "hauptstrasse 1", "10115 berlin", "Deutschland")))
        Assert.EndsWith("UNITED KINGDOM", Fmt.FormatAddress(Lines("anne", "3 church lane", "st. albans al1 1aa", "U.K.")))
    End Sub

    ' The postcode's letters and digits are put right and spaced, and the post town is found
    ' from its area letters.
    <Fact>
    Public Sub PostcodeAndPostTown()
        Dim Fmt As New FormatAdd
        Assert.EndsWith(Lines("Oxford", "OX1 1AA", "UNITED KINGDOM"), Fmt.FormatAddress(Lines("jo", "1 high st", "oxford 0x1-1aa", "uk")))
        Assert.Equal("LONDON", Fmt.PostTown("SW1A 1AA"))
        Assert.Equal("BIRMINGHAM", Fmt.PostTown("B1 1AA"))
        Assert.Null(Fmt.PostTown("QQ1 1AA"))
    End Sub

    ' Phone numbers are grouped by their prefix; a UK sender drops the +44 for a national
    ' number, and CollapsePhone keeps the digits together.
    <Fact>
    Public Sub FormatsPhoneNumbers()
        Dim Fmt As New FormatAdd
        Dim Phone As Func(Of String, String) = Function(Number)
                                                   Fmt.FormatPhone(Number)
                                                   Return Number
                                               End Function
        Assert.Equal("0113 496 0000", Phone("01134960000"))
        Assert.Equal("07700 900123", Phone("7700 900123"))
        Assert.Equal("003 3123 456789", Phone("+33 1 23 45 67 89"))
        Assert.Equal("", Phone("n/a"))
        Fmt.SenderCountry = "United Kingdom"
        Assert.Equal("07700 900123", Phone("+44 7700 900123"))
        Fmt.CollapsePhone = True
        Assert.Equal("07700900123", Phone("07700 900123"))
    End Sub

    ' Carrier lines give seven slots, town and postcode split apart and empty middle lines
    ' filled from their neighbours.
    <Fact>
    Public Sub CarrierLines()
        Dim Fmt As New FormatAdd
        Assert.Equal({"Marie Dupont", "5 Rue de la Paix", "", "PARIS", "PARIS", "75002", "FRANCE"},
                     Fmt.CarrierLines(Lines("Marie Dupont", "5 Rue de la Paix", "75002 PARIS", "FRANCE")))
        Assert.Equal({"John Smith", "12 High Street", "London", "London", "London", "SW1A 1AA", "UNITED KINGDOM"},
                     Fmt.CarrierLines(Lines("John Smith", "12 High Street", "London", "SW1A 1AA", "UNITED KINGDOM")))
    End Sub

    ' A Norwegian town line gets its postcode in front, a Canadian address in Nunavut its own
    ' province code, and collapsing drops the home country line.
    <Fact>
    Public Sub NorwayNunavutAndHomeCountry()
        Dim Fmt As New FormatAdd
        Assert.Equal(Lines("Ola Nordmann", "Karl Johans Gate 1", "0150 Oslo", "NORWAY"),
                     Fmt.FormatAddress(Lines("ola nordmann", "karl johans gate 1", "oslo 0150", "Norway")))
        Assert.EndsWith(Lines("IQALUIT NU X0A 0H0", "CANADA"), Fmt.FormatAddress(Lines("john smith", "1 main st", "iqaluit nunavut x0a 0h0", "Canada")))
        Assert.Equal(Lines("John", "1 High St", "Oxford", "OX1 1AA"), Fmt.CollapseAddress(Fmt.FormatAddress(Lines("john", "1 high st", "oxford ox1 1aa", "uk"))))
    End Sub

End Class
