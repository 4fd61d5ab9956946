' Builds SpecificPatientModel rows from the ItIch records of a month and stores them in
' SpecificPatientRepository. SaveByRange and SaveCurrent both go through SaveByYm. SaveByYm reads
' the month's ItIch rows, converts them, deletes stored rows for every start month found in the
' results, and saves. The conversion prepares the Bsh, Doctor, Kt and Js lookups once over all
' charts. For each row it resets them with SetData or SetVariables before querying, so the reset
' must come before the reads.
Imports pelnodexModCommon
Imports pelnodexCalculateStructure
Imports pelnodexModCommon.KtData
Imports pelnodexModCommon.modCommon

Public Class SpecificPatientExportController
    Private _view As IDateRange

    Public Sub New(ByVal view As IDateRange)
        _view = view
    End Sub

    Private Function GetSpecificPatientsByItIchList(ByVal itichList As List(Of ItIchModel)) As List(Of SpecificPatientModel)
        Dim charts As String() = (From x In itichList Select x.Chart).ToArray()

        Dim bshFind As New BshData.Find()
        ' Only these columns are fetched, and later code reads jinchal and bscode from the result.
        bshFind.SetFromQuery("bsh_chart, bsh_ibymd, bsh_ymd, bsh_jinchal, bsh_bscode")

        bshFind.SetCodeArray(charts)

        Dim dFind As New DoctorData.Find(DoctorFindType.yjDoctor)
        Dim kkFind As New KtData.Find()
        Dim jsRead As New JsData.JsRead()
        jsRead.SetCodeArray(charts)


        Dim result As New List(Of SpecificPatientModel)
        For Each ii In itichList
            ' hanbang comes from each row's Saup and drives both kkFind and jsRead for that row.
            Dim hanbang = GetHanbangBySaup(ii.Saup)

            Dim sp As New SpecificPatientModel() With {
                        .Chart = ii.Chart,
                        .Suname = ii.Suname,
                        .Sex = ii.Sex,
                        .Yuhyung = ii.Yuhyung,
                        .Jongbl = ii.Jongbl,
                        .Kwamok = ii.Kwamok,
                        .Fymd = ii.Fymd,
                        .Ibymd = ii.Ibymd,
                        .Gubun = SpecificGubunToString(ii.Etc9),
                        .Startymd = ii.StartYmd,
                        .Endymd = ii.EndYmd
                    }
            ' These resets run for every row, ahead of the lookups below, which depend on them.
            kkFind.SetData(hanbang)
            dFind.SetData()
            bshFind.SetData()
            jsRead.SetVariables(ii.Saup, "1", hanbang)

            ' Bsh and Js lookups are keyed on the row's start date, with Startymd to Endymd as the
            ' Js window.
            Dim bsh = bshFind.GetModel(sp.Chart, sp.Startymd)
            Dim js = jsRead.GetMainSkRecord(sp.Chart, sp.Yuhyung, sp.Startymd, sp.Endymd)

            sp.Age = modCommon.AgeCalculate2(ii.StartYmd, ii.Birthday)
            sp.Yuhyungname = CodeMyungSeek("유형", sp.Yuhyung, False)
            sp.Jongblname = modCommon.yuhyungCategorySeek(ii.Yuhyung, ii.Jongbl, ii.Gongsang)
            sp.KwamokName = kkFind.GetKwamokName(sp.Kwamok)
            sp.Jinchal = bsh.jinchal
            sp.Doctorname = dFind.GetDoctorModel(sp.Jinchal, sp.Startymd).name
            ' bscode is split by position: for "ABC1234", Dong is "ABC" and Sil is "1234". Left
            ' and Mid return less, or "", on shorter strings.
            sp.Dong = Left(bsh.bscode, 3)
            sp.Sil = Mid(bsh.bscode, 4, 4)
            sp.Skcode = js.skCode
            sp.Skname = js.Etc4
            ' The lookup is passed the converted Gubun text, not the raw Etc9 code.
            sp.Ymd = LtcdrgListRepository.GetWriteYmd(sp.Chart, sp.Startymd, sp.Gubun)

            result.Add(sp)

        Next
        Return result
    End Function

    Private Sub SaveByYm(ByVal ym As String)
        Dim itichList As List(Of ItIchModel) = ItIchRepository.GetByYm(ym)

        ' Returning early on an empty month avoids any delete, so existing stored rows stay.
        If itichList.Count = 0 Then Exit Sub

        Dim spList = GetSpecificPatientsByItIchList(itichList)

        If spList.Count = 0 Then Exit Sub

        ' Gets the distinct yyyyMM prefixes of Startymd. Deletion follows the rows' start months,
        ' not the requested ym, so rows stored under ym stay unless some result starts in ym.
        Dim startYms = From sp In spList
                       Let spYm = Left(sp.Startymd, 6)
                       Group By spYm Into Group
                       Select spYm


        For Each startYm In startYms
            SpecificPatientRepository.DeleteByYm(startYm)
        Next

        SpecificPatientRepository.SaveAll(spList)
    End Sub

    Public Sub SaveByRange()
        For Each ym In DateUtils.LoopMonthRange(_view.StartDate,
                                                _view.EndDate)
            SaveByYm(ym.ToString("yyyyMM"))
        Next
    End Sub

    Public Sub SaveCurrent()
        ' Now uses the local clock, so the month is the machine's current month.
        SaveByYm(Now.ToString("yyyyMM"))
    End Sub

    ''' <summary>
    ''' Maps codes "1" to "6" to fixed labels; any other value, including Nothing, gives "".
    ''' </summary>
    Private Function SpecificGubunToString(ByVal gubun As String) As String
        Select Case gubun
            Case "1"
                Return "폐렴"
            Case "2"
                Return "패혈증"
            Case "3"
                Return "ICU"
            Case "4"
                Return "격리실"
            Case "5"
                Return "외과적수술"
            Case "6"
                Return "체내출혈"
            Case Else
                Return ""
        End Select
    End Function

End Class
