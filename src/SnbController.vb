' Copies batch settlement rows into the export table one month at a time. For each month in the
' range, SnBatchRepository supplies the rows for that yyyyMM key. Each row is mapped field by
' field into an SnbModel, and most amounts are turned into strings. The month's SnbRepository rows
' are then deleted and the mapped list is saved. Because nothing checks for an empty list, a month
' with no batch rows is cleared. The parameterless SaveRange takes its bounds from the view.
Imports pelnodexModCommon

Public Class SnbController
    Private ReadOnly _view As IDateRange

    Public Sub New(ByVal view As IDateRange)
        _view = view
    End Sub

    Public Sub SaveRange(ByVal startDate As Date, ByVal endDate As Date)
        For Each ym In DateUtils.LoopMonthRange(startDate, endDate)
            ' The month key is four-digit year plus two-digit month, e.g. month 7 gives yyyy07;
            ' the same key is used to read and to delete.
            Dim ymStr As String = $"{ym:yyyyMM}"
            Dim list As List(Of SnBatchModel) = SnBatchRepository.GetByYm(ymStr)

            Dim exportList As New List(Of SnbModel)

            For Each item In list
                ' CStr formats numbers with the current culture, so decimal separators follow
                ' machine settings; Ymd, Duty, Chamgo, Addbigup and the other text fields are
                ' copied unchanged.
                exportList.Add(New SnbModel() With {
                    .Ymd = item.Ymd,
                    .Chart = item.Chart,
                    .Suname = item.Suname,
                    .Sex = item.Sex,
                    .Age = item.Age,
                    .Yuhyung = item.Yuhyung,
                    .Jongbl = item.Jongbl,
                    .Jinchal = item.Jinchal,
                    .Bscode = item.Bscode,
                    .Ibymd = item.Ibymd,
                    .마감일자 = item.Calday,
                    .시작일자 = item.Fymd,
                    .종료일자 = item.Lymd,
                    .수납종류 = item.Kind,
                    .수납예정금액 = CStr(item.Snkumak),
                    .미납금액 = CStr(item.Restkumak),
                    .약정금액 = CStr(item.Engagekumak),
                    .추가금액 = CStr(item.Addkumak),
                    .선할인금액 = CStr(item.Dckumak),
                    .수진자총액 = CStr(item.Schong),
                    .요양비용총액 = CStr(item.Chongkumak),
                    .청구액 = CStr(item.Chungkumak),
                    .본인부담금 = CStr(item.Bonkumak),
                    .비급여금액 = CStr(item.Bigupkumak),
                    .장애인기금 = CStr(item.Jangkumak),
                    .지원금액 = CStr(item.Jiwonkumak),
                    .산전지원금 = CStr(item.Pregkumak),
                    .산전지원비급여 = CStr(item.Pregbigup),
                    .대불금 = CStr(item.Daebulkumak),
                    .상한초과금 = CStr(item.Sangkumak),
                    .보험100_100총액 = CStr(item.All100),
                    .보훈진료비총액 = CStr(item.Chong),
                    .과세여부 = item.Duty,
                    .참고사항 = item.Chamgo,
                    .DRG코드 = item.Drgcode,
                    .해당년월 = item.Ym,
                    .주보호자이름 = item.Guardianname,
                    .주보호자연락처 = item.Guardiantel,
                    .부보호자이름 = item.Guardianname2,
                    .부보호자연락처 = item.Guardiantel2,
                    .월약정금액_기본 = CStr(item.Baseengagekumak),
                    .일약정금액_기본 = CStr(item.Baseengagedaykumak),
                    .전체비급여추가금액 = item.Addbigup,
                    .급여할인율 = CStr(item.Dcper),
                    .비급여할인율 = CStr(item.Dcbigupper),
                    .제외기간본인부담합계 = CStr(item.Exceptionkumak)
                })
            Next

            ' Deleting by the same key just before SaveAll makes a rerun replace the month rather
            ' than duplicate it.
            SnbRepository.DeleteByYm(ymStr)
            SnbRepository.SaveAll(exportList)

        Next
    End Sub

    ''' <summary>
    ''' Reads StartDate and EndDate from the view at call time, so the current selection is used.
    ''' </summary>
    Public Sub SaveRange()
        SaveRange(_view.StartDate, _view.EndDate)
    End Sub
End Class
