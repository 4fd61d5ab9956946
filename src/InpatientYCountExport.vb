' Exports a count over a date range. Manual export calls ExportRange. A tick calls the
' controller's plain Export after the subject has reset the range to now. StartDate and EndDate
' read and write the embedded dateRange control.
Imports ConvenientLib.Interfaces

Public Class InpatientYCountExport
    Implements IExportObserver, IDateRange

    Private _cont As InpatientYCountExportController

    Public Sub New()
        InitializeComponent()
        _cont = New InpatientYCountExportController(Me)
    End Sub

    Public Property UploadControl As IUploadControl Implements IExportObserver.UploadControl

    Public Property StartDate As DateTime Implements IDateRange.StartDate
        Get
            Return dateRange.StartDate
        End Get
        Set(value As DateTime)
            dateRange.StartDate = value
        End Set
    End Property

    Public Property EndDate As DateTime Implements IDateRange.EndDate
        Get
            Return dateRange.EndDate
        End Get
        Set(value As DateTime)
            dateRange.EndDate = value
        End Set
    End Property

    Public Sub SetUploadControl(callback As Action(Of IUploadControl)) Implements IExportObserver.SetUploadControl
        callback.Invoke(UploadControl1)
    End Sub

    Public Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        _cont.ExportRange()
    End Sub

    Public Sub TimerExport() Implements IExportObserver.TimerExport
        _cont.Export()
    End Sub

    ''' <summary>
    ''' Copies the period picked in BungiControl1 into the embedded date range. The range exposed
    ''' through IDateRange follows that period until a tick resets it to now.
    ''' </summary>
    Private Sub BungiControl1_BungiChanged(startDate As DateTime, endDate As DateTime) Handles BungiControl1.BungiChanged
        Me.StartDate = startDate
        Me.EndDate = endDate
    End Sub
End Class
