' Rebuilds the stored statistics for the view's date range in one pass. Save fills temporary
' tables through the pelnodexStat builder and reads the rows back. It enriches each row with
' doctor, subject name, age and ward data, which are looked up in bulk beforehand. It then
' replaces the saved rows for that range, reporting progress through the callback the caller
' passes in.
Imports ConvenientLib
Imports pelnodexModCommon

Public Class YsStatController
    Inherits ControllerBase

    Public Sub New(view As IDateRange)
        _view = view
    End Sub

    Private ReadOnly _view As IDateRange

    Friend Sub Save(progressCallback As Action(Of Integer, Integer))
        ' Both bounds become eight-digit yyyyMMdd strings, which is the form every later lookup
        ' and the delete take.
        Dim symd = String.Format("{0:yyyyMMdd}", _view.StartDate)
        Dim eymd = String.Format("{0:yyyyMMdd}", _view.EndDate)

        Dim builder = New pelnodexStat.TongSATempDataBuilder(True).BuildSymdAndEymd(symd, eymd).BuildBarPercentageCallback(progressCallback)
        builder.CreateTempTables()

        ' Saup codes are taken for the start date only, and each one is fed to the builder before
        ' the final TmpDataAdd call.
        Dim saups = DoctorData.GetSaups(symd)
        For Each saup In saups
            builder.DataAdd(saup)
        Next
        builder.TmpDataAdd("")
        Dim all = YsStatTempRepository.GetAll()
        ' charts is a deferred query, so GetBshFind and GetListByCharts each enumerate all again.
        Dim charts = all.Select(Function(x) x.Chart)
        Dim bshFind = GetBshFind(charts)
        Dim wjs = WjData.GetListByCharts(charts)
        Dim dFind = GetDoctorNameFind()
        Dim kkFind = New KtData.Find()

        Dim ysList As New List(Of YsStatModel)
        For Each x In all
            Dim doctor = dFind.GetDoctorModel(x.Jinchal, x.Ymd)
            ' The kwamok test is a string comparison, so for example "85" and "9" both count as at
            ' or above "80".
            kkFind.SetData(doctor.kwamok >= "80")
            Dim wj = wjs.Find(Function(r) r.chart = x.Chart)
            Dim model = New YsStatModel With {
                .Saup = x.Saup,
                .Weibgu = x.Weibgu,
                .Chart = x.Chart,
                .Suname = x.Suname,
                .Sex = x.Sex,
                .Age = modCommon.AgeCalculate2(x.Ymd, wj.birthday),
                .Yuhyung = x.Yuhyung,
                .Jinchal = x.Jinchal,
                .Doctorname = doctor.name,
                .Kwamok = doctor.kwamok,
                .Kwamokname = kkFind.GetKwamokName(doctor.kwamok),
                .Skcode = x.Skcode,
                .Skmyung = x.Skmyung,
                .Ymd = x.Ymd,
                .Inout = CInt(x.Inout),
                .Gu = x.Gu,
                .Hcode = x.Hcode,
                .Hcodename = x.Hcodename,
                .Mcode = x.Mcode,
                .Mcodename = x.Mcodename,
                .Yscode = x.Yscode,
                .Ycode = x.Ycode,
                .Myung = x.Myung,
                .Danga = x.Danga,
                .Sumtoyeo = CStr(x.SumToyeo),
                .Sumkumak = CStr(x.SumKumak)
            }
            Dim bsInfo = GetIbData(model.Chart, model.Ymd, model.Yuhyung, bshFind)
            model.Dong = bsInfo.dong
            model.Sil = bsInfo.sil
            model.Fymd = bsInfo.ibymd
            model.Ibymd = bsInfo.jaewonymd
            model.Jongbl = bsInfo.jongbl
            model.Jongblname = bsInfo.jongblname
            ysList.Add(model)
        Next
        ' Deleting the range before saving lets Save be rerun for the same dates without leaving
        ' earlier rows beside the new ones.
        YsStatRepository.DeleteByYmdRange(symd, eymd)
        YsStatRepository.SaveAll(ysList)
        progressCallback.Invoke(0, 0)
    End Sub

End Class
