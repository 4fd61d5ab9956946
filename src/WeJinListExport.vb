''' <summary>
''' Export screen that feeds whole-month ranges to a controller, either from the user's picked range
''' or, on the timer, from one month back up to now, and hands its upload control to the caller.
''' </summary>
Public Class WeJinListExport    : Implements IExportObserver, IDateRange
    Private _cont As New WeJinListController(Me)

    Public Property UploadControl As IUploadControl Implements IExportObserver.UploadControl

    Public Property StartDate As Date Implements IDateRange.StartDate
        Get
            ' Start snaps to the first day of the picked month.
            Dim d = dateRange.StartDate
            Return New Date(d.Year, d.Month, 1)
        End Get
        Set(value As Date)
            dateRange.StartDate = value
        End Set
    End Property

    Public Property EndDate As Date Implements IDateRange.EndDate
        Get
            Dim d = dateRange.EndDate
            ' End snaps to the month's last day, so a mid-February pick becomes the 28th or 29th
            ' depending on leap year.
            Return New Date(d.Year, d.Month, Date.DaysInMonth(d.Year, d.Month))
        End Get
        Set(value As Date)
            dateRange.EndDate = value
        End Set
    End Property

    Public Sub SetUploadControl(callback As Action(Of IUploadControl)) Implements IExportObserver.SetUploadControl
        ' Lets the caller wire up the inner upload control's events without reaching into the
        ' form.
        callback.Invoke(UploadControl1)
    End Sub

    Public Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        _cont.SaveRange(StartDate, EndDate)
    End Sub

    Public Sub TimerExport() Implements IExportObserver.TimerExport
        Dim nd = Date.Now
        ' The timer export ignores the picked range and always covers one month back through now.
        _cont.SaveRange(nd.AddMonths(-1), nd)
    End Sub
End Class
