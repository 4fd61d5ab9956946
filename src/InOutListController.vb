Imports cspModCommon

''' <summary>
''' Rebuilds the admission and discharge list from every finished stay.
''' </summary>
Public Class InOutListController
    Inherits ControllerBase

    ''' <summary>
    ''' Builds one InOutListModel per stay returned by GetInOut, with patients, bed history and
    ''' doctors loaded once for all charts beforehand, then replaces the whole table.
    ''' </summary>
    Public Sub SaveAll()
        Dim list As List(Of ItIchModel) = ItIchRepository.GetInOut()
        Dim charts = list.Select(Function(x) x.Chart).ToArray()
        Dim wjList As List(Of WjModel) = WjData.GetListByCharts(charts)
        Dim bshFind As BshData.Find = GetBshFind(charts)
        Dim dFind As DoctorData.Find = GetDoctorNameFind()
        Dim kkFind As New KtData.Find

        Dim ioList As New List(Of InOutListModel)
        For Each ii In list
            ' Find scans the patient list for each stay and takes the first row with the chart.
            Dim wj As WjModel = wjList.Find(Function(x) x.chart = ii.Chart)
            ' Doctor and ward are those of the discharge day.
            Dim bsh As BshModel = bshFind.GetModel(ii.Chart, ii.Teymd)
            Dim doctor As DoctorModel = dFind.GetDoctorModel(bsh.jinchal, ii.Teymd)
            ' The department table is chosen by a string comparison of the code with "80", so "9"
            ' counts as at or above it while "100" does not.
            kkFind.SetData(doctor.kwamok >= "80")

            ' Dong is the first three characters of the discharge-day bed code and Sil the next
            ' four; Ibterm counts both the admission and the discharge day, so leaving the day
            ' after admission gives 2.
            ioList.Add(New InOutListModel With {
                .Chart = ii.Chart,
                .Suname = wj.suname,
                .Sex = wj.sex,
                .Age = modCommon.AgeCalculate2(ii.Teymd, wj.birthday),
                .Yuhyung = ii.Yuhyung,
                .Yuhyungname = modCommon.CodeMyungSeek("유형", ii.Yuhyung, False),
                .Jongbl = ii.Jongbl,
                .Jongblname = modCommon.yuhyungCategorySeek(ii.Yuhyung, ii.Jongbl, ii.Gongsang),
                .Jinchal = bsh.jinchal,
                .Doctorname = doctor.name,
                .Kwamok = doctor.kwamok,
                .Kwamokname = kkFind.GetKwamokName(doctor.kwamok),
                .Dong = Left(bsh.bscode, 3),
                .Sil = Mid(bsh.bscode, 4, 4),
                .Fymd = ii.Fymd,
                .Ibymd = ii.Ibymd,
                .Teymd = ii.Teymd,
                .Ibterm = DateUtils.CountDays(ii.Ibymd, ii.Teymd)
            })
        Next

        ' Deleting comes after the list is built, so an exception in the loop keeps the old rows.
        InOutListRepository.DeleteAll()
        InOutListRepository.SaveAll(ioList)
    End Sub
End Class
