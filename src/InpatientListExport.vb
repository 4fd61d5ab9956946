' Exposes an embedded date range as IDateRange and hands its embedded UploadControl1 to the
' subject. Manual export runs the controller's Export.
Imports ConvenientLib.Interfaces

Public Class InpatientListExport
    Implements IExportObserver, IDateRange

    Private _cont As InpatientListExportController

    Public Sub New()
        InitializeComponent()
        ' The controller is given this instance after InitializeComponent, so the embedded
        ' controls exist before it is constructed.
        _cont = New InpatientListExportController(Me)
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
        _cont.Export()
    End Sub

    ''' <summary>
    ''' Empty, so a tick for this observer only resets the date range to now and records the upload
    ''' time. No export runs.
    ''' </summary>
    Public Sub TimerExport() Implements IExportObserver.TimerExport
    End Sub
End Class
