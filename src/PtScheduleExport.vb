Imports pelnodexWonmu.CustomDebug
Imports pelnodexModCommon
Imports ConvenientLib

Public Class PtScheduleExport
    Implements IExportObserver, IDateRange

    ''' <summary>
    ''' Built in the field initializer with this instance passed in; both the manual and the timer
    ''' export paths send their range to it through SaveRange.
    ''' </summary>
    Private _cont As PtScheduleController = New PtScheduleController(Me)

    Public Property UploadControl As IUploadControl Implements IExportObserver.UploadControl

    ''' <summary>
    ''' The setter stores the value unchanged in dateRange, and only the getter snaps it, so reading
    ''' back right after a set can give an earlier date.
    ''' </summary>
    Public Property StartDate As Date Implements IDateRange.StartDate
        Get
            With dateRange.StartDate
                ' Snaps to the month's first day: 2023-07-18 13:50 becomes 2023-07-01 00:00.
                Return New Date(.Year, .Month, 1)
            End With

        End Get
        Set(value As Date)
            dateRange.StartDate = value
        End Set
    End Property

    Public Property EndDate As Date Implements IDateRange.EndDate
        Get
            With dateRange.EndDate
                ' Snaps to the month's last day at midnight: February 2024 becomes 2024-02-29
                ' 00:00.
                Return New Date(.Year, .Month, Date.DaysInMonth(.Year, .Month))
            End With
        End Get
        Set(value As Date)
            dateRange.EndDate = value
        End Set
    End Property


    ''' <summary>
    ''' Calls the callback once, synchronously, passing UploadControl1 rather than the UploadControl
    ''' property.
    ''' </summary>
    Sub SetUploadControl(callback As Action(Of IUploadControl)) Implements IExportObserver.SetUploadControl
        callback(Me.UploadControl1)
    End Sub

    Public Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        ' Sends whole months: a picked range of 2023-07-18 to 2023-09-05 is saved as 2023-07-01 to
        ' 2023-09-30.
        _cont.SaveRange(StartDate, EndDate)
    End Sub

    Public Sub TimerExport() Implements IExportObserver.TimerExport
        Dim current As Date = Date.Now
        ' Bypasses month snapping; run on 2023-03-31 it passes 2023-02-28 to 2023-03-31, times
        ' included.
        _cont.SaveRange(current.AddMonths(-1), current)
    End Sub
End Class
