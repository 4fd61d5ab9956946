''' <summary>
''' Export view that passes itself to a ChungActController, supplying a date range and the trimmed
''' Chasu text through IDateRange and IChungActExport. StartDate and EndDate read and write the
''' dateRange control directly. A manual export calls the controller's SaveRange, while the timer
''' export does nothing. The upload control is handed to callers through a callback.
''' </summary>
Public Class ChungActExport : Implements IExportObserver, IDateRange, IChungActExport
    Public Property UploadControl As IUploadControl Implements IExportObserver.UploadControl
    Dim _cont As New ChungActController(Me)

    Public Property StartDate As Date Implements IDateRange.StartDate
        Get
            Return dateRange.StartDate
        End Get
        Set(value As Date)
            dateRange.StartDate = value
        End Set
    End Property

    Public Property EndDate As Date Implements IDateRange.EndDate
        Get
            Return dateRange.EndDate
        End Get
        Set(value As Date)
            dateRange.EndDate = value
        End Set
    End Property

    Public ReadOnly Property Chasu As String Implements IChungActExport.Chasu
        Get
            Return txtChasu.Text.Trim()
        End Get
    End Property

    Public Sub SetUploadControl(callback As Action(Of IUploadControl)) Implements IExportObserver.SetUploadControl
        callback(UploadControl1)
    End Sub

    Public Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        _cont.SaveRange()
    End Sub

    Public Sub TimerExport() Implements IExportObserver.TimerExport

    End Sub


End Class
