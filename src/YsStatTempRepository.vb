Imports cspModCommon.modCommon

Public Class YsStatTempRepository
    ''' <summary>
    ''' Sums ts_toyeo and ts_kumak per group as ts_sumtoyeo and ts_sumkumak. The join keys are read
    ''' from tsl_temp; the other sa_ columns come from a LEFT JOIN, so they are NULL when tsa_temp
    ''' has no matching row.
    ''' </summary>
    Public Shared Function GetAll() As List(Of YsStatTempModel)
        Dim query = "
SELECT ts_saup, ts_chart, ts_weibgu, sa_suname, sa_sex,
 ts_yuhyung, ts_jinchal, sa_bscode, sa_skcode, sa_skmyung, ts_ymd,
 ts_inout, ts_gu, ts_hcode, ts_hcodename, ts_mcode,
 ts_mcodename, ts_yscode, ts_ycode, ts_myung, ts_danga,
 SUM(ts_toyeo) ts_sumtoyeo, SUM(ts_kumak) ts_sumkumak
FROM
	tsl_temp
LEFT JOIN tsa_temp ON
	sa_saup = ts_saup
	AND sa_weibgu = ts_weibgu
	AND sa_chart = ts_chart
	AND sa_yuhyung = ts_yuhyung
	AND sa_jinchal = ts_jinchal
	AND sa_ymd = ts_ymd
GROUP BY
	ts_saup,
	ts_ymd,
	ts_hcode,
	ts_yscode,
	ts_myung,
	ts_inout,
	ts_gu,
	ts_danga,
	ts_chart,
	ts_yuhyung"
        Return MyQuery(Of YsStatTempModel)(query, "test")
    End Function
End Class
