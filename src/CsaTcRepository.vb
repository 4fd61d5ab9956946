Imports pelnodexModCommon.modCommon
Imports Dapper

Public Class CsaTcRepository
    Public Shared Function GetAll() As IEnumerable(Of CsaTcModel)

        Dim sql As String = "
WITH csa AS (
  SELECT 
  	csa_saup, csa_weibgu, csa_chart, csa_yuhyung, csa_suname,
  	csa_jumin
  FROM temp_cl_tbl
),
tc AS (
  SELECT 
    tc_saup, tc_weibgu, tc_chart, tc_yuhyung, 
    tc_myung, tc_yscode, tc_ycode, tc_hcode, tc_mcode,
    tc_toyeo, tc_danga, tc_kumak1, tc_kumak2
  FROM temp_tc_tbl
)
SELECT *, 
	IFNULL(SUM(tc_toyeo),0) tc_sum_toyeo,
	IFNULL(SUM(tc_kumak1 + tc_kumak2), 0) tc_sum_kumak FROM csa 
INNER JOIN tc
ON csa_saup = tc_saup 
AND csa_weibgu = tc_weibgu 
AND csa_chart = tc_chart 
AND csa_yuhyung = tc_yuhyung 
GROUP BY tc_yscode, tc_ycode, tc_myung, tc_danga, tc_hcode, csa_chart, csa_yuhyung, csa_suname, csa_jumin
ORDER BY csa_chart, csa_yuhyung, csa_suname, csa_jumin, tc_yscode, tc_ycode, tc_myung, tc_danga, tc_hcode
"
        myCon.ChangeDatabase("test")
        Dapper.DefaultTypeMap.MatchNamesWithUnderscores = True
        Return myCon.Query(Of CsaTcModel)(sql, buffered:=True)

    End Function

End Class
