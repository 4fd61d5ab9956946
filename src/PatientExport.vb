''' <summary>
''' A designer-built view that exports patient rows for the current server date through a
''' PatientExportController; timer and manual exports run the same steps.
''' </summary>
Public Class PatientExport
    Implements IExportObserver
    Private _cont As PatientExportController


    Public Property UploadControl As IUploadControl Implements IExportObserver.UploadControl

    Public Sub New()
        _cont = New PatientExportController
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub SetUploadControl(callback As Action(Of IUploadControl)) Implements IExportObserver.SetUploadControl
        callback(UploadControl1)
    End Sub
    Public Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        ' The date is set first because the row load and the save that follow both work on it.
        _cont.SetDate(ConsultModule.ServerDate)
        _cont.SetModelList()
        _cont.SaveToTable()
    End Sub
    Public Sub TimerExport() Implements IExportObserver.TimerExport
        ManuallyExport()
    End Sub
End Class
