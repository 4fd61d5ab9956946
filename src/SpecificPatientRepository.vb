' Writes specific_patient rows as a single multi-row INSERT built as text and run through the
' inherited Execute. DeleteByYm clears rows whose sp_startymd begins with a given prefix. Text
' fields go through SqlText, while Auto and Age are placed as bare numbers.
Imports cspModCommon.modCommon
Imports MySql.Data.MySqlClient

Public Class SpecificPatientRepository
    Inherits ConsultDBRepositoryBase
    Public Shared Function SaveAll(spList As IEnumerable(Of SpecificPatientModel)) As Boolean
        ' Returns False for a null or empty list, so callers can tell that nothing was sent.
        If spList Is Nothing OrElse Not spList.Any() Then
            Return False
        End If

        ' Each item becomes one tuple of 23 values in the column order below; Auto and Age are
        ' unquoted.
        Dim values = spList.Select(
            Function(sp)
                Return $"(
  {sp.Auto}, '{SqlText(sp.Chart)}', '{SqlText(sp.Suname)}', '{SqlText(sp.Sex)}', {sp.Age},
  '{SqlText(sp.Yuhyung)}', '{SqlText(sp.Yuhyungname)}', '{SqlText(sp.Jongbl)}', '{SqlText(sp.Jongblname)}', '{SqlText(sp.Kwamok)}',
  '{SqlText(sp.KwamokName)}', '{SqlText(sp.Jinchal)}', '{SqlText(sp.Doctorname)}', '{SqlText(sp.Dong)}', '{SqlText(sp.Sil)}',
  '{SqlText(sp.Fymd)}', '{SqlText(sp.Ibymd)}', '{SqlText(sp.Skcode)}', '{SqlText(sp.Skname)}', '{SqlText(sp.Gubun)}',
  '{SqlText(sp.Startymd)}', '{SqlText(sp.Endymd)}', '{SqlText(sp.Ymd)}'
)"
            End Function)
        Dim valuesText = String.Join(",", values)

        ' This is a plain INSERT rather than REPLACE, so a row colliding with an existing unique
        ' key makes MySQL reject the whole statement.
        Dim query As String = $"
INSERT INTO specific_patient (
  sp_auto, sp_chart, sp_suname, sp_sex, sp_age,
  sp_yuhyung, sp_yuhyungname, sp_jongbl, sp_jongblname, sp_kwamok, 
  sp_kwamokname, sp_jinchal, sp_doctorname, sp_dong, sp_sil, 
  sp_fymd, sp_ibymd, sp_skcode, sp_skname, sp_gubun, 
  sp_startymd, sp_endymd, sp_ymd
) VALUES {valuesText}"
        Execute(query)
        ' True means only that Execute returned after the statement was sent.
        Return True
    End Function

    Public Shared Sub DeleteByYm(ym As String)
        ' The delete filters on sp_startymd, not sp_ymd, so ym "201901" removes every row whose
        ' start date begins with 201901.
        Dim query As String = $"
DELETE FROM specific_patient
WHERE sp_startymd LIKE '{MySqlHelper.EscapeString(ym)}%'"
        Execute(query)
    End Sub

    Private Shared Function SqlText(value As Object) As String
        Return MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

End Class
