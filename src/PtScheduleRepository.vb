' Maintains the ptschedule table. SaveAll passes the table name, a column-list builder and a
' per-row value builder to the inherited SaveMany, which assembles the insert. DeleteByYm removes
' rows whose ps_ymd starts with a given prefix. Text values are escaped through SqlText, while Age
' and Danga are written as bare numbers.
Imports MySql.Data.MySqlClient

Public Class PtScheduleRepository : Inherits RepositoryBase

    Friend Shared Sub SaveAll(ptList As List(Of PtScheduleModel))
        SaveMany(Of PtScheduleModel)(
            "ptschedule",
            ptList,
            Function()
                ' These 27 columns must stay in the same order as the values built below, so
                ' adding a field means editing both lists together.
                Return "
ps_ymd, ps_chart, ps_suname, ps_sex, ps_age,
ps_yuhyung, ps_yuhyungname, ps_jongbl, ps_jongblname, ps_kwamok, ps_kwamokname,
ps_jinchal, ps_doctorname, ps_dong, ps_sil, ps_ibymd, ps_weibgu,
ps_bunryu, ps_kind, ps_stime, ps_etime, ps_opername, ps_gubun,
ps_sayu, ps_code, ps_name, ps_danga"
            End Function,
            Function(pt)
                ' Age and Danga are unquoted, and every other value is quoted after escaping.
                Return $"
'{SqlText(pt.Ymd)}', '{SqlText(pt.Chart)}', '{SqlText(pt.Suname)}', '{SqlText(pt.Sex)}', {pt.Age},
'{SqlText(pt.Yuhyung)}', '{SqlText(pt.Yuhyungname)}', '{SqlText(pt.Jongbl)}', '{SqlText(pt.Jongblname)}', '{SqlText(pt.Kwamok)}', '{SqlText(pt.Kwamokname)}',
'{SqlText(pt.Jinchal)}', '{SqlText(pt.Doctorname)}', '{SqlText(pt.Dong)}', '{SqlText(pt.Sil)}', '{SqlText(pt.Ibymd)}', '{SqlText(pt.Weibgu)}',
'{SqlText(pt.Bunryu)}', '{SqlText(pt.Kind)}', '{SqlText(pt.Stime)}', '{SqlText(pt.Etime)}', '{SqlText(pt.Opername)}', '{SqlText(pt.Gubun)}',
'{SqlText(pt.Sayu)}', '{SqlText(pt.Code)}', '{SqlText(pt.Name)}', {pt.Danga}"
            End Function
            )
    End Sub

    Friend Shared Sub DeleteByYm(ym As String)
        ' This is a prefix delete: ym "201901" removes every row whose ps_ymd begins with 201901.
        Execute($"DELETE FROM ptschedule WHERE ps_ymd LIKE '{MySqlHelper.EscapeString(ym)}%'")
    End Sub

    Private Shared Function SqlText(value As Object) As String
        Return MySqlHelper.EscapeString(Convert.ToString(value))
    End Function
End Class
