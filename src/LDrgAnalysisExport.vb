''' <summary>
''' A designer-built view that hands its date picker and upload control to the host through
''' IExportObserver and IDateRange, and passes itself to an LDrgAnalysisExportController that does
''' the export. StartDate and EndDate read and write the dateRange control directly. A manual export
''' runs the controller, while a timer export runs nothing.
''' </summary>
Public Class LDrgAnalysisExport
    Implements IExportObserver, IDateRange
    Private _cont As LDrgAnalysisExportController
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _cont = New LDrgAnalysisExportController(Me)
    End Sub

    Public Property UploadControl As IUploadControl Implements IExportObserver.UploadControl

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
    Public Sub SetUploadControl(callback As Action(Of IUploadControl)) Implements IExportObserver.SetUploadControl
        callback(UploadControl1)
    End Sub

    Public Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        _cont.Export()
    End Sub

    Public Sub TimerExport() Implements IExportObserver.TimerExport
    End Sub

End Class
