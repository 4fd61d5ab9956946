' Builds WeJinModel rows for a day range and replaces the stored rows for that range. GetWeJinList
' loads the temp builder for every saup returned for the start date. It then reads each saup's
' list and fills every row from WjData, the GetDoctorNameFind finder, KtData and GetIbData, using
' lookups built per saup over that saup's charts. SaveRange builds the whole list first, then
' deletes and saves.
Imports pelnodexModCommon

Public Class WeJinListController
    Inherits ControllerBase

    Private ReadOnly _view As IDateRange

    Private Function GetWeJinList(ByVal sYmd As String, ByVal eYmd As String) As List(Of WeJinModel)
        Dim builder As New pelnodexStat.WeJinTempDataBuilder
        Dim resultData As New List(Of WeJinModel)
        ' The saup list is taken from the start date only.
        Dim saups = DoctorData.GetSaups(sYmd)

        Dim dFind = GetDoctorNameFind()
        Dim kkFind As New KtData.Find
        ' Every saup is added to the builder before any GetList call reads it.
        saups.ForEach(Sub(s) builder.TmpDataAdd(s, sYmd, eYmd))

        For Each saup In saups
            Dim list = builder.GetList(saup)

            ' Saups with no rows are skipped, so no chart lookups are built for them.
            If list.Count = 0 Then Continue For

            Dim charts = From x In list Select x.Chart
            Dim wjList = WjData.GetListByCharts(charts)
            Dim bshFind = GetBshFind(charts)


            For Each weJin In list
                Dim wj = wjList.Find(Function(x) x.chart = weJin.Chart)
                Dim dModel = dFind.GetDoctorModel(weJin.Jinchal, weJin.Ymd)

                ' kkFind is set from the current saup before GetKwamokName in the initializer.
                kkFind.SetData(modCommon.GetHanbangBySaup(saup))

                Dim newWeJinModel As New WeJinModel() With
                    {
                        .Saup = saup,
                        .Ymd = weJin.Ymd,
                        .Time = weJin.Jrtime,
                        .Jtime = weJin.Jdtime,
                        .Stime = weJin.Sntime,
                        .Chart = weJin.Chart,
                        .Suname = wj.suname,
                        .Sex = wj.sex,
                        .Age = modCommon.AgeCalculate2(weJin.Ymd, wj.birthday),
                        .Yuhyung = weJin.Yuhyung,
                        .Yuhyungname = modCommon.CodeMyungSeek("유형", weJin.Yuhyung, False),
                        .Kwamok = dModel.kwamok,
                        .Kwamokname = kkFind.GetKwamokName(dModel.kwamok),
                        .Jinchal = weJin.Jinchal,
                        .Doctorname = dModel.name
                    }
                ' Only Jongbl and Jongblname are taken from GetIbData here.
                Dim ibs = GetIbData(weJin.Chart, weJin.Ymd, weJin.Yuhyung, bshFind)
                newWeJinModel.Jongbl = ibs.jongbl
                newWeJinModel.Jongblname = ibs.jongblname
                resultData.Add(newWeJinModel)
            Next

        Next

        Return resultData
    End Function

    Public Sub New(ByVal view As IDateRange)
        _view = view
    End Sub


    Friend Sub SaveRange(ByVal startDate As Date, ByVal endDate As Date)
        ' Both bounds are formatted as yyyyMMdd and used both to build and to delete, so the
        ' stored range matches the rebuilt one.
        Dim sYmd As String = $"{startDate:yyyyMMdd}"
        Dim eYmd As String = $"{endDate:yyyyMMdd}"

        ' Because the list is built before the delete, a failure while building leaves the stored
        ' rows in place.
        Dim list = GetWeJinList(sYmd, eYmd)
        WeJinRepository.DeleteByYmdRange(sYmd, eYmd)
        WeJinRepository.SaveAll(list)
    End Sub
End Class
