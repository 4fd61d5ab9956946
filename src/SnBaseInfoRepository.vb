Imports Dapper
Imports pelnodexModCommon.modCommon

''' <summary>
''' snbaseinfo table of the host database
''' </summary>
Public Class SnBaseInfoRepository

    ''' <summary>
    ''' Contracts made from sYmd to eYmd, both included.
    ''' </summary>
    Public Shared Function GetBaseList(sYmd As String, eYmd As String) As List(Of SnBaseInfoModel)
        myCon.ChangeDatabase(WSREC.DBDir)
        Using dr As IDataReader = myCon.ExecuteReader("
SELECT * FROM snbaseinfo
WHERE sbi_ymd >= @sYmd
AND sbi_ymd <= @eYmd
ORDER BY sbi_chart, sbi_ymd", New With {sYmd, eYmd})
            Dim result As New List(Of SnBaseInfoModel)
            While dr.Read
                result.Add(New SnBaseInfoModel(dr))
            End While
            Return result
        End Using
    End Function
End Class
