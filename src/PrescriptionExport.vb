''' <summary>
''' A designer-built view that runs a PrescriptionExportController's set-date, load and save steps
''' once for each day of its date range, from start to end; timer and manual exports do the same
''' work.
''' </summary>
Public Class PrescriptionExport
    Implements IExportObserver
    Private _cont As PrescriptionExportController
    Private _isDesignMode As Boolean

    Public Sub New()
        _cont = New PrescriptionExportController

        ' This call is required by the designer.
        InitializeComponent()
        ' Checked at construction so the Load handler can skip reading the server date inside the
        ' designer.
        _isDesignMode = System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Designtime

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Property UploadControl As IUploadControl Implements IExportObserver.UploadControl

    Public Sub SetUploadControl(callback As Action(Of IUploadControl)) Implements IExportObserver.SetUploadControl
        callback(UploadControl1)
    End Sub
    Public Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        Dim dateList = GetDateList()
        For index = 0 To dateList.Count - 1
            Dim selectDate = dateList(index)
            DataExport(selectDate)
        Next
    End Sub
    Public Sub TimerExport() Implements IExportObserver.TimerExport
        ManuallyExport()
    End Sub
    Private Function GetDateList() As List(Of Date)
        Dim endDate = dateRange.EndDate
        Dim startDate = dateRange.StartDate
        Dim result As New List(Of Date)
        ' Comparing yyyyMMdd strings compares whole days, so a start later in the day than an end
        ' on the same day still yields that day, and a start after the end yields an empty list
        ' and no export.
        Do While startDate.ToString("yyyyMMdd") <= endDate.ToString("yyyyMMdd")
            result.Add(startDate)
            startDate = startDate.AddDays(1)
        Loop
        Return result
    End Function

    Private Sub DataExport(ByVal [date] As Date)
        _cont.SetDate([date])
        _cont.SetModelList()
        _cont.SaveToTable()
    End Sub

    Private Sub PrescriptionExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If Not _isDesignMode Then
            dateRange.StartDate = ConsultModule.ServerDate
            dateRange.EndDate = dateRange.StartDate
        End If

    End Sub
End Class
