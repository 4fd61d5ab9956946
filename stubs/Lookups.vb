' Stand-in for the host program's lookup classes (pelnodexModCommon / cspModCommon), not the host's
' own code: each reads the host tables of stubs/host.sql on the real connection.
Imports Dapper
Imports pelnodexModCommon.modCommon

Namespace pelnodexModCommon

    Friend Module HostDb
        ''' <summary>
        ''' Rows of sql run in db (the host database by default), values bound from param.
        ''' </summary>
        Function Rows(sql As String, Optional param As Object = Nothing, Optional db As String = Nothing) As List(Of DataRow)
            myCon.ChangeDatabase(If(db, WSREC.DBDir))
            Dim dt As New DataTable
            Using dr = myCon.ExecuteReader(sql, param)
                dt.Load(dr)
            End Using
            Return dt.Rows.Cast(Of DataRow).ToList()
        End Function

        ''' <summary>
        ''' One T per row of sql, filled by the prefix-dropping mapping.
        ''' </summary>
        Function Query(Of T As New)(sql As String, param As Object, Optional db As String = Nothing) As List(Of T)
            myCon.ChangeDatabase(If(db, WSREC.DBDir))
            Dim result As New List(Of T)
            Using dr = myCon.ExecuteReader(sql, param)
                While dr.Read()
                    Dim item As New T
                    ConvenientLib.Common.Sqls.DataReaderEx.SetProperties(item, dr)
                    result.Add(item)
                End While
            End Using
            Return result
        End Function

        Function Text(row As DataRow, column As String) As String
            If row Is Nothing OrElse Not row.Table.Columns.Contains(column) Then Return ""
            Return Trim(row(column) & "")
        End Function

        ''' <summary>
        ''' The database of a saup: the hanbang or jinryo prefix followed by the saup code.
        ''' </summary>
        Function SaupDb(saup As String, hanbang As Boolean) As String
            Return If(hanbang, WSREC.MisDir, WSREC.JinryoDir) & saup
        End Function
    End Module

    ''' <summary>
    ''' What the Find lookups share: the columns to read, the charts to read them for, the rows read.
    ''' </summary>
    Public MustInherit Class FindBase
        Implements IDisposable
        Protected _from As String = "*"
        Protected _codes As String() = {}
        Protected _rows As New List(Of DataRow)

        Public Sub SetFromQuery(fromQuery As String)
            _from = fromQuery
        End Sub

        Public Sub SetCodeArray(codes As String())
            _codes = codes
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _rows.Clear()
        End Sub
    End Class

    Public Enum DoctorFindType
        yjDoctor
    End Enum

    Public Class DoctorData
        ''' <summary>
        ''' Saups with a doctor working on ymd (every saup when ymd is Nothing).
        ''' </summary>
        Public Shared Function GetSaups(ymd As String) As List(Of String)
            Return Rows("SELECT DISTINCT dr_saup FROM doctor WHERE @ymd IS NULL OR (dr_symd <= @ymd AND (dr_eymd = '' OR dr_eymd >= @ymd)) ORDER BY dr_saup",
                        New With {ymd}).Select(Function(r) Text(r, "dr_saup")).ToList()
        End Function

        Public Class Find
            Inherits FindBase
            Public Sub New(Optional findType As DoctorFindType = DoctorFindType.yjDoctor)
            End Sub

            Public Sub SetData()
                _rows = Rows("SELECT dr_code, dr_name, dr_kwamok, dr_symd, dr_eymd FROM doctor")
            End Sub

            ''' <summary>
            ''' The doctor with code jinchal working on ymd; an empty model when there is none.
            ''' </summary>
            Public Function GetDoctorModel(jinchal As String, ymd As String) As cspModCommon.DoctorModel
                Dim row = _rows.FirstOrDefault(Function(r) Text(r, "dr_code") = jinchal AndAlso Text(r, "dr_symd") <= ymd AndAlso
                                                   (Text(r, "dr_eymd") = "" OrElse Text(r, "dr_eymd") >= ymd))
                Return New cspModCommon.DoctorModel With {.code = jinchal, .name = Text(row, "dr_name"), .kwamok = Text(row, "dr_kwamok")}
            End Function
        End Class
    End Class

    Public Class KtData
        ''' <summary>
        ''' Department names: kt codes "16" followed by the department code, per hanbang flag.
        ''' </summary>
        Public Class Find
            Inherits FindBase
            Private _where As String = ""

            Public Sub New()
                _from = "kt_code, kt_myung"
            End Sub

            Public Sub SetWhereQuery(whereQuery As String)
                _where = whereQuery
            End Sub

            Public Sub SetData(hanbang As Boolean)
                _rows = Rows($"SELECT {_from} FROM kt WHERE kt_hanbang = @hanbang {_where}", New With {.hanbang = If(hanbang, "1", "0")})
            End Sub

            Public Function GetKwamokName(kwamok As String) As String
                Return Text(_rows.FirstOrDefault(Function(r) Text(r, "kt_code") = "16" & kwamok), "kt_myung")
            End Function
        End Class
    End Class

    Public Class WjData
        Public Shared Function GetListByCharts(charts As IEnumerable(Of String)) As List(Of cspModCommon.WjModel)
            Return Rows("SELECT wj_chart, wj_suname, wj_sex, wj_birthday, wj_jumin FROM wj WHERE wj_chart IN @charts",
                        New With {.charts = charts.Distinct().ToList()}) _
                .Select(Function(r) New cspModCommon.WjModel With {
                    .chart = Text(r, "wj_chart"), .suname = Text(r, "wj_suname"), .sex = Text(r, "wj_sex"),
                    .birthday = Text(r, "wj_birthday"), .jumin = Text(r, "wj_jumin")}).ToList()
        End Function
    End Class

    Public Class BshData
        ''' <summary>
        ''' Bed history: which doctor and bed a chart had from each bsh_ymd on.
        ''' </summary>
        Public Class Find
            Inherits FindBase

            Public Sub SetData()
                If _codes.Length = 0 Then
                    _rows = Rows($"SELECT {_from} FROM bsh ORDER BY bsh_ymd DESC")
                Else
                    _rows = Rows($"SELECT {_from} FROM bsh WHERE bsh_chart IN @codes ORDER BY bsh_ymd DESC", New With {.codes = _codes})
                End If
            End Sub

            ''' <summary>
            ''' The latest row of chart on or before ymd; an empty model when there is none.
            ''' </summary>
            Public Function GetModel(chart As String, ymd As String) As cspModCommon.BshModel
                Dim row = _rows.FirstOrDefault(Function(r) Text(r, "bsh_chart") = chart AndAlso Text(r, "bsh_ymd") <= ymd)
                Return New cspModCommon.BshModel With {
                    .chart = chart, .ibymd = Text(row, "bsh_ibymd"), .ymd = Text(row, "bsh_ymd"),
                    .jinchal = Text(row, "bsh_jinchal"), .bscode = Text(row, "bsh_bscode")}
            End Function
        End Class
    End Class

    Public Class BohojaListData
        Public Structure BohojaModel
            Public chart As String
            Public tel As String
        End Structure

        Public Class Find
            Inherits FindBase

            Public Sub SetData()
                _rows = Rows($"SELECT {_from} FROM bohoja WHERE bo_chart IN @codes ORDER BY bo_seq", New With {.codes = _codes})
            End Sub

            ''' <summary>
            ''' The first guardian (lowest bo_seq) of chart.
            ''' </summary>
            Public Function GetModel(chart As String) As BohojaModel
                Dim row = _rows.FirstOrDefault(Function(r) Text(r, "bo_chart") = chart)
                Return New BohojaModel With {.chart = chart, .tel = Text(row, "bo_tel")}
            End Function
        End Class
    End Class

    Public Class BsBaseData
        ''' <summary>
        ''' Beds (host table bs); a bed code is the ward (3), the room (4) and the bed.
        ''' </summary>
        Public Class Find
            Inherits FindBase
            Public Sub New()
                _rows = Rows("SELECT CONCAT(bs_dong, bs_sil, bs_bed) bs_code, bs_dong, bs_sil, bs_bed FROM bs")
            End Sub

            Private Function GetRow(bscode As String) As DataRow
                Return _rows.FirstOrDefault(Function(r) Text(r, "bs_code") = bscode)
            End Function

            Public Function GetDongName(bscode As String) As String
                Return Text(GetRow(bscode), "bs_dong")
            End Function

            Public Function GetSilName(bscode As String) As String
                Return Text(GetRow(bscode), "bs_sil")
            End Function

            Public Function GetBed(bscode As String) As String
                Return Text(GetRow(bscode), "bs_bed")
            End Function
        End Class
    End Class

    Public Class IchData
        Public Structure IchPeriod
            Public startYmd As String
            Public endYmd As String
        End Structure

        ''' <summary>
        ''' The care periods (ich) of the charts that cover a day.
        ''' </summary>
        Public Class ItRead
            Inherits FindBase

            Public Sub SetData(ymd As String)
                _rows = Rows("SELECT ch_chart, ch_startymd, ch_endymd FROM ich WHERE ch_chart IN @codes AND ch_startymd <= @ymd " &
                             "AND (ch_gubun = '0' OR ch_endymd >= @ymd) ORDER BY ch_startymd DESC", New With {.codes = _codes, ymd})
            End Sub

            ''' <summary>
            ''' Start and end of chart's period on ymd; an open period ends on ymd.
            ''' </summary>
            Public Function GetYmd(chart As String, ymd As String) As IchPeriod
                Dim row = _rows.FirstOrDefault(Function(r) Text(r, "ch_chart") = chart)
                Dim endYmd = Text(row, "ch_endymd")
                Return New IchPeriod With {.startYmd = Text(row, "ch_startymd"), .endYmd = If(endYmd = "", ymd, endYmd)}
            End Function
        End Class
    End Class

    Public Class JsData
        Public Structure SkRecord
            Public skCode As String
            Public Etc4 As String
        End Structure

        ''' <summary>
        ''' Diagnoses (js) of the charts, read from the saup's own database.
        ''' </summary>
        Public Class JsRead
            Inherits FindBase
            Private _weibgu As String
            Private _db As String

            Public Sub SetVariables(saup As String, weibgu As String, hanbang As Boolean)
                Dim db = SaupDb(saup, hanbang)
                _weibgu = weibgu
                If db = _db Then Return
                _db = db
                _rows = Rows("SELECT * FROM js WHERE js_chart IN @codes ORDER BY js_ymd DESC", New With {.codes = _codes}, db)
            End Sub

            ''' <summary>
            ''' The latest main diagnosis of chart and care type between startYmd and endYmd (blank: still open).
            ''' </summary>
            Public Function GetMainSkRecord(chart As String, yuhyung As String, startYmd As String, endYmd As String) As SkRecord
                Dim row = _rows.FirstOrDefault(Function(r) Text(r, "js_chart") = chart AndAlso Text(r, "js_yuhyung") = yuhyung AndAlso
                                                   Text(r, "js_weibgu") = _weibgu AndAlso Text(r, "js_main") = "1" AndAlso
                                                   Text(r, "js_ymd") >= startYmd AndAlso (endYmd = "" OrElse Text(r, "js_ymd") <= endYmd))
                Return New SkRecord With {.skCode = Text(row, "js_skcode"), .Etc4 = Text(row, "js_etc4")}
            End Function
        End Class
    End Class

    ''' <summary>
    ''' One scheduled therapy (host table ptsch), filled by the prefix-dropping mapping.
    ''' </summary>
    Public Class PtScheduleData
        Public Property Saup As String
        Public Property Ymd As String
        Public Property Chart As String
        Public Property Suname As String
        Public Property Sex As String
        Public Property Yuhyung As String
        Public Property Jinchal As String
        Public Property Weibgu As String
        Public Property Basename As String
        Public Property Etcname As String
        Public Property Stime As String
        Public Property Etime As String
        Public Property Opername As String
        Public Property Chk As String
        Public Property Etc2 As String
        Public Property Yscode As String
        Public Property Ysmyung As String
    End Class

    Public Class PtScheduleRepository
        Public Shared Function GetByYmdRange(sYmd As String, eYmd As String) As List(Of PtScheduleData)
            Return Query(Of PtScheduleData)("SELECT * FROM ptsch WHERE pt_ymd >= @sYmd AND pt_ymd <= @eYmd AND pt_dc <> '1' ORDER BY pt_ymd, pt_stime",
                                            New With {sYmd, eYmd})
        End Function
    End Class
End Namespace
