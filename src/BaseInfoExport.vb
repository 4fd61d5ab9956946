' Form that exposes its dateRange control's start and end dates through IDateRange and answers
' IExportObserver requests by delegating to a BaseInfoController. A manual export calls the
' controller's SaveRange with no arguments.
Imports pelnodexWonmu.CustomDebug
Imports pelnodexModCommon
Imports ConvenientLib
Imports pelnodexStat

Public Class BaseInfoExport
    Implements IExportObserver, IDateRange
    ''' <summary>
    ''' Created during field initialization, before any constructor body runs, with this instance
    ''' passed to the controller.
    ''' </summary>
    Private _cont As BaseInfoController = New BaseInfoController(Me)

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

    ''' <summary>
    ''' Hands the callback the form's UploadControl1, not the UploadControl property. A Nothing
    ''' callback is ignored.
    ''' </summary>
    Sub SetUploadControl(callback As Action(Of IUploadControl)) Implements IExportObserver.SetUploadControl
        If callback Is Nothing Then Return

        callback(Me.UploadControl1)
    End Sub

    Public Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        _cont.SaveRange()
    End Sub

    Public Sub TimerExport() Implements IExportObserver.TimerExport
    End Sub
End Class
