Imports MySql.Data.MySqlClient

Public Class ByungsilRepository
    Inherits RepositoryBase


    ''' <summary>
    ''' byungsil테이블에서 데이터가 있는 마지막 날짜 조회
    ''' </summary>
    Public Shared Function GetLastDate() As DateTime
        Dim sql As String = "SELECT bs_currentdate FROM byungsil LIMIT 1"
        Using dr As MySqlDataReader = pelnodexModCommon.modCommon.MyReader(pelnodexModCommon.modCommon.myCon, sql, DB)
            Return If(dr.Read, dr("bs_currentdate"), Nothing)
        End Using
    End Function

    Public Shared Sub Delete()
        Dim sql As String = "DELETE FROM byungsil;"
        pelnodexModCommon.modCommon.My_EXECUTE(pelnodexModCommon.modCommon.myCon, sql, DB)

    End Sub

    Public Shared Sub SaveAll(bsList As IEnumerable(Of ByungsilModel))
        SaveMany(Of ByungsilModel)(
            tableName:="byungsil",
            models:=bsList,
            fieldsFunc:=Function()
                            Return "
bs_auto, bs_chart, bs_suname, bs_sex, bs_age, bs_yuhyungname, 
bs_jongblname, bs_doctorname, bs_kwamokname, bs_dong, bs_sil, bs_bed,
bs_fibymd, bs_ibymd, bs_teymd"
                        End Function,
            valuesQueryFunc:=Function(bs)
                                 Return $"
{bs.Auto}, '{bs.Chart}', '{bs.Suname}', '{bs.Sex}', {bs.Age}, '{bs.YuhyungName}',
 '{bs.JongblName}', '{bs.DoctorName}', '{bs.KwamokName}', '{bs.Dong}', '{bs.Sil}', '{bs.Bed}',
 '{bs.Fibymd}', '{bs.Ibymd}', '{bs.Teymd}'"
                             End Function)
    End Sub
End Class
