Imports Dapper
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
        ' Dapper runs this once per model, binding each @name to the property of that name.
        pelnodexModCommon.modCommon.myCon.ChangeDatabase(DB)
        pelnodexModCommon.modCommon.myCon.Execute("
REPLACE INTO byungsil(
bs_auto, bs_chart, bs_suname, bs_sex, bs_age, bs_yuhyungname, 
bs_jongblname, bs_doctorname, bs_kwamokname, bs_dong, bs_sil, bs_bed,
bs_fibymd, bs_ibymd, bs_teymd
) VALUES (
@Auto, @Chart, @Suname, @Sex, @Age, @YuhyungName,
 @JongblName, @DoctorName, @KwamokName, @Dong, @Sil, @Bed,
 @Fibymd, @Ibymd, @Teymd
)", bsList)
    End Sub
End Class
