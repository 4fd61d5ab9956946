Imports pelnodexModCommon
Imports pelnodexModCommon.modCommon
Imports MySql.Data.MySqlClient

Public Class BsRepository

    Public Shared Function GetWards(ymd As String) As List(Of BsModel2)
        Dim result As New List(Of BsModel2)

        Dim sql As String = $" 
SELECT bs_dong, bs_sil, bs_bed FROM bs 
WHERE bs_symd <= '{ymd}' 
AND bs_eymd >= '{ymd}' 
ORDER BY bs_dong, bs_sil"
        Using dr As MySqlDataReader = MyReader(myCon, sql, WSREC.DBDir)
            While dr.Read()
                result.Add(New BsModel2(dr))
            End While
            Return result
        End Using
    End Function
End Class
