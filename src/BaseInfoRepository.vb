Imports Dapper

''' <summary>
''' baseinfo table
''' </summary>
Public Class BaseInfoRepository
    Inherits RepositoryBase

    Public Shared Sub SaveAll(biList As List(Of BaseInfoModel))
        ' Dapper runs this once per model, binding each @name to the property of that name.
        pelnodexModCommon.modCommon.myCon.ChangeDatabase(DB)
        pelnodexModCommon.modCommon.myCon.Execute("
REPLACE INTO baseinfo(
bi_auto, bi_chart, bi_suname, bi_sex, bi_age, bi_yuhyung,
bi_yuhyungname, bi_jongbl, bi_jongblname, bi_kwamok, bi_kwamokname,
bi_jinchal, bi_doctorname, bi_dong, bi_sil, bi_ibymd, bi_ymd,
bi_lastymd, bi_kind, bi_calmethod, bi_calday, bi_snday,
bi_monthcost, bi_daycost, bi_dcper, bi_dcbigupper, 
bi_guardianname, bi_guardiantel, bi_subguardianname, bi_subguardiantel, bi_chamgo
) VALUES (
@Auto, @Chart, @Suname, @Sex, @Age, @Yuhyung,
@Yuhyungname, @Jongbl, @Jongblname, @Kwamok, @Kwamokname,
@Jinchal, @Doctorname, @Dong, @Sil, @Ibymd, @Ymd,
@Lastymd, @Kind, @Calmethod, @Calday, @Snday,
@Monthcost, @Daycost, @dcPer, @dcBigupPer, 
@Guardianname, @Guardiantel, @Subguardianname, @Subguardiantel, @Chamgo
)", biList)
    End Sub

    Friend Shared Sub DeleteAll()
        Execute("DELETE FROM baseinfo ")
    End Sub

End Class
