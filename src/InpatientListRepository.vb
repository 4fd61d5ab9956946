Imports ConvenientLib
Imports MySql.Data.MySqlClient

''' <summary>
''' inpatient_list table
''' </summary>
Public Class InpatientListRepository
    Inherits ConsultDBRepositoryBase

    Public Shared Sub DeleteAll()
        Execute("DELETE FROM inpatient_list")
    End Sub

    Public Shared Sub SaveAll(models As IEnumerable(Of InpatientListModel))
        If Not models.Any Then Return

        Dim valuesQueries() As String
        valuesQueries = models _
                        .Select(Function(il)
                                    Return $"(
{il.Auto}, '{il.Saup}', '{il.Chart}', '{il.Suname}', '{il.Sex}', {il.Age}, '{il.Yuhyung}',
'{il.Yuhyungname}', '{il.Jongbl}', '{il.Jongblname}', '{il.Jinchal}',
'{il.Doctorname}', '{il.Dong}', '{il.Sil}', '{il.Fymd}', '{il.Ibymd}',
'{il.Teymd}', {il.Ibdays}, {il.Psydays}, {il.Ibtotdays}, {il.Psytotdays}
)"
                                End Function) _
                        .ToArray
        Dim valuesQuery As String = String.Join(",", valuesQueries)

        Dim sql As String = $"
REPLACE INTO inpatient_list(
  il_auto, il_saup, il_chart, il_suname, il_sex, il_age, il_yuhyung,
  il_yuhyungname, il_jongbl, il_jongblname, il_jinchal,
  il_doctorname, il_dong, il_sil, il_fymd, il_ibymd,
  il_teymd, il_ibdays, il_psydays, il_ibtotdays, il_psytotdays
) VALUES {valuesQuery} "
        Execute(sql)
    End Sub
End Class
