' Stand-in for the host program's setup classes (pelnodexVarSetup / cspVarSetup clsVarSetup), not the
' host's own code: only the records the plug-in uses.
Namespace pelnodexVarSetup
    Public Class clsVarSetup
        ''' <summary>
        ''' A table to create: its database, its name, and the schema file (schema & ".sql") that holds its
        ''' CREATE statement.
        ''' </summary>
        Public Class CreateTableRecord
            Public ReadOnly Database As String
            Public ReadOnly TableName As String
            Public ReadOnly Schema As String
            Public Sub New(database As String, tableName As String, schema As String)
                Me.Database = database
                Me.TableName = tableName
                Me.Schema = schema
            End Sub
        End Class
    End Class
End Namespace

Namespace cspVarSetup
    Public Class clsVarSetup
        ''' <summary>
        ''' One saup's setup row (host table setup); kSetup11 "Y" marks a hanbang saup.
        ''' </summary>
        Public Class KwaSuRec
            Public Property Saup As String
            Public Property kSetup11 As String
        End Class
    End Class
End Namespace
