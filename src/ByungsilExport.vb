''' <summary>
''' Export view that hands its upload control to callers through a callback, and for both manual and
''' timer exports delegates saving to its own ByungsilExportController's SaveToTable.
''' </summary>
Public Class ByungsilExport : Implements IExportObserver
    Dim _cont As New ByungsilExportController
    Public Property UploadControl As IUploadControl Implements IExportObserver.UploadControl

    Public Sub SetUploadControl(callback As Action(Of IUploadControl)) Implements IExportObserver.SetUploadControl
        callback(UploadControl1)
    End Sub

    Public Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        _cont.SaveToTable()
    End Sub

    Public Sub TimerExport() Implements IExportObserver.TimerExport
        ManuallyExport()
    End Sub

End Class
