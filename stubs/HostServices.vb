' Stand-in for the host program's statistics and ward libraries (cspWonmu, pelnodexStat,
' pelnodexEMRJiwon), not the host's own code: each builds what the plug-in reads from the host tables
' of stubs/host.sql on the real connection.
Imports Dapper
Imports pelnodexModCommon
Imports pelnodexModCommon.modCommon

Namespace cspWonmu
    Public Class YuhyungCountRecord
        Public prevCount As Integer
        Public noonCount As Integer
        Public teCount As Integer
        Public ibCount As Integer
        Public icuCount As Integer
        Public curCount As Integer
    End Class

    Public Class DateCountRecord
        ''' <summary>
        ''' One record per care type, indexed by the care type's number.
        ''' </summary>
        Public ycR As YuhyungCountRecord() = Enumerable.Range(0, 10).Select(Function(i) New YuhyungCountRecord).ToArray()
    End Class

    Public Class YoyangCountManager
        ''' <summary>
        ''' For each day from sYmd to eYmd, the inpatients of saup per care type: in at the end of the
        ''' day before, come in, gone out, in and out on the day, in the ICU (ch_etc9 "3"), and in now.
        ''' </summary>
        Public Shared Function GetDateCountDict(saup As String, sYmd As String, eYmd As String) As Dictionary(Of String, DateCountRecord)
            Dim stays = HostDb.Rows("SELECT ch_yuhyung, ch_startymd, ch_endymd, ch_gubun, ch_etc9 FROM it INNER JOIN ich ON it_auto = ch_itauto " &
                                    "WHERE ch_saup = @saup AND ch_jabo = '0' AND it_dc <> '1' AND ch_dc <> '1'", New With {saup})
            Dim inOn = Function(r As DataRow, ymd As String) HostDb.Text(r, "ch_startymd") <= ymd AndAlso
                                                             (HostDb.Text(r, "ch_gubun") = "0" OrElse HostDb.Text(r, "ch_endymd") > ymd)
            Dim result As New Dictionary(Of String, DateCountRecord)
            Dim day = Date.ParseExact(sYmd, "yyyyMMdd", Nothing)
            Do While day.ToString("yyyyMMdd") <= eYmd
                Dim ymd = day.ToString("yyyyMMdd")
                Dim prev = day.AddDays(-1).ToString("yyyyMMdd")
                Dim rec As New DateCountRecord
                For Each r In stays
                    Dim c = rec.ycR(CInt(Val(HostDb.Text(r, "ch_yuhyung"))) Mod 10)
                    Dim started = HostDb.Text(r, "ch_startymd") = ymd
                    Dim ended = HostDb.Text(r, "ch_gubun") <> "0" AndAlso HostDb.Text(r, "ch_endymd") = ymd
                    If inOn(r, prev) Then c.prevCount += 1
                    If started Then c.ibCount += 1
                    If ended Then c.teCount += 1
                    If started AndAlso ended Then c.noonCount += 1
                    If inOn(r, ymd) AndAlso HostDb.Text(r, "ch_etc9") = "3" Then c.icuCount += 1
                Next
                For Each c In rec.ycR
                    c.curCount = c.prevCount + c.ibCount - c.teCount
                Next
                result(ymd) = rec
                day = day.AddDays(1)
            Loop
            Return result
        End Function
    End Class
End Namespace

Namespace pelnodexStat
    Friend Module Months
        ''' <summary>
        ''' The yyyyMM of each month from sYmd's month to eYmd's month.
        ''' </summary>
        Function Between(sYmd As String, eYmd As String) As List(Of String)
            Dim result As New List(Of String)
            Dim m = Date.ParseExact(Left(sYmd, 6), "yyyyMM", Nothing)
            Do While m.ToString("yyyyMM") <= Left(eYmd, 6)
                result.Add(m.ToString("yyyyMM"))
                m = m.AddMonths(1)
            Loop
            Return result
        End Function
    End Module

    ''' <summary>
    ''' One outpatient visit of the host's month reception table (jr).
    ''' </summary>
    Public Class WeJinTempData
        Public Property Ymd As String
        Public Property Chart As String
        Public Property Yuhyung As String
        Public Property Jinchal As String
        Public Property Jrtime As String
        Public Property Jdtime As String
        Public Property Sntime As String
    End Class

    Public Class WeJinTempDataBuilder
        Private ReadOnly _lists As New Dictionary(Of String, List(Of WeJinTempData))

        ''' <summary>
        ''' Reads the outpatient visits of saup from sYmd to eYmd out of its jr month tables.
        ''' </summary>
        Public Sub TmpDataAdd(saup As String, sYmd As String, eYmd As String)
            Dim db = HostDb.SaupDb(saup, GetHanbangBySaup(saup))
            Dim list As New List(Of WeJinTempData)
            For Each ym In Months.Between(sYmd, eYmd)
                If Not TableExists(db, "jr" & ym) Then Continue For
                list.AddRange(HostDb.Query(Of WeJinTempData)($"SELECT * FROM jr{ym} WHERE jr_ymd >= @sYmd AND jr_ymd <= @eYmd " &
                                                             "AND jr_weibgu = '2' AND jr_dc <> '1' ORDER BY jr_ymd, jr_jrtime", New With {sYmd, eYmd}, db))
            Next
            _lists(saup) = list
        End Sub

        Public Function GetList(saup As String) As List(Of WeJinTempData)
            Dim list As List(Of WeJinTempData) = Nothing
            Return If(_lists.TryGetValue(saup, list), list, New List(Of WeJinTempData))
        End Function
    End Class

    ''' <summary>
    ''' Builds the prescription statistics tables tsl_temp (one row per prescription line) and
    ''' tsa_temp (one row per patient and day) from the host's jy month tables.
    ''' </summary>
    Public Class TongSATempDataBuilder
        Private ReadOnly _db As String
        Private _symd As String
        Private _eymd As String
        Private _callback As Action(Of Integer, Integer) = Sub(count, total)
                                                           End Sub

        ''' <summary>
        ''' inTestDb: build the tables in the test database rather than the host's own.
        ''' </summary>
        Public Sub New(inTestDb As Boolean)
            _db = If(inTestDb, "test", WSREC.DBDir)
        End Sub

        Public Function BuildSymdAndEymd(sYmd As String, eYmd As String) As TongSATempDataBuilder
            _symd = sYmd
            _eymd = eYmd
            Return Me
        End Function

        Public Function BuildBarPercentageCallback(callback As Action(Of Integer, Integer)) As TongSATempDataBuilder
            _callback = callback
            Return Me
        End Function

        Public Sub CreateTempTables()
            My_EXECUTE(myCon, "
DROP TABLE IF EXISTS tsl_temp, tsa_temp;
CREATE TABLE tsl_temp (
  ts_saup VARCHAR(2), ts_weibgu VARCHAR(1), ts_chart VARCHAR(20), ts_yuhyung VARCHAR(2), ts_jinchal VARCHAR(10),
  ts_ymd VARCHAR(8), ts_inout VARCHAR(1), ts_gu VARCHAR(2), ts_hcode VARCHAR(20), ts_hcodename VARCHAR(100),
  ts_mcode VARCHAR(20), ts_mcodename VARCHAR(100), ts_yscode VARCHAR(20), ts_ycode VARCHAR(20), ts_myung VARCHAR(200),
  ts_danga VARCHAR(20), ts_toyeo DOUBLE, ts_kumak DOUBLE
) DEFAULT CHARSET=utf8mb4;
CREATE TABLE tsa_temp (
  sa_saup VARCHAR(2), sa_weibgu VARCHAR(1), sa_chart VARCHAR(20), sa_yuhyung VARCHAR(2), sa_jinchal VARCHAR(10),
  sa_ymd VARCHAR(8), sa_suname VARCHAR(50), sa_sex VARCHAR(1), sa_bscode VARCHAR(20), sa_skcode VARCHAR(20), sa_skmyung VARCHAR(200)
) DEFAULT CHARSET=utf8mb4;", _db)
        End Sub

        ''' <summary>
        ''' Adds saup's prescription lines of the range to tsl_temp, reporting each month done.
        ''' </summary>
        Public Sub DataAdd(saup As String)
            Dim db = HostDb.SaupDb(saup, GetHanbangBySaup(saup))
            Dim yms = Months.Between(_symd, _eymd)
            For i = 0 To yms.Count - 1
                If TableExists(db, "jy" & yms(i)) Then
                    myCon.ChangeDatabase(_db)
                    myCon.Execute($"
INSERT INTO tsl_temp
SELECT @saup, jy_weibgu, jy_chart, jy_yuhyung, jy_jinchal, jy_ymd, jy_inout, jy_gu,
  jy_hcode, IFNULL(h.cd_myung, ''), jy_mcode, IFNULL(m.cd_myung, ''), jy_yscode, jy_ycode, jy_myung,
  jy_danga, jy_chongto, jy_kumak
FROM `{db}`.jy{yms(i)}
LEFT JOIN `{WSREC.DBDir}`.code h ON h.cd_kind = 'hcode' AND h.cd_code = jy_hcode
LEFT JOIN `{WSREC.DBDir}`.code m ON m.cd_kind = 'mcode' AND m.cd_code = jy_mcode
WHERE jy_ymd >= @sYmd AND jy_ymd <= @eYmd AND jy_dc <> '1'", New With {saup, .sYmd = _symd, .eYmd = _eymd})
                End If
                _callback(i + 1, yms.Count)
            Next
        End Sub

        ''' <summary>
        ''' Adds one tsa_temp row per patient and day of tsl_temp for saup ("" for every saup): name,
        ''' sex, the bed of that day and the latest main diagnosis.
        ''' </summary>
        Public Sub TmpDataAdd(saup As String)
            myCon.ChangeDatabase(_db)
            Dim saups = If(saup = "", myCon.Query(Of String)("SELECT DISTINCT ts_saup FROM tsl_temp").ToList(), New List(Of String) From {saup})
            For Each s In saups
                Dim db = HostDb.SaupDb(s, GetHanbangBySaup(s))
                myCon.ChangeDatabase(_db)
                myCon.Execute($"
INSERT INTO tsa_temp
SELECT DISTINCT ts_saup, ts_weibgu, ts_chart, ts_yuhyung, ts_jinchal, ts_ymd, wj_suname, wj_sex,
  (SELECT bsh_bscode FROM `{WSREC.DBDir}`.bsh WHERE bsh_chart = ts_chart AND bsh_ymd <= ts_ymd ORDER BY bsh_ymd DESC LIMIT 1),
  (SELECT js_skcode FROM `{db}`.js WHERE js_chart = ts_chart AND js_yuhyung = ts_yuhyung AND js_main = '1' AND js_ymd <= ts_ymd ORDER BY js_ymd DESC LIMIT 1),
  (SELECT js_etc4 FROM `{db}`.js WHERE js_chart = ts_chart AND js_yuhyung = ts_yuhyung AND js_main = '1' AND js_ymd <= ts_ymd ORDER BY js_ymd DESC LIMIT 1)
FROM tsl_temp
LEFT JOIN `{WSREC.DBDir}`.wj ON wj_chart = ts_chart
WHERE ts_saup = @s", New With {s})
            Next
        End Sub
    End Class
End Namespace

Namespace pelnodexEMRJiwon
    Public Module ModPublic
        ''' <summary>
        ''' The unit price of yscode on ymd (host table suga), 0 when it has none.
        ''' </summary>
        Public Function GetDanga(saup As String, ymd As String, chart As String, yuhyung As String,
                                 jinchal As String, weibgu As String, yscode As String) As Double
            myCon.ChangeDatabase(WSREC.DBDir)
            Return myCon.ExecuteScalar(Of Double?)("SELECT sg_danga FROM suga WHERE sg_code = @yscode AND sg_symd <= @ymd ORDER BY sg_symd DESC LIMIT 1",
                                                  New With {yscode, ymd}).GetValueOrDefault()
        End Function
    End Module
End Namespace
