' Form that exposes a month-aligned date range through IDateRange and forwards export requests to
' an SnbController built with this form. Reads widen the dateRange control's dates to whole
' calendar months, while writes pass values through unchanged. A manual export calls SaveRange
' with no arguments, and a timer export passes the span from one month ago up to now.
Imports pelnodexWonmu.CustomDebug
Imports pelnodexModCommon
Imports ConvenientLib
Imports pelnodexStat

Public Class SnbExport
    Implements IExportObserver, IDateRange

    Private ReadOnly _cont As SnbController = New SnbController(Me)

    Public Property StartDate As Date Implements IDateRange.StartDate
        Get
            ' Snaps the start to the first day of its month, so a stored 15th reads as the 1st of
            ' that month. The time of day is dropped.
            With dateRange.StartDate
                Return New Date(.Year, .Month, 1)
            End With
        End Get
        Set(value As Date)
            ' Stores the value as given. Only reads are aligned, so reading back can differ from
            ' what was written.
            dateRange.StartDate = value
        End Set
    End Property

    Public Property EndDate As Date Implements IDateRange.EndDate
        Get
            With dateRange.EndDate
                ' DaysInMonth accounts for month lengths and leap years, so an end in a leap-year
                ' February reads as the 29th.
                Return New Date(.Year, .Month, Date.DaysInMonth(.Year, .Month))
            End With
        End Get
        Set(value As Date)
            dateRange.EndDate = value
        End Set
    End Property

    Public Property UploadControl As IUploadControl Implements IExportObserver.UploadControl

    Sub SetUploadControl(callback As Action(Of IUploadControl)) Implements IExportObserver.SetUploadControl
        ' There is no Nothing check here, so invoking a Nothing callback throws.
        callback(Me.UploadControl1)
    End Sub

    Public Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        _cont.SaveRange()
    End Sub

    Public Sub TimerExport() Implements IExportObserver.TimerExport
        Dim toDate As Date = Date.Now
        ' AddMonths keeps the day number where it can and clamps it to the last day of a shorter
        ' month.
        Dim fromDate As Date = Date.Now.AddMonths(-1)
        _cont.SaveRange(fromDate, toDate)
    End Sub
End Class
