' Maintains the wejin table. DeleteByYmdRange removes rows between two dates inclusively, and
' SaveAll hands the column list and a per-row value builder to the inherited SaveMany. Text values
' are escaped through SqlText, while Auto and Age are written unquoted.
Imports cspModCommon.modCommon
Imports MySql.Data.MySqlClient

Public Class WeJinRepository : Inherits RepositoryBase

    Public Shared Sub DeleteByYmdRange(sYmd As String, eYmd As String)
        ' Both bounds are inclusive string comparisons, so "20190101" to "20190131" keeps every
        ' wj_ymd from the first value through the last.
        Execute($"
DELETE FROM wejin
WHERE wj_ymd >= '{MySqlHelper.EscapeString(sYmd)}'
AND wj_ymd <= '{MySqlHelper.EscapeString(eYmd)}'")
    End Sub

    Public Shared Sub SaveAll(weJins As IEnumerable(Of WeJinModel))
        SaveMany(Of WeJinModel)(
            "wejin",
            weJins,
            Function()
                ' These 18 columns must match the order of the values built below.
                Return "
wj_auto, wj_saup, wj_ymd, wj_time, wj_stime,
wj_jtime, wj_chart, wj_suname, wj_sex, wj_age, 
wj_yuhyung, wj_yuhyungname, wj_jongbl, wj_jongblname, wj_kwamok,
wj_kwamokname, wj_jinchal, wj_doctorname"
            End Function,
            Function(weJin)
                ' Auto and Age are bare numbers, and the rest are quoted after escaping.
                Return $"
{weJin.Auto}, '{SqlText(weJin.Saup)}', '{SqlText(weJin.Ymd)}', '{SqlText(weJin.Time)}', '{SqlText(weJin.Stime)}',
'{SqlText(weJin.Jtime)}', '{SqlText(weJin.Chart)}', '{SqlText(weJin.Suname)}', '{SqlText(weJin.Sex)}', {weJin.Age}, 
'{SqlText(weJin.Yuhyung)}', '{SqlText(weJin.Yuhyungname)}', '{SqlText(weJin.Jongbl)}', '{SqlText(weJin.Jongblname)}', '{SqlText(weJin.Kwamok)}',
'{SqlText(weJin.Kwamokname)}', '{SqlText(weJin.Jinchal)}', '{SqlText(weJin.Doctorname)}'"
            End Function
            )
    End Sub

    ''' <summary>
    ''' Convert.ToString maps Nothing to an empty string before escaping, so null fields are stored
    ''' as ''.
    ''' </summary>
    Private Shared Function SqlText(value As Object) As String
        Return MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

End Class
