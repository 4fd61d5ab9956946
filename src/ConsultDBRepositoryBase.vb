Imports MySql.Data.MySqlClient

Public MustInherit Class ConsultDBRepositoryBase
    Private Const DB_NAME As String = "consultdb"
    Protected Shared Function GetReader(query As String) As MySqlDataReader
        Return pelnodexModCommon.modCommon.MyReader(pelnodexModCommon.modCommon.myCon, query, DB_NAME)
    End Function

    Protected Shared Sub Execute(query As String)
        pelnodexModCommon.modCommon.My_EXECUTE(pelnodexModCommon.modCommon.myCon,
                                          query, DB_NAME)
    End Sub
  End Class
