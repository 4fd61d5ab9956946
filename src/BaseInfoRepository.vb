''' <summary>
''' baseinfo table
''' </summary>
Public Class BaseInfoRepository
    Inherits RepositoryBase

    Public Shared Sub SaveAll(biList As List(Of BaseInfoModel))
        SaveMany(Of BaseInfoModel)(
            tableName:="baseinfo",
            models:=biList,
            fieldsFunc:=Function()
                            Return "
bi_auto, bi_chart, bi_suname, bi_sex, bi_age, bi_yuhyung,
bi_yuhyungname, bi_jongbl, bi_jongblname, bi_kwamok, bi_kwamokname,
bi_jinchal, bi_doctorname, bi_dong, bi_sil, bi_ibymd, bi_ymd,
bi_lastymd, bi_kind, bi_calmethod, bi_calday, bi_snday,
bi_monthcost, bi_daycost, bi_dcper, bi_dcbigupper, 
bi_guardianname, bi_guardiantel, bi_subguardianname, bi_subguardiantel, bi_chamgo"
                        End Function,
            valuesQueryFunc:=Function(bi)
                                 Return $"
{bi.Auto}, '{bi.Chart}', '{bi.Suname}', '{bi.Sex}', {bi.Age}, '{bi.Yuhyung}',
'{bi.Yuhyungname}', '{bi.Jongbl}', '{bi.Jongblname}', '{bi.Kwamok}', '{bi.Kwamokname}',
'{bi.Jinchal}', '{bi.Doctorname}', '{bi.Dong}', '{bi.Sil}', '{bi.Ibymd}', '{bi.Ymd}',
'{bi.Lastymd}', '{bi.Kind}', '{bi.Calmethod}', '{bi.Calday}', '{bi.Snday}',
{bi.Monthcost}, {bi.Daycost}, {bi.dcPer}, {bi.dcBigupPer}, 
'{bi.Guardianname}', '{bi.Guardiantel}', '{bi.Subguardianname}', '{bi.Subguardiantel}', '{bi.Chamgo}'"
                             End Function
        )
    End Sub

    Friend Shared Sub DeleteAll()
        Execute("DELETE FROM baseinfo ")
    End Sub

End Class
