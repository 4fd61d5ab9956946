' Stores daily inpatient counts for each saup and for a fixed set of yuhyung codes. For each saup,
' Export builds rows from a dictionary keyed by date, deletes that saup's rows for the range, then
' saves the new rows. The public Export covers today only, and ExportRange uses the view's start
' and end dates.
Imports cspModCommon
Imports cspWonmu

Public Class InpatientYCountExportController

    Private _view As IDateRange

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

    ''' <summary>
    ''' Each dictionary key becomes a row's Ymd, so every day produces five rows, one for each code
    ''' listed below.
    ''' </summary>
    Private Function GetIyList(ByVal saup As String, ByVal sYmd As String, ByVal eYmd As String) As List(Of InpatientYCountModel)
        Dim d As Dictionary(Of String, DateCountRecord) = YoyangCountManager.GetDateCountDict(saup, sYmd, eYmd)
        Dim list As New List(Of InpatientYCountModel)

        For Each jp As KeyValuePair(Of String, DateCountRecord) In d
            Dim ymd As String = jp.Key
            Dim counts As DateCountRecord = jp.Value

            Dim yuhyungs As String() = {"04", "05", "07", "08", "09"}
            For Each yuhyung As String In yuhyungs
                ' The count array is indexed by the numeric value of the code, so "07" reads slot
                ' 7.
                Dim rec As YuhyungCountRecord = counts.ycR(CInt(Val(yuhyung)))
                Dim p As New InpatientYCountModel With {
                    .Saup = saup,
                    .Ymd = ymd,
                    .Yuhyung = yuhyung,
                    .Yuhyungname = modCommon.CodeMyungSeek("유형", yuhyung, False, "", False),
                    .Jaewon = CInt(rec.prevCount),
                    .Dayward = CInt(rec.noonCount),
                    .Tewon = CInt(rec.teCount),
                    .Ibwon = CInt(rec.ibCount),
                    .Except = CInt(rec.icuCount),
                    .Sum = CInt(rec.curCount)
                }

                list.Add(p)
            Next
        Next

        Return list
    End Function

    Private Sub Export(ByVal sYmd As String, ByVal eYmd As String)
        Dim listSaup As List(Of String) = DoctorData.GetSaups(Nothing)
        listSaup.ForEach(
            Sub(saup As String)
                Dim list As List(Of InpatientYCountModel) = GetIyList(saup, sYmd, eYmd)

                ' The delete runs even when the list is empty, so a range with no counts clears
                ' that saup's rows.
                InpatientYCountRepository.Delete(saup, sYmd, eYmd)
                InpatientYCountRepository.SaveAll(list)
            End Sub
        )
    End Sub

    Public Sub New(ByVal view As IDateRange)
        _view = view
    End Sub

    Public Sub Export()
        ' Passing today's date as both bounds limits the delete and the rebuild to a single day.
        Dim ymd As String = Now.ToString("yyyyMMdd")
        Export(ymd, ymd)
    End Sub

    Public Sub ExportRange()
        Export(Symd, Eymd)
    End Sub

End Class
