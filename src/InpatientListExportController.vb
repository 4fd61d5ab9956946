Imports cspModCommon

''' <summary>
''' Rebuilds the inpatient list of the view's range with the days each patient stayed.
''' </summary>
Public Class InpatientListExportController
    Inherits ControllerBase
    ''' <summary>
    ''' Read on each Export call, so the range is the view's at that moment.
    ''' </summary>
    Private ReadOnly _view As IDateRange

    Public Sub New(view As IDateRange)
        _view = view
    End Sub

    ''' <summary>
    ''' Lists the inpatients of the view's range, looks up bed history and doctors once for their
    ''' charts, computes per stay the day counts inside the range and in total, then replaces the
    ''' whole table.
    ''' </summary>
    Public Sub Export()
        Dim sYmd As String = _view.StartDate.ToString("yyyyMMdd")
        Dim eYmd As String = _view.EndDate.ToString("yyyyMMdd")
        Dim list As List(Of ItIchModel) = ItIchRepository.GetInpatientList(sYmd, eYmd)

        Dim bshFind As BshData.Find = GetBshFind(list.Select(Function(x) x.Chart))
        Dim dFind As DoctorData.Find = GetDoctorNameFind()

        Dim ilList As New List(Of InpatientListModel)
        For Each ii In list
            ' The stay is counted up to its discharge day, or to the end of the range when it goes on.
            Dim lastYmd As String = If(ii.Teymd <> "" AndAlso ii.Teymd < eYmd, ii.Teymd, eYmd)
            ' Bed, doctor and age are all taken on lastYmd, the discharge day when it falls before
            ' the range end, else the range end.
            Dim bsh As BshModel = bshFind.GetModel(ii.Chart, lastYmd)

            ' Ibdays and Psydays start at the later of the stay's date and sYmd, while the totals
            ' start at the stay's own date; a patient admitted three days before a five-day range
            ' and still in gets Ibdays 5 and Ibtotdays 8. The choice relies on yyyyMMdd strings
            ' comparing in date order.
            ilList.Add(New InpatientListModel With {
                .Saup = ii.Saup,
                .Chart = ii.Chart,
                .Suname = ii.Suname,
                .Sex = ii.Sex,
                .Age = modCommon.AgeCalculate2(lastYmd, ii.Birthday),
                .Yuhyung = ii.Yuhyung,
                .Yuhyungname = modCommon.CodeMyungSeek("유형", ii.Yuhyung, False),
                .Jongbl = ii.Jongbl,
                .Jongblname = modCommon.yuhyungCategorySeek(ii.Yuhyung, ii.Jongbl, ii.Gongsang),
                .Jinchal = bsh.jinchal,
                .Doctorname = dFind.GetDoctorModel(bsh.jinchal, lastYmd).name,
                .Dong = Left(bsh.bscode, 3),
                .Sil = Mid(bsh.bscode, 4, 4),
                .Fymd = ii.Fymd,
                .Ibymd = ii.Ibymd,
                .Teymd = ii.Teymd,
                .Ibdays = DateUtils.CountDays(If(ii.Ibymd > sYmd, ii.Ibymd, sYmd), lastYmd),
                .Psydays = DateUtils.CountDays(If(ii.Fymd > sYmd, ii.Fymd, sYmd), lastYmd),
                .Ibtotdays = DateUtils.CountDays(ii.Ibymd, lastYmd),
                .Psytotdays = DateUtils.CountDays(ii.Fymd, lastYmd)
            })
        Next

        ' Delete runs only after every row is built.
        InpatientListRepository.DeleteAll()
        InpatientListRepository.SaveAll(ilList)
    End Sub
End Class
