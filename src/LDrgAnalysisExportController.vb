' Builds month-by-month analysis rows from stored list records and replaces the saved rows for
' every month that produced data. GetLaList loops over saups and then over the months between the
' view's dates. For each month it loads the records that start there and the person rows for their
' charts, reads extra fields for each record, and maps codes to labels through the two helpers.
' Export deletes the stored rows for each distinct Ym in the new list, then saves everything with
' one SaveAll, so months that yield nothing keep their old rows.
Imports cspModCommon

Public Class LDrgAnalysisExportController
    Inherits ControllerBase

    Private ReadOnly _view As IDateRange

    ''' <summary>
    ''' Only the first two characters are matched, after upper-casing, so "a3x" maps like "A3"; any
    ''' other prefix, including an empty string, gives "".
    ''' </summary>
    Private Function GubunToString(ByVal gubun As String) As String
        Select Case UCase(Left(gubun, 2))
            Case "A1"
                Return "의료최고도"
            Case "A2"
                Return "의료고도"
            Case "A3"
                Return "의료중도"
            Case "A6"
                Return "의료경도"
            Case "A7"
                Return "선택입원군"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Only the scores 0 to 4 and 8 have labels; 5, 6, 7 and any other value give "".
    ''' </summary>
    Private Function ADLDataToString(ByVal value As Integer) As String
        Select Case value
            Case 0
                ADLDataToString = "완전 자립"
            Case 1
                ADLDataToString = "감독 필요"
            Case 2
                ADLDataToString = "약간 도움"
            Case 3
                ADLDataToString = "상당 도움"
            Case 4
                ADLDataToString = "전적 도움"
            Case 8
                ADLDataToString = "행위 미발생"
            Case Else
                ADLDataToString = ""
        End Select
    End Function

    Private Function GetLaList() As List(Of LDrgAnalysisModel)
        Dim listSaup As List(Of String) = DoctorData.GetSaups(Nothing)
        ' One finder serves every saup and is reloaded by SetData before that saup's months are
        ' processed.
        Dim kwamokFind As New KtData.Find
        Dim laList As New List(Of LDrgAnalysisModel)

        listSaup.ForEach(
            Sub(saup As String)
                kwamokFind.SetData(modCommon.GetHanbangBySaup(saup))
                For Each ym As Date In DateUtils.LoopMonthRange(_view.StartDate, _view.EndDate)
                    ' Each month yielded by the loop becomes a yyyyMM key, which is used both for
                    ' the query and as the row's Ym.
                    Dim sYm As String = ym.ToString("yyyyMM")
                    Dim listM As List(Of LtcDrgListModel) = LtcdrgListRepository.GetByStartYm(saup, sYm)
                    ' The person lookup runs once per month and covers only that month's charts.
                    Dim listWj As List(Of WjModel) = WjData.GetListByCharts(listM.Select(Function(x) x.Chart))

                    For Each lit As LtcDrgListModel In listM
                        ' The added conditions limit the lookup to the stay that matches the
                        ' record's Ibymd, Yuhyung and Startymd, not just its chart and start date.
                        Dim itch As clsIt.Itch = clsIt.GetIbwonData(
                            lit.Chart, lit.Startymd, "ch_etc2, ch_etc12, ch_kwamok, ch_yuhyung",
                            $"
            AND it_ibymd = '{lit.Ibymd}'
            AND ch_yuhyung = '{lit.Yuhyung}'
            AND ch_startymd = '{lit.Startymd}'"
                        )
                        ' Keeps the first 7 characters and appends six asterisks, so
                        ' "ABCDEFGHIJKLMN" becomes "ABCDEFG******".
                        Dim jumin As String = Left(listWj.Find(Function(x) x.chart = lit.Chart).jumin, 7) & "******"

                        ' Each Boolean flag is True only when its source field equals exactly 1.
                        Dim l As New LDrgAnalysisModel With {
                            .Ym = sYm,
                            .Chart = lit.Chart,
                            .Suname = lit.Suname,
                            .Sex = lit.Sex,
                            .Age = CInt(Val(lit.Nai)),
                            .Yuhyung = lit.Yuhyung,
                            .Yuhyungname = modCommon.CodeMyungSeek("유형", lit.Yuhyung, False, "", False),
                            .Jongbl = itch.jongbl,
                            .Jongblname = modCommon.yuhyungCategorySeek(itch.yuhyung, itch.jongbl, itch.gongsang),
                            .Kwamok = itch.kwamok,
                            .Kwamokname = kwamokFind.GetKwamokName(itch.kwamok),
                            .Jinchal = lit.Jinchal,
                            .Doctorname = lit.Doctorname,
                            .Dong = Left(lit.Byungsil, 3),
                            .Sil = Mid(lit.Byungsil, 4, 4),
                            .Ibymd = lit.Ibymd,
                            .Gubun = GubunToString(lit.Etc4),
                            .Startymd = lit.Startymd,
                            .Jumin = jumin,
                            .Saup = lit.Saup,
                            .Ykiho = lit.Yoyangkiho,
                            .Ymd = lit.Ymd,
                            .Adlscore = lit.Adl,
                            .옷벗고입기 = ADLDataToString(lit.D1),
                            .세수하기 = ADLDataToString(lit.D2),
                            .양치질하기 = ADLDataToString(lit.D3),
                            .목욕하기 = ADLDataToString(lit.D4),
                            .식사하기 = ADLDataToString(lit.D5),
                            .체위변경 = ADLDataToString(lit.D6),
                            .일어나앉기 = ADLDataToString(lit.D7),
                            .옮겨앉기 = ADLDataToString(lit.D8),
                            .방밖으로나오기 = ADLDataToString(lit.D9),
                            .화장실사용하기 = ADLDataToString(lit.D10),
                            .탈수 = lit.G1_b = 1,
                            .구토 = lit.G1_c = 1,
                            .체중감소 = lit.H22 = 1,
                            .정맥영양 = lit.H3_a = 1,
                            .경관영양 = lit.H3_b1 = 1,
                            .방광훈련 = lit.E3_b = 1,
                            .Sugacode = lit.Etc4,
                            .Suganame = lit.Etc5
                        }

                        laList.Add(l)
                    Next
                Next
            End Sub
        )

        Return laList
    End Function

    Public Sub New(ByVal view As IDateRange)
        _view = view
    End Sub

    Friend Sub Export()
        Dim listNew As List(Of LDrgAnalysisModel) = GetLaList()

        ' An empty result returns before any delete, so no stored month is touched.
        If listNew.Count = 0 Then Return

        ' Grouping yields each Ym once, so a month is deleted once no matter how many rows it has.
        Dim ymList As IEnumerable(Of String) = From la In listNew
                                               Group By la.Ym Into Group
                                               Select Ym
        For Each ym In ymList
            LDrgAnalysisRepository.DeleteByYm(ym)
        Next

        LDrgAnalysisRepository.SaveAll(listNew)
    End Sub

End Class
