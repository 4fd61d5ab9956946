''' <summary>
''' Observer contract that holds an upload control, passes one to a caller's callback, and offers
''' manual and timer-triggered export entry points.
''' </summary>
Public Interface IExportObserver
    Property UploadControl As IUploadControl
    Sub SetUploadControl(callback As Action(Of IUploadControl))
    Sub ManuallyExport()
    Sub TimerExport()
End Interface
