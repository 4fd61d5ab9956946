Imports Dapper

Public MustInherit Class RepositoryBase

    Protected Sub New()
    End Sub

    Protected Shared Sub SaveMany(Of T)(tableName As String, models As IEnumerable(Of T),
                                        fieldsFunc As System.Func(Of String),
                                        valuesQueryFunc As System.Func(Of T, String))

        If models.Any Then

            Dim fieldsQuery As String
            If fieldsFunc Is Nothing Then
                fieldsQuery = Nothing
            Else
                fieldsQuery = fieldsFunc()
            End If

            Dim valuesQueries() As String
            valuesQueries = models _
                            .Select(Function(model)
                                        '한 row의 values (  "'A', '1'"  ) 
                                        Return $"({ valuesQueryFunc(model) })"
                                    End Function) _
                            .ToArray
            Dim valuesQuery As String = String.Join(",", valuesQueries)

            Dim sql As String = $"
REPLACE INTO {tableName}(
{fieldsQuery}
) VALUES {valuesQuery}
"
            Execute(sql)
        End If

    End Sub

    Public Const DB As String = "consultdb"
    Protected Shared Sub Execute(query As String)

        pelnodexModCommon.modCommon.My_EXECUTE(pelnodexModCommon.modCommon.myCon, query, DB)

    End Sub

End Class
