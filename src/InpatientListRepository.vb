Imports ConvenientLib
Imports Dapper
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

        ' Dapper runs this once per model, binding each @name to the property of that name.
        Dim sql As String = "
REPLACE INTO inpatient_list(
  il_auto, il_saup, il_chart, il_suname, il_sex, il_age, il_yuhyung,
  il_yuhyungname, il_jongbl, il_jongblname, il_jinchal,
  il_doctorname, il_dong, il_sil, il_fymd, il_ibymd,
  il_teymd, il_ibdays, il_psydays, il_ibtotdays, il_psytotdays
) VALUES (
@Auto, @Saup, @Chart, @Suname, @Sex, @Age, @Yuhyung,
@Yuhyungname, @Jongbl, @Jongblname, @Jinchal,
@Doctorname, @Dong, @Sil, @Fymd, @Ibymd,
@Teymd, @Ibdays, @Psydays, @Ibtotdays, @Psytotdays
) "
        pelnodexModCommon.modCommon.myCon.ChangeDatabase(RepositoryBase.DB)
        pelnodexModCommon.modCommon.myCon.Execute(sql, models)
    End Sub
End Class
