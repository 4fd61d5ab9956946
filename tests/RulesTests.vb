Public Class RulesTests
    <Fact>
    Sub LoopMonthRangeIncludesBothEndMonths()
        Dim months = DateUtils.LoopMonthRange(#2023-11-20#, #2024-02-03#).Select(Function(d) d.ToString("yyyyMM"))
        Assert.Equal({"202311", "202312", "202401", "202402"}, months)
    End Sub
End Class
