''' <summary>
''' Subject side of export: it registers and unregisters observers, starts a timer and sets upload
''' controls.
''' </summary>
Public Interface IExportSubject
    Sub RegisterObserver(observer As IExportObserver)
    Sub UnregisterObserver(observer As IExportObserver)
    Sub StartTimer()
    Sub SetUploadControls()
End Interface
