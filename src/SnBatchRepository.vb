Imports Dapper
Imports pelnodexModCommon.modCommon

''' <summary>
''' snbatch table of the host database
''' </summary>
Public Class SnBatchRepository

    ''' <summary>
    ''' Returns every snbatch row of month ym ordered by chart then day, or an empty list when none
    ''' match; it leaves myCon switched to the host database.
    ''' </summary>
    Public Shared Function GetByYm(ym As String) As List(Of SnBatchModel)
        myCon.ChangeDatabase(WSREC.DBDir)
        Using dr As IDataReader = myCon.ExecuteReader("
SELECT * FROM snbatch
WHERE sb_ym = @ym
ORDER BY sb_chart, sb_ymd", New With {ym})
            Dim result As New List(Of SnBatchModel)
            While dr.Read
                result.Add(New SnBatchModel(dr))
            End While
            Return result
        End Using
    End Function
End Class
