' Records and reads a timestamp per kind in the update_tracking table through the inherited
' GetReader and Execute.
Imports MySql.Data.MySqlClient

Public Class UpdateTrackingRepository
    Inherits ConsultDBRepositoryBase
    Public Shared Function GetUpdateTime(kind As String) As Date
        Dim dateTime As Date

        Dim query As String = $"
SELECT ut_datetime FROM update_tracking
WHERE ut_kind = '{MySqlHelper.EscapeString(kind)}'"
        Using dr As MySqlDataReader = GetReader(query)
            ' With no row the result is Nothing, which for Date becomes its default value,
            ' MinValue.
            dateTime = If(dr.Read(), dr("ut_datetime"), Nothing)
        End Using
        Return dateTime
    End Function

    Public Shared Sub Save(kind As String)
        ' Only ut_kind is supplied, and REPLACE swaps out an existing row for that kind when
        ' ut_kind is a key.
        Dim query As String = $"
REPLACE INTO update_tracking(
  ut_kind
) VALUES (
  '{MySqlHelper.EscapeString(kind)}'
)"
        Execute(query)
    End Sub
End Class
