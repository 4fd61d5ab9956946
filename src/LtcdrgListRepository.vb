' Reads the ltcdrglist table through the shared myCon connection and WSREC.DBDir. GetWriteYmd
' returns the ldl_ymd of a non-cancelled row for a chart and start date with a positive ldl_index,
' optionally narrowed to one index by kind. GetByStartYm lists version-091 index-0 rows for a site
' whose start date begins with a month.
Imports cspModCommon.modCommon
Imports MySql.Data.MySqlClient

Public Class LtcdrgListRepository
    Public Shared Function GetWriteYmd(chart As String, startYmd As String, kind As String) As String
        Dim result As String = Nothing

        Dim query As String = $"
SELECT ldl_ymd FROM ltcdrglist 
WHERE ldl_chart = '{MySqlHelper.EscapeString(chart)}'
AND ldl_startymd = '{MySqlHelper.EscapeString(startYmd)}'
AND ldl_dc <> '1'
AND ldl_index > '0' "

        ' Kind 폐렴 adds ldl_index '1', 패혈증 adds '2' and 체내출혈 adds '3'; any other kind keeps only
        ' the string comparison ldl_index > '0'.
        Select Case kind
            Case "폐렴"
                query += vbCrLf & "AND ldl_index = '1'"
            Case "패혈증"
                query += vbCrLf & "AND ldl_index = '2'"
            Case "체내출혈"
                query += vbCrLf & "AND ldl_index = '3'"
        End Select

        Using dr As MySqlDataReader = MyReader(myCon, query, WSREC.DBDir)
            ' Only the first row is read, and no match returns "" instead of Nothing.
            If dr.Read Then
                result = Trim(dr("ldl_ymd") & "")
            Else
                result = ""
            End If
        End Using

        Return result
    End Function

    Public Shared Function GetByStartYm(saup As String, ym As String) As List(Of LtcDrgListModel)
        Dim query As String = $"
SELECT * FROM ltcdrglist 
WHERE ldl_index = '0' 
AND ldl_version = '091'
AND ldl_dc <> '1' 
AND ldl_startymd LIKE '{MySqlHelper.EscapeString(ym)}%'
AND ldl_saup = '{MySqlHelper.EscapeString(saup)}'"
        Return MyQuery(Of LtcDrgListModel)(myCon, query, WSREC.DBDir)
    End Function
End Class
