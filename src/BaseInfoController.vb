' Rebuilds the base-info table from the source rows that fall in the view's date range. SaveRange
' reads those rows and clears the target table. For each source row it joins person, doctor, bed
' and kwamok lookups into one BaseInfoModel, then saves the whole batch in a single call at the
' end. The view is read only through its two date properties.
Imports cspModCommon
Public Class BaseInfoController
    Inherits ControllerBase

    Private _view As IDateRange

    ''' <summary>
    ''' Symd and Eymd read the view on every access, so a changed range takes effect on the next
    ''' SaveRange; a start of 5 March 2024 gives "20240305".
    ''' </summary>
    Private ReadOnly Property Symd As String
        Get
            Return _view.StartDate.ToString("yyyyMMdd")
        End Get
    End Property

    Private ReadOnly Property Eymd As String
        Get
            Return _view.EndDate.ToString("yyyyMMdd")
        End Get
    End Property

    Sub New(ByVal view As IDateRange)
        _view = view
    End Sub

    Public Sub SaveRange()
        Dim list As List(Of SnBaseInfoModel) = SnBaseInfoRepository.GetBaseList(Symd, Eymd)

        ' The table is cleared before the empty check, so a range with no source rows leaves it
        ' empty rather than keeping the old rows.
        BaseInfoRepository.DeleteAll()

        If list.Count = 0 Then Return

        ' Select is lazy, so each lookup that receives listChart enumerates the source list again.
        Dim listChart As IEnumerable(Of String) = list.Select(Function(x) x.Chart)
        Dim listWj As List(Of WjModel) = WjData.GetListByCharts(listChart)
        ' One finder is reused for every row and reloaded by SetData inside the loop, so each
        ' kwamok name comes from the data chosen by that row's saup.
        Dim find As New KtData.Find
        Dim drFind As DoctorData.Find = GetDoctorNameFind()
        Dim bsFind As BshData.Find = GetBshFind(listChart)
        Dim biList As New List(Of BaseInfoModel)

        For Each sbi As SnBaseInfoModel In list
            Dim itch As clsIt.Itch = clsIt.GetIbwonData(sbi.Chart, sbi.Ymd, "*")
            Dim ygb As String = modCommon.yuhyungCategorySeek(itch.yuhyung, itch.jongbl, itch.gongsang)
            ' List.Find returns the first model whose chart matches, or Nothing when none does.
            Dim wj As WjModel = listWj.Find(Function(x) x.chart = sbi.Chart)
            Dim dr As DoctorModel = drFind.GetDoctorModel(itch.jinchal, sbi.Ymd)
            Dim bs As BshModel = bsFind.GetModel(sbi.Chart, sbi.Ymd)

            find.SetData(modCommon.GetHanbangBySaup(itch.saup))

            ' Dong takes the first 3 characters of bscode and Sil the next 4; "1012034" gives
            ' "101" and "2034", and Left and Mid return shorter strings for short codes.
            Dim bi As New BaseInfoModel With {
                .Chart = sbi.Chart,
                .Suname = wj.suname,
                .Sex = wj.sex,
                .Age = modCommon.AgeCalculate2(sbi.Ymd, wj.birthday),
                .Yuhyung = itch.yuhyung,
                .Yuhyungname = modCommon.CodeMyungSeek("유형", itch.yuhyung, False, "", False),
                .Jongbl = itch.jongbl,
                .Jongblname = ygb,
                .Kwamok = itch.kwamok,
                .Kwamokname = find.GetKwamokName(itch.kwamok),
                .Jinchal = itch.jinchal,
                .Doctorname = dr.name,
                .Dong = Left(bs.bscode, 3),
                .Sil = Mid(bs.bscode, 4, 4),
                .Ibymd = sbi.Ibymd,
                .Ymd = sbi.Ymd,
                .Lastymd = sbi.Lastymd,
                .Kind = sbi.Kind,
                .Calmethod = sbi.Calmethod,
                .Calday = sbi.Calday,
                .Snday = sbi.Snday,
                .Monthcost = sbi.Engagekumak,
                .Daycost = sbi.Engagedaykumak,
                .dcPer = sbi.Dcper,
                .dcBigupPer = sbi.Dcbigupper,
                .Guardianname = sbi.Guardianname,
                .Guardiantel = sbi.Guardiantel,
                .Subguardianname = sbi.Guardianname2,
                .Subguardiantel = sbi.Guardiantel2,
                .Chamgo = sbi.Chamgo
            }

            biList.Add(bi)
        Next

        BaseInfoRepository.SaveAll(biList)

    End Sub

End Class
