Public Class DateUtils

    ''' <summary>
    ''' The first day of each month from startDate's month to endDate's month, both included; empty
    ''' when startDate's month is after endDate's.
    ''' </summary>
    Public Shared Function LoopMonthRange(startDate As Date, endDate As Date) As List(Of Date)
        Dim result As New List(Of Date)
        Dim ym As New Date(startDate.Year, startDate.Month, 1)
        Do While ym <= New Date(endDate.Year, endDate.Month, 1)
            result.Add(ym)
            ym = ym.AddMonths(1)
        Loop
        Return result
    End Function

    ''' <summary>
    ''' Days from sYmd to eYmd (yyyyMMdd), both included; 0 when sYmd is after eYmd or either is blank.
    ''' </summary>
    Public Shared Function CountDays(sYmd As String, eYmd As String) As Integer
        If sYmd = "" OrElse eYmd = "" OrElse sYmd > eYmd Then Return 0
        Return CInt((Date.ParseExact(eYmd, "yyyyMMdd", Nothing) - Date.ParseExact(sYmd, "yyyyMMdd", Nothing)).TotalDays) + 1
    End Function
End Class
