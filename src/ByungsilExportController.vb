Imports cspModCommon

''' <summary>
''' Rebuilds the ward board: every bed listed for today with the inpatient lying in it.
''' </summary>
Public Class ByungsilExportController
    Inherits ControllerBase

    ''' <summary>
    ''' Reads today's beds and inpatients, keys each inpatient by the bed code his bed history gives
    ''' for today, builds one ByungsilModel for each bed that has an inpatient, then replaces the
    ''' stored board with them.
    ''' </summary>
    Public Sub SaveToTable()
        ' One day, in yyyyMMdd, serves as both ends of the inpatient query and as the day of every
        ' bed-history, doctor and age lookup below.
        Dim ymd As String = Now.ToString("yyyyMMdd")
        Dim wards As List(Of BsModel2) = BsRepository.GetWards(ymd)
        Dim inpatients As List(Of ItIchModel) = ItIchRepository.GetInpatientList(ymd, ymd)

        Dim bshFind As BshData.Find = GetBshFind(inpatients.Select(Function(x) x.Chart))
        Dim dFind As DoctorData.Find = GetDoctorNameFind()
        Dim kkFind As New KtData.Find

        ' Each inpatient under the bed his bed history puts him in today.
        Dim byBed = inpatients.GroupBy(Function(x) bshFind.GetModel(x.Chart, ymd).bscode) _
                              .ToDictionary(Function(g) g.Key, Function(g) g.First())

        Dim bsList As New List(Of ByungsilModel)
        For Each ward In wards
            ' A bed matches only when Dong, Sil and Bed joined together equal the bed code from
            ' the history; when two inpatients share a code, the dictionary keeps the first.
            Dim ii As ItIchModel = Nothing
            ' An empty bed is skipped.
            If Not byBed.TryGetValue(ward.Bscode, ii) Then Continue For

            Dim bsh = bshFind.GetModel(ii.Chart, ymd)
            Dim doctor = dFind.GetDoctorModel(bsh.jinchal, ymd)
            ' The department table is reloaded for each bed from the flag GetHanbangBySaup returns
            ' for the inpatient's saup, before the department name is looked up.
            kkFind.SetData(modCommon.GetHanbangBySaup(ii.Saup))

            bsList.Add(New ByungsilModel With {
                .Chart = ii.Chart,
                .Suname = ii.Suname,
                .Sex = ii.Sex,
                .Age = modCommon.AgeCalculate2(ymd, ii.Birthday),
                .YuhyungName = modCommon.CodeMyungSeek("유형", ii.Yuhyung, False),
                .JongblName = modCommon.yuhyungCategorySeek(ii.Yuhyung, ii.Jongbl, ii.Gongsang),
                .DoctorName = doctor.name,
                .KwamokName = kkFind.GetKwamokName(doctor.kwamok),
                .Dong = ward.Dong,
                .Sil = ward.Sil,
                .Bed = ward.Bed,
                .Fibymd = ii.Fymd,
                .Ibymd = ii.Ibymd,
                .Teymd = ii.Teymd
            })
        Next

        ' The old rows are deleted only after the list is complete, so an exception while building
        ' leaves the previous board in place.
        ByungsilRepository.Delete()
        ByungsilRepository.SaveAll(bsList)
    End Sub
End Class
