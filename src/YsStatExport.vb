' Export observer that hands manual saves to a YsStatController and shows their progress on PrgBar
' through ProgressCallback. Its StartDate and EndDate read and write straight through to
' dateRange.
Imports pelnodexCalculateStructure.Consult
Imports pelnodexCalculateStructure.Consult.Bup
Imports miveBex.Bup

Public Class YsStatExport
    Implements IExportObserver, IDateRange

    ''' <summary>
    ''' The controller is created with Me during field initialization, so it exists before any
    ''' export call.
    ''' </summary>
    Dim _cont As New YsStatController(Me)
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
        ' The callback receives UploadControl1, not the UploadControl property.
        callback(UploadControl1)
    End Sub

    Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        _cont.Save(AddressOf ProgressCallback)
    End Sub

    Private Sub ProgressCallback(count As Integer, totalCount As Integer)
        ' A zero count or total hides the bar. Testing totalCount here also keeps the division
        ' below from dividing by zero.
        If count = 0 OrElse totalCount = 0 Then
            PrgBar.Visible = False
            Return
        End If

        If PrgBar.Visible = False Then PrgBar.Visible = True
        ' For count 3 and totalCount 12 the bar shows 25. CInt rounds half to even, so 1 of 8
        ' (12.5) shows 12.
        PrgBar.Position = CInt(count / totalCount * 100)
    End Sub

    Sub TimerExport() Implements IExportObserver.TimerExport
    End Sub

End Class
