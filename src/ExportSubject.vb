' Coordinates a list of export observers, each with its own upload control. SetUploadControls must
' run first: it lets each observer hand over its upload control. It then wires the control's tick
' and upload-button events to record the upload time in UpdateTrackingRepository and run the
' observer's export. StartTimer then stamps each control's export date and starts it. Upload times
' are tracked per observer under its short class name.
Imports ConvenientLib.Interfaces

Public Class ExportSubject
    Implements IExportSubject
    Private observers As New List(Of IExportObserver)

    Private Sub SetExportDate(observer As IExportObserver)
        observer.UploadControl.ExportDate = GetUpdateTimeByObserver(observer)
    End Sub

    Private Function GetObserverClassName(observer As IExportObserver) As String
        ' Takes the segment after the last dot of the full type name, so a type named
        ' X.Y.InOutListExport is tracked as InOutListExport.
        Dim arr As String() = observer.GetType.ToString.Split("."c)
        Dim className As String = arr(arr.Length - 1)
        Return className
    End Function

    Private Function GetUpdateTimeByObserver(observer As IExportObserver) As Date
        Dim className As String = GetObserverClassName(observer)
        ' Also refreshes LastUpdate as a side effect, so every caller of this function updates the
        ' control's LastUpdate as well as getting the time.
        observer.UploadControl.LastUpdate = UpdateTrackingRepository.GetUpdateTime(className)
        Return UpdateTrackingRepository.GetUpdateTime(className)
    End Function

    Private Sub SetLastUpdate(observer As IExportObserver)
        observer.UploadControl.LastUpdate = GetUpdateTimeByObserver(observer)
    End Sub

    Private Sub SetDateRange(observer As IExportObserver)
        If TypeOf observer Is IDateRange Then
            Dim dr = CType(observer, IDateRange)
            dr.StartDate = Date.Now
            dr.EndDate = Date.Now
        End If
    End Sub

    Public Sub RegisterObserver(observer As IExportObserver) Implements IExportSubject.RegisterObserver
        observers.Add(observer)
    End Sub

    Public Sub UnregisterObserver(observer As IExportObserver) Implements IExportSubject.UnregisterObserver
        observers.Remove(observer)
    End Sub

    Public Sub StartTimer() Implements IExportSubject.StartTimer
        For Each obj In observers
            SetExportDate(obj)
            obj.UploadControl.Start()
        Next
    End Sub

    Public Sub SetUploadControls() Implements IExportSubject.SetUploadControls
        ' Calling this more than once adds each handler again, so one tick or click would then
        ' export more than once.
        For Each obj In observers
            obj.SetUploadControl(
                Sub(control As UploadControl)
                    ' A Nothing control is ignored, leaving UploadControl as it was. The
                    ' AddHandler lines below still need a non-Nothing UploadControl.
                    If control IsNot Nothing Then
                        obj.UploadControl = control
                    End If
                End Sub)
            ' Saves the current time for this observer's class first, then reloads it into the
            ' control's export date and last update.
            Dim saveUploadTime As New Action(Sub()
                                       UpdateTrackingRepository.Save(GetObserverClassName(obj))
                                       SetExportDate(obj)
                                       SetLastUpdate(obj)
                                   End Sub)
            SetDateRange(obj)
            AddHandler obj.UploadControl.Tick, Sub()
                                                   SetDateRange(obj)
                                                   saveUploadTime.Invoke()
                                                   obj.TimerExport()
                                               End Sub
            AddHandler obj.UploadControl.UploadButtonClick, Sub()
                                                                saveUploadTime.Invoke()
                                                                obj.ManuallyExport()
                                                            End Sub
        Next
    End Sub
End Class
