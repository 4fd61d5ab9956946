' Maintains the ys_stat table with Dapper parameter binding on the shared myCon connection.
' DeleteByYmdRange removes an inclusive ys_ymd range, and SaveAll writes each model with REPLACE.
' Both methods switch the connection to RepositoryBase.DB first.
Imports Dapper
Imports cspModCommon.modCommon

Public Class YsStatRepository : Inherits RepositoryBase
    Public Shared Sub DeleteByYmdRange(sYmd As String, eYmd As String)
        Dim query As String = "
DELETE FROM ys_stat
WHERE ys_ymd >= @sYmd
AND ys_ymd <= @eYmd"
        ' The shared connection is pointed at RepositoryBase.DB so the statement runs in that
        ' schema.
        myCon.ChangeDatabase(RepositoryBase.DB)
        ' The bounds are passed as parameters, so no escaping is needed, and both ends of the
        ' range are inclusive.
        myCon.Query(query, New With {
            .sYmd = sYmd,
            .eYmd = eYmd
        })
    End Sub

    Public Shared Sub SaveAll(ysCollection As IEnumerable(Of YsStatModel))
        ' An empty collection returns before the connection is touched.
        If Not ysCollection.Any Then
            Return
        End If

        Dim query As String = "
REPLACE INTO ys_stat (
  ys_auto, ys_saup, ys_weibgu, ys_chart, ys_suname, ys_sex, ys_age, ys_yuhyung,
  ys_jongbl, ys_jongblname, ys_jinchal, ys_doctorname, ys_kwamok, ys_kwamokname,
  ys_dong, ys_sil, ys_fymd, ys_ibymd, ys_skcode, ys_skmyung, ys_ymd, ys_inout,
  ys_gu, ys_hcode, ys_hcodename, ys_mcode, ys_mcodename, ys_yscode, ys_ycode,
  ys_myung, ys_danga, ys_sumtoyeo, ys_sumkumak
) VALUES (
  @auto, @saup, @weibgu, @chart, @suname, @sex, @age, @yuhyung,
  @jongbl, @jongblname, @jinchal, @doctorname, @kwamok, @kwamokname,
  @dong, @sil, @fymd, @ibymd, @skcode, @skmyung, @ymd, @inout,
  @gu, @hcode, @hcodename, @mcode, @mcodename, @yscode, @ycode,
  @myung, @danga, @sumtoyeo, @sumkumak
)"

        myCon.ChangeDatabase(RepositoryBase.DB)
        ' Dapper runs the REPLACE once per item, and a row with the same key as an existing one
        ' replaces it.
        myCon.Execute(query, ysCollection)
    End Sub
End Class
