''' <summary>
''' The rules the uploads rest on.
''' </summary>
Public Class RulesTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Windows are disposed after each test, so Application.OpenForms counts in the next test
        ' see only forms that test opened.
        HostData.CloseAll()
    End Sub

    <Fact>
    Sub LoopMonthRangeIncludesBothEndMonthsAndIsEmptyBackwards()
        ' From November 20 to February 3 yields four months across the year boundary. The day of
        ' the month in either end does not cut off its month.
        Dim months = DateUtils.LoopMonthRange(#2023-11-20#, #2024-02-03#).Select(Function(d) d.ToString("yyyyMM"))
        Assert.Equal({"202311", "202312", "202401", "202402"}, months)
        ' An end month earlier than the start month gives no months at all, not a single one.
        Assert.Empty(DateUtils.LoopMonthRange(#2024-03-01#, #2024-02-29#))
    End Sub

    <Fact>
    Sub RunTextDropsDaysAndZeroParts()
        ' Here 1 day, 2 hours, 0 minutes and 5 seconds gives text for the hours and seconds only.
        ' The whole day and the zero minutes contribute nothing.
        Assert.Equal("2시간 5초", ConsultModule.GetRunText(New TimeSpan(1, 2, 0, 5)))
        Assert.Equal("10분", ConsultModule.GetRunText(TimeSpan.FromMinutes(10)))
    End Sub

    <Fact>
    Sub PatientUploadWithNoInpatientsKeepsTheDaysRows()
        HostData.Reset()
        ' Emptying ich after seeding leaves no inpatient, so the upload has nothing to write. The
        ' row dated today must survive rather than be cleared.
        Host("TRUNCATE TABLE ich")
        Host($"INSERT INTO patient (p_ymd, p_chart) VALUES ('{Now:yyyyMMdd}', 'KEPT')", db:="consultdb")
        Dim panel As New PatientExport
        Join(panel)
        ClickUpload(panel)

        Assert.Equal("KEPT", Consult("SELECT * FROM patient").Single()!p_chart)
    End Sub

    <Fact>
    Sub QuarterOneStartsOnTheFifteenthOfDecemberBefore()
        Dim panel As New InpatientYCountExport
        Join(panel)
        ' Each quarter is shifted one month back and runs from the 15th to the 14th. Quarter 1
        ' starts mid-December of the previous year, and quarter 4 runs mid-September to
        ' mid-December.
        panel.BungiControl1.seYear.Value = 2024
        panel.BungiControl1.seBungi.Value = 1
        Assert.Equal({#2023-12-15#, #2024-03-14#}, {panel.StartDate, panel.EndDate})
        panel.BungiControl1.seBungi.Value = 4
        Assert.Equal({#2024-09-15#, #2024-12-14#}, {panel.StartDate, panel.EndDate})
    End Sub
End Class
