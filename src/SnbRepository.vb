' Writes and clears rows of the snb table. SaveAll uses Dapper with named parameters, so values
' are bound rather than pasted into the SQL. DeleteByYm builds an escaped literal and runs it
' through My_EXECUTE against the same DB name. Both methods use the shared myCon connection.
Imports Dapper
Imports cspModCommon.modCommon
Imports MySql.Data.MySqlClient

Public Class SnbRepository : Inherits RepositoryBase
    Public Shared Sub SaveAll(snbCollection As IEnumerable(Of SnbModel))
        ' A null or empty collection returns before the connection is switched or used.
        If snbCollection Is Nothing OrElse Not snbCollection.Any() Then
            Return
        End If

        ' Dapper fills each @name from the item member of that name, so renaming a model property
        ' or a parameter breaks the binding.
        Dim query As String = "
INSERT INTO snb(
  snb_ymd, snb_chart, snb_suname, snb_sex, snb_age,
  snb_yuhyung, snb_jongbl, snb_jinchal, snb_bscode, snb_ibymd,
  snb_마감일자, snb_시작일자, snb_종료일자, snb_수납종류, snb_수납예정금액,
  snb_미납금액, snb_약정금액, snb_추가금액, snb_선할인금액, snb_수진자총액,
  snb_요양비용총액, snb_청구액, snb_본인부담금, snb_비급여금액, snb_장애인기금,
  snb_지원금액, snb_산전지원금, snb_산전지원비급여, snb_대불금, snb_상한초과금,
  snb_보험100_100총액, snb_보훈진료비총액, snb_과세여부, snb_참고사항, snb_DRG코드,
  snb_해당년월, snb_주보호자이름, snb_주보호자연락처, snb_부보호자이름, snb_부보호자연락처,
  snb_월약정금액_기본, snb_일약정금액_기본, snb_전체비급여추가금액, snb_급여할인율,
  snb_비급여할인율, snb_제외기간본인부담합계
) VALUES (
  @ymd, @chart, @suname, @sex, @age,
  @yuhyung, @jongbl, @jinchal, @bscode, @ibymd, 
  @마감일자, @시작일자, @종료일자, @수납종류, @수납예정금액,
  @미납금액, @약정금액, @추가금액, @선할인금액, @수진자총액,
  @요양비용총액, @청구액, @본인부담금, @비급여금액, @장애인기금,
  @지원금액, @산전지원금, @산전지원비급여, @대불금, @상한초과금,
  @보험100_100총액, @보훈진료비총액, @과세여부, @참고사항, @DRG코드,
  @해당년월, @주보호자이름, @주보호자연락처, @부보호자이름, @부보호자연락처,
  @월약정금액_기본, @일약정금액_기본, @전체비급여추가금액, @급여할인율,
  @비급여할인율, @제외기간본인부담합계
) "
        ' The shared connection is switched to RepositoryBase.DB so that the insert lands in that
        ' schema.
        myCon.ChangeDatabase(RepositoryBase.DB)
        ' Given a collection, Dapper runs the statement once for each item.
        myCon.Execute(query, snbCollection)
    End Sub

    Friend Shared Sub DeleteByYm(ym As String)
        Dim query As String = $"
DELETE FROM snb
WHERE snb_해당년월 = '{MySqlHelper.EscapeString(ym)}'"
        ' Unlike the other repositories here, this matches snb_해당년월 exactly, not as a prefix.
        My_EXECUTE(myCon, query, DB)
    End Sub

End Class
