' Writes monthly analysis rows into the ldrg_analysis table. DeleteByYm clears a month by exact
' la_ym, and SaveAll writes a whole batch as one multi-row REPLACE statement built as text through
' the inherited Execute. Text values pass through SqlText for escaping, and numeric fields are
' placed unquoted.
Imports cspModCommon.modCommon
Imports MySql.Data.MySqlClient

Public Class LDrgAnalysisRepository : Inherits ConsultDBRepositoryBase

    Public Shared Sub DeleteByYm(ym As String)
        Execute($"DELETE FROM ldrg_analysis WHERE la_ym = '{MySqlHelper.EscapeString(ym)}'")
    End Sub

    Public Shared Sub SaveAll(models As IEnumerable(Of LDrgAnalysisModel))

        ' A null or empty batch returns before any SQL is built, since a REPLACE with no VALUES
        ' tuples would be invalid.
        If models Is Nothing OrElse Not models.Any() Then
            Return
        End If

        ' Each model becomes one parenthesised tuple whose order must match the column list below;
        ' Age, Adlscore and the last six fields (탈수 through 방광훈련) are written unquoted as numbers.
        Dim values = models.Select(
            Function(la)
                Return $"(
  '{SqlText(la.Ym)}', '{SqlText(la.Chart)}', '{SqlText(la.Suname)}', '{SqlText(la.Sex)}', {la.Age}, '{SqlText(la.Yuhyung)}', '{SqlText(la.Yuhyungname)}', '{SqlText(la.Jongbl)}',
  '{SqlText(la.Jongblname)}', '{SqlText(la.Kwamok)}', '{SqlText(la.Kwamokname)}', '{SqlText(la.Jinchal)}', '{SqlText(la.Doctorname)}', '{SqlText(la.Dong)}',
  '{SqlText(la.Sil)}', '{SqlText(la.Ibymd)}', '{SqlText(la.Gubun)}', '{SqlText(la.Startymd)}', '{SqlText(la.Jumin)}', '{SqlText(la.Saup)}', '{SqlText(la.Ykiho)}', '{SqlText(la.Ymd)}',
  '{SqlText(la.Sugacode)}', '{SqlText(la.Suganame)}', {la.Adlscore}, '{SqlText(la.옷벗고입기)}', '{SqlText(la.세수하기)}', '{SqlText(la.양치질하기)}',
  '{SqlText(la.목욕하기)}', '{SqlText(la.식사하기)}', '{SqlText(la.체위변경)}', '{SqlText(la.일어나앉기)}', '{SqlText(la.옮겨앉기)}', '{SqlText(la.방밖으로나오기)}', 
  '{SqlText(la.화장실사용하기)}', {la.탈수}, {la.구토}, {la.체중감소}, {la.정맥영양}, {la.경관영양}, {la.방광훈련}
)"
            End Function)
        ' The tuples are joined with commas, so two models give "(...),(...)" and the whole batch
        ' is sent in one statement.
        Dim valuesText = String.Join(",", values)

        ' With REPLACE, MySQL deletes any existing row that has the same primary or unique key
        ' before inserting the new one.
        Dim query = $"
REPLACE INTO ldrg_analysis(
  la_ym, la_chart, la_suname, la_sex, la_age, la_yuhyung, la_yuhyungname, la_jongbl, 
  la_jongblname, la_kwamok, la_kwamokname, la_jinchal, la_doctorname, la_dong,
  la_sil, la_ibymd, la_gubun, la_startymd, la_jumin, la_saup, la_ykiho, la_ymd,
  la_sugacode, la_suganame, la_adlscore, la_옷벗고입기, la_세수하기, la_양치질하기,
  la_목욕하기, la_식사하기, la_체위변경, la_일어나앉기, la_옮겨앉기, la_방밖으로나오기, 
  la_화장실사용하기, la_탈수, la_구토, la_체중감소, la_정맥영양, la_경관영양, la_방광훈련
) VALUES {valuesText};
 "
        Execute(query)
    End Sub

    ''' <summary>
    ''' Convert.ToString turns Nothing into an empty string, so a null field is stored as '' rather
    ''' than NULL.
    ''' </summary>
    Private Shared Function SqlText(value As Object) As String
        Return MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

End Class
