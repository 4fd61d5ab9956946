Imports Dapper
Imports cspModCommon

''' <summary>
''' Claim statistics per treatment for the view's months and 차수, from the host's claim tables.
''' </summary>
Public Class ChungActController
    Private ReadOnly _view As IDateRange

    ''' <summary>
    ''' view is the panel: its IDateRange gives the months and its IChungActExport the 차수.
    ''' </summary>
    Public Sub New(view As IDateRange)
        _view = view
    End Sub

    Public Sub SaveRange()
        Dim chasu As String = CType(_view, IChungActExport).Chasu
        Dim sYm As String = _view.StartDate.ToString("yyyyMM")
        Dim eYm As String = _view.EndDate.ToString("yyyyMM")
        Dim eYmd As String = _view.EndDate.ToString("yyyyMMdd")

        ' The claim statements and lines of those months and 차수 are copied to the test database,
        ' where CsaTcRepository reads them.
        myCon.ChangeDatabase("test")
        myCon.Execute($"
DROP TABLE IF EXISTS temp_cl_tbl, temp_tc_tbl;
CREATE TABLE temp_cl_tbl AS
  SELECT * FROM {WSREC.DBDir}.csa WHERE csa_ym >= @sYm AND csa_ym <= @eYm AND csa_chasu = @chasu;
CREATE TABLE temp_tc_tbl AS
  SELECT * FROM {WSREC.DBDir}.tc WHERE tc_ym >= @sYm AND tc_ym <= @eYm AND tc_chasu = @chasu", New With {sYm, eYm, chasu})

        Dim all As List(Of CsaTcModel) = CsaTcRepository.GetAll().ToList()
        Dim wjList As List(Of WjModel) = WjData.GetListByCharts(all.Select(Function(x) x.CsaChart))

        Dim caList As New List(Of ChungActModel)
        For Each ct In all
            Dim wj As WjModel = wjList.Find(Function(x) x.chart = ct.CsaChart)
            caList.Add(New ChungActModel With {
                .Chasu = chasu,
                .Saup = ct.CsaSaup,
                .Chart = ct.CsaChart,
                .Suname = ct.CsaSuname,
                .Sex = wj.sex,
                .Age = modCommon.AgeCalculate2(eYmd, wj.birthday),
                .Yuhyung = ct.CsaYuhyung,
                .Yuhyungname = modCommon.CodeMyungSeek("유형", ct.CsaYuhyung, False),
                .Yscode = ct.TcYsCode,
                .Ysmyung = ct.TcMyung,
                .Ycode = ct.TcYCode,
                .Toyeo = CStr(ct.TcSumToyeo),
                .Danga = CStr(ct.TcDanga),
                .Kumak = CStr(ct.TcSumKumak)
            })
        Next

        ChungActRepository.DeleteByChasu(chasu)
        ChungActRepository.SaveAll(caList)
    End Sub
End Class
