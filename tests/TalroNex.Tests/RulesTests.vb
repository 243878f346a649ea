''' <summary>ModuleFunction's rules for amounts, taxes, discounts, dates and rent periods, as the settings in S steer them.</summary>
Public Class RulesTests
    ''' <summary>
    ''' Amounts round half away from zero to AmountDime places; negatives show with a minus sign
    ''' when S.UBfield_01 is "0", else in brackets, with the currency title S.CurrenceTitle.
    ''' </summary>
    <Fact>
    Public Sub AmountsRoundAndShowNegativesAsSet()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim S As DataRow = TheDataSet.Tables("S").Rows(0)
        Assert.Equal(S("AmountDime"), DecimalsInt)
        Assert.Equal({2.35D, 2.36D, -2.36D}, {Rounding45(2.345D), Rounding45(2.355D), Rounding45(-2.355D)})
        Assert.Equal({"1,234.57", "-1,234.57", "$1,234.57", "-$1,234.57"}, {CheckNegative(1234.567D), CheckNegative(-1234.567D), CheckNegativeWithCurrence(1234.567D), CheckNegativeWithCurrence(-1234.567D)})
        S("UBfield_01") = "1"
        Assert.Equal({"(1,234.57)", "($1,234.57)", "$1,234.57"}, {CheckNegative(-1234.567D), CheckNegativeWithCurrence(-1234.567D), CheckNegativeWithCurrence(1234.567D)})
        DecimalsInt = 0
        Assert.Equal({"1,235", "(1,235)"}, {CheckNegative(1234.5D), CheckNegative(-1234.6D)})
    End Sub

    ''' <summary>
    ''' A tax's rate is the latest of its history dated on or before the day (none before: 0), taken
    ''' out of a tax-inclusive amount or put on top of an exclusive one; a discount is a percent of
    ''' the amount when it ends in %, else a fixed amount.
    ''' </summary>
    <Fact>
    Public Sub TaxesAndDiscountsFollowTheirRules()
        If Child.InParent(Me) Then Return
        App.Main()
        TheDataSet.Tables("TaxDate").Rows.Add(101, "GST", "2024/01/01", 0.05)
        TheDataSet.Tables("TaxDate").Rows.Add(102, "GST", "2024/07/01", 0.1)
        Assert.Equal({0D, 5D, 10D, 10D}, {countingTaxPersen("GST", "2023/12/31", 105D, True), countingTaxPersen("GST", "2024/03/01", 105D, True), countingTaxPersen("GST", "2024/07/01", 110D, True), countingTaxPersen("GST", "2024/08/01", 100D, False)})
        Assert.Equal({25D, 30D, 0D, 33.33D}, {CountingDiscount("10%", 250D), CountingDiscount("30", 250D), CountingDiscount("", 250D), CountingDiscount("33.333%", 100D)})
    End Sub

    ''' <summary>
    ''' Dates typed in S.Dateformat go to the database as yyyy/MM/dd and come back in the format;
    ''' a blank date stays blank; an impossible date or an unknown format is reported and taken as
    ''' today.
    ''' </summary>
    <Fact>
    Public Sub DatesGoToAndFromTheDatabaseInTheChosenFormat()
        If Child.InParent(Me) Then Return
        App.Main()
        Dim S As DataRow = TheDataSet.Tables("S").Rows(0)
        For Each Typed As String() In {({"yyyy/MM/dd", "2024/03/05"}), ({"dd/MM/yyyy", "05/03/2024"}), ({"MM-dd-yyyy", "03-05-2024"}), ({"yyyy.MM.dd", "2024.03.05"}), ({"dd.MM.yyyy", "05.03.2024"})}
            S("Dateformat") = Typed(0)
            Assert.Equal("2024/03/05", TranslateDateForDB(Typed(1)))
            Assert.Equal(Typed(1), TranslateDateFromDB("2024/03/05"))
        Next
        Assert.Equal({"", ""}, {TranslateDateForDB(" . . "), TranslateDateFromDB("")})
        Assert.Equal({New Date(2024, 3, 5), Date.MinValue}, {TranslateDate("2024/03/05"), TranslateDate("")})
        Dim Stored As New List(Of String)
        Dim Boxes = MoneyTests.Modal(Sub()
                                         Stored.Add(TranslateDateForDB("31.02.2024"))
                                         S("Dateformat") = "d.M.yy"
                                         Stored.Add(TranslateDateForDB("5.3.24"))
                                     End Sub)
        Assert.Equal({Format(Today, "yyyy\/MM\/dd"), Format(Today, "yyyy\/MM\/dd")}, Stored)
        Assert.Equal(2, Boxes.Count)
        Assert.Contains("MF_TDFD_03", Boxes(0))
        Assert.Contains("MF_TDFD_02", Boxes(1))
    End Sub

    ''' <summary>
    ''' A rent period of n days, weeks, months, years or half-years ends, under date-counting rule
    ''' 0, on its last day (findingEndDate0), and under rule 1 on the first day of the next
    ''' (findingEndDate1); months keep the day or the month's last one.
    ''' </summary>
    <Fact>
    Public Sub RentPeriodsEndByTheDateCountingRule()
        If Child.InParent(Me) Then Return
        Dim From As New Date(2024, 1, 31)
        Dim Units = {({0, 10}), ({1, 2}), ({2, 1}), ({3, 1}), ({4, 1})}
        Assert.Equal({"2024/02/09", "2024/02/13", "2024/02/28", "2025/01/30", "2024/07/30"}, Units.Select(Function(Unit) Format(findingEndDate0(From, Unit(0), Unit(1)), "yyyy\/MM\/dd")))
        Assert.Equal({"2024/02/10", "2024/02/14", "2024/02/29", "2025/01/31", "2024/07/31"}, Units.Select(Function(Unit) Format(findingEndDate1(From, Unit(0), Unit(1)), "yyyy\/MM\/dd")))
    End Sub
End Class
