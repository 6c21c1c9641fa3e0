''' <summary>
''' Exercises the receipt search query and the number formatter directly, without a form. Receipts
''' reduces each result to its receipt numbers in returned order, so every assertion reads as the
''' matching set.
''' </summary>
Public Class RulesTests
    Inherits ProgramTest

    Private Shared Function Receipts(ByVal customer As Object, ByVal dateFrom As String, ByVal dateTo As String, ByVal noFrom As String, ByVal noTo As String) As String
        Return String.Join(" ", ac117.GetPrinted(customer, dateFrom, dateTo, noFrom, noTo).Rows.Cast(Of DataRow).Select(Function(r) r("ReceiptNo")))
    End Function

    <Fact>
    Public Sub EachSearchCriterionAppliesOnlyWhenGiven()
        ' A null or empty customer, the blank date mask "  /  /" and an empty number each drop
        ' their criterion, so this call returns all three receipts, while the last call narrows by
        ' customer, dates and upper number together.
        Assert.Equal("R0001 R0002 R0003", Receipts(Nothing, "  /  /", "  /  /", "", ""))
        Assert.Equal("R0003", Receipts("C002", "  /  /", "  /  /", "", ""))
        Assert.Equal("R0002 R0003", Receipts("", "05/11/2026", "  /  /", "", ""))
        Assert.Equal("R0001 R0002", Receipts(Nothing, "  /  /", "10/11/2026", "", ""))
        Assert.Equal("R0002", Receipts(Nothing, "  /  /", "  /  /", "R0002", "R0002"))
        Assert.Equal("R0001", Receipts("C001", "01/11/2026", "30/11/2026", "", "R0001"))
    End Sub

    <Fact>
    Public Sub AmountsFollowTheExportCurrencyAndOtherValuesKeepTheirDecimals()
        ' DefaultCurrency is shared state: under IDR 1250000.4 prints as "1,250,000", under USD
        ' 1000.5 keeps ".50", and 1000.4 with True as second argument gives "1,000".
        DefaultCurrency = "IDR"
        Assert.Equal({"1,250,000", "1,234.5", "", ""}, {FormattingNoDecimalValue(1250000.4D, False, True), FormattingNoDecimalValue("1234.50", False, False), FormattingNoDecimalValue(DBNull.Value, False, True), FormattingNoDecimalValue("", False, False)})
        DefaultCurrency = "USD"
        Assert.Equal({"1,000.50", "1,000"}, {FormattingNoDecimalValue(1000.5D, False, True), FormattingNoDecimalValue(1000.4D, True, True)})
    End Sub
End Class
