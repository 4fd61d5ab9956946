Imports pelnodexModCommon
Imports pelnodexModCommon.modCommon
Module ConsultModule

    Public Const consultDatabase As String = "consultdb"
    '상담#########################################################################################################
    ReadOnly Property DemonComputer As String
        Get
            Return modCommon.BaseListR.consultDB.DemonConputer
        End Get
    End Property

    ReadOnly Property ServerDate As Date
        Get
            Dim sTemp = "SELECT DATE_FORMAT(now(), '%Y-%m-%d %H:%i:%s') dte"
            Dim dt = My_SELECT(myCon, sTemp, "mysql")
            Dim tDate As Date = CDate(dt.Rows(0)("dte"))
            dt.Dispose()
            Return tDate
        End Get
    End Property

    Function GetRunText(ts As System.TimeSpan) As String

        Dim u1 = If(ts.Hours = 0, Nothing, $"{ts.Hours}시간")
        Dim u2 = If(ts.Minutes = 0, Nothing, $"{ts.Minutes}분")
        Dim u3 = If(ts.Seconds = 0, Nothing, $"{ts.Seconds}초")

        ' Zero parts become Nothing and are dropped, since VB treats Nothing as equal to "". For
        ' example, 1h 0m 5s gives "1시간 5초", and a zero span gives "". Days are ignored, so 25
        ' hours gives "1시간".
        Return Join(Array.FindAll({u1, u2, u3}, Function(x) x <> "").ToArray, " ")
    End Function

End Module
