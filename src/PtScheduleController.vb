' For each month in a date range, reads that month's schedule rows from PtScheduleRepository and
' turns each into a PtScheduleModel. Each row is filled in from lookups built once per month over
' the month's charts: WjData rows, the finders from GetDoctorNameFind and GetBshFind, GetDanga,
' and GetIbData. Then the month's stored rows are deleted and the new list is saved. The delete
' runs before the empty check, so a month with no source rows ends up cleared.
Imports pelnodexModCommon

Public Class PtScheduleController
    Inherits ControllerBase

    Private _view As IDateRange

    Private Function GetPtList(ByVal sYmd As String, ByVal eYmd As String) As List(Of PtScheduleModel)
        Dim list = pelnodexModCommon.PtScheduleRepository.GetByYmdRange(sYmd, eYmd)

        Dim result As New List(Of PtScheduleModel)

        ' An empty month returns at once, so the lookups below are never built for an empty chart
        ' set.
        If list.Count = 0 Then Return result

        ' This query is not materialised, so WjData.GetListByCharts and GetBshFind each enumerate
        ' the source list separately.
        Dim chartList = (From x In list Select x.Chart)
        Dim kkFind As New KtData.Find()
        Dim wjList = WjData.GetListByCharts(chartList)
        Dim dFind = GetDoctorNameFind()
        Dim bshFind = GetBshFind(chartList)

        For Each pt In list
            ' The WjData row is matched by chart, and the first match wins; it supplies only the
            ' birthday used for Age.
            Dim wj = wjList.Find(Function(x) x.chart = pt.Chart)
            Dim dModel = dFind.GetDoctorModel(pt.Jinchal, pt.Ymd)

            Dim bshModel = bshFind.GetModel(pt.Chart, pt.Ymd)

            Dim danga = pelnodexEMRJiwon.ModPublic.GetDanga(pt.Saup, pt.Ymd, pt.Chart, pt.Yuhyung, pt.Jinchal, pt.Weibgu, pt.Yscode)

            ' kkFind is reset for every row from that row's Saup, so the GetKwamokName call in the
            ' initializer below reads the right setting; this must stay before the initializer.
            kkFind.SetData(modCommon.GetHanbangBySaup(pt.Saup))

            Dim ptsdModel As New PtScheduleModel() With
                {
                    .Ymd = pt.Ymd,
                    .Chart = pt.Chart,
                    .Suname = pt.Suname,
                    .Sex = pt.Sex,
                    .Age = modCommon.AgeCalculate2(pt.Ymd, wj.birthday),
                    .Yuhyung = pt.Yuhyung,
                    .Yuhyungname = modCommon.CodeMyungSeek("유형", pt.Yuhyung, False),
                    .Kwamok = dModel.kwamok,
                    .Kwamokname = kkFind.GetKwamokName(dModel.kwamok),
                    .Jinchal = pt.Jinchal,
                    .Doctorname = dModel.name,
                    .Weibgu = pt.Weibgu,
                    .Bunryu = pt.Basename,
                    .Kind = pt.Etcname,
                    .Stime = pt.Stime,
                    .Etime = pt.Etime,
                    .Opername = pt.Opername,
                    .Gubun = pt.Chk,
                    .Sayu = pt.Etc2,
                    .Code = pt.Yscode,
                    .Name = pt.Ysmyung,
                    .Danga = danga
                }
            ' GetIbData reuses the month's bshFind and fills the admission, Dong, Sil and Jongbl
            ' fields after construction.
            Dim ibs = GetIbData(pt.Chart, pt.Ymd, pt.Yuhyung, bshFind)

            ptsdModel.Ibymd = ibs.ibymd
            ptsdModel.Dong = ibs.dong
            ptsdModel.Sil = ibs.sil
            ptsdModel.Jongbl = ibs.jongbl
            ptsdModel.Jongblname = ibs.jongblname

            result.Add(ptsdModel)
        Next
        Return result
    End Function

    Public Sub New(ByVal view As IDateRange)
        _view = view
    End Sub

    Friend Sub SaveRange(ByVal startDate As Date, ByVal endDate As Date)
        For Each ym In DateUtils.LoopMonthRange(startDate, endDate)

            ' {1:00} zero-pads the month, and the end day is the month's length, so month 4 gives
            ' yyyy0401 to yyyy0430, and month 2 of a leap year ends on 29.
            Dim sYmd As String = String.Format("{0}{1:00}01", ym.Year, ym.Month)
            Dim eYmd As String = String.Format("{0}{1:00}{2}", ym.Year, ym.Month, Date.DaysInMonth(ym.Year, ym.Month))

            Dim list = GetPtList(sYmd, eYmd)

            ' The delete key is the month as yyyyMM, so each run replaces the whole month instead
            ' of adding to it.
            PtScheduleRepository.DeleteByYm(String.Format("{0:yyyyMM}", ym))
            If list.Count = 0 Then Continue For

            PtScheduleRepository.SaveAll(list)
        Next
    End Sub

End Class
