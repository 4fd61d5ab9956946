Imports ConvenientLib
Imports pelnodexModCommon.modCommon
Imports MySql.Data.MySqlClient

''' <summary>
''' it, ich table
''' </summary>
Public Class ItIchRepository
    Inherits ConsultDBRepositoryBase

    Public Shared Function GetByYm(ym As String) As List(Of ItIchModel)
        Dim sql As String = String.Format("
WITH i AS (
  SELECT it_auto, it_chart, it_suname, it_sex, it_ibymd, it_fymd, it_birthday
  FROM {0}.it 
  WHERE it_etc2= '1'
  AND it_dc <> '1'
),
c AS (
  SELECT ch_itauto, ch_saup, ch_kwamok, ch_yuhyung, ch_startymd, ch_endymd, ch_etc2, ch_etc9, ch_etc12
  FROM {1}.ich
  WHERE ch_startymd LIKE '{2}%'
  AND ch_jabo < '2'
  AND ch_etc4 = '3'
  AND ch_dc <> '1' 
)
SELECT * FROM i
INNER JOIN c
ON i.it_auto = c.ch_itauto ", WSREC.DBDir, WSREC.DBDir, ym)

        Using dr As MySqlDataReader = GetReader(sql)
            Dim result As New List(Of ItIchModel)
            While dr.Read
                result.Add(New ItIchModel(dr))
            End While
            Return result
        End Using

    End Function

    Public Shared Function GetInpatientList(sYmd As String, eYmd As String) As List(Of ItIchModel)

        Dim sql As String = String.Format("
WITH i AS (
  SELECT 
    it_auto, it_chart, it_suname, it_sex, it_birthday,
    it_fymd, it_ibymd, it_teymd
  FROM it
),
c AS (
  SELECT 
    ch_itauto, ch_saup, ch_yuhyung, ch_etc2, ch_etc12
  FROM ich  
  WHERE ch_jabo = '0'  
  AND ch_startymd <= '{0}'
  AND (
    ch_gubun = '0' 
    OR ( ch_gubun IN ('1', '2') AND ch_endymd >= '{1}'))
)
SELECT * FROM i
INNER JOIN c
ON i.it_auto = c.ch_itauto
GROUP BY i.it_auto", eYmd, sYmd)

        Using dr As MySqlDataReader = pelnodexModCommon.modCommon.MyReader(myCon, sql, WSREC.DBDir)
            Dim result As New List(Of ItIchModel)
            While dr.Read
                result.Add(New ItIchModel(dr))
            End While
            Return result
        End Using

    End Function

    Public Shared Function GetInOut() As List(Of ItIchModel)

        Dim sql As String = "
WITH i AS (
  SELECT * FROM it
  WHERE it_teymd <> ''
),
c AS (
  SELECT * FROM ich
  WHERE ch_jabo < '1'
)
SELECT it_chart, it_fymd, it_ibymd, it_teymd, ch_yuhyung, ch_etc2, ch_etc12 FROM i
INNER JOIN c
ON it_auto = ch_itauto
AND it_teymd = ch_endymd
GROUP BY it_auto"

        Return MyQuery(Of ItIchModel)(sql, WSREC.DBDir)
    End Function
End Class
