Imports ConvenientLib
Imports MySql.Data.MySqlClient

''' <summary>
''' inpatient_ycount table
''' </summary>
Public Class InpatientYCountRepository
    Inherits ConsultDBRepositoryBase

    Public Shared Sub SaveAll(models As IEnumerable(Of InpatientYCountModel))
        If models Is Nothing OrElse Not models.Any Then Return

        Dim valuesQueries() As String
        valuesQueries = models _
                        .Select(Function(iy)
                                    Return $"(
'{iy.Saup}', '{iy.Ymd}', '{iy.Yuhyung}', '{iy.Yuhyungname}', {iy.Jaewon}, {iy.Dayward}, {iy.Tewon}, {iy.Ibwon}, {iy.Except}, {iy.Sum}
)"
                                End Function) _
                        .ToArray
        Dim valuesQuery As String = String.Join(",", valuesQueries)

        Dim sql As String = $"
INSERT INTO inpatient_ycount (
  iy_saup, iy_ymd, iy_yuhyung, iy_yuhyungname, iy_jaewon, iy_dayward, iy_tewon, iy_ibwon, iy_except, iy_sum
) VALUES {valuesQuery}"
        Execute(sql)
    End Sub

    Friend Shared Sub Delete(saup As String, sYmd As String, eYmd As String)
        Execute($"
DELETE FROM inpatient_ycount
WHERE iy_saup = '{saup}'
AND iy_ymd >= '{sYmd}'
AND iy_ymd <= '{eYmd}' ")
    End Sub
End Class
