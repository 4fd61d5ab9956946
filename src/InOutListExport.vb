' Exports the in/out list: manual and timed exports both call SaveAll on its controller. The
' embedded UploadControl1 is the upload control handed to the subject.
Imports ConvenientLib.Interfaces

Public Class InOutListExport
    Implements IExportObserver

    Private _cont As New InOutListController
    Public Sub SetUploadControl(callback As Action(Of IUploadControl)) Implements IExportObserver.SetUploadControl
        callback.Invoke(UploadControl1)
    End Sub

    Public Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        _cont.SaveAll()
    End Sub

    Public Sub TimerExport() Implements IExportObserver.TimerExport
        Me.ManuallyExport()
    End Sub

    Public Property UploadControl As IUploadControl Implements IExportObserver.UploadControl
End Class
