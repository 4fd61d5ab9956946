' Form that links its dateRange control to IDateRange and routes export requests to a
' SpecificPatientExportController. The controller is built in the constructor after
' InitializeComponent. On Load, both dates are set to the current moment. A manual export calls
' SaveByRange, while a timer export calls SaveCurrent, which takes no range arguments.
Imports pelnodexWonmu.CustomDebug
Imports pelnodexModCommon
Imports ConvenientLib
Imports pelnodexStat

Public Class SpecificPatientExport
    Implements IExportObserver, IDateRange
    ''' <summary>
    ''' Set in New only after InitializeComponent, so the designer-created controls already exist
    ''' when this instance is handed over.
    ''' </summary>
    Private _cont As SpecificPatientExportController

    Private Sub SpecificPatientExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both ends start at the same instant, so the range has zero length until the user changes
        ' it.
        StartDate = Now
        EndDate = Now
    End Sub

    Sub New()

        ' 이 호출은 디자이너에 필요합니다.
        InitializeComponent()

        _cont = New SpecificPatientExportController(Me)
        ' InitializeComponent() 호출 뒤에 초기화 코드를 추가하세요.


    End Sub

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

    Sub SetUploadControl(callback As Action(Of IUploadControl)) Implements IExportObserver.SetUploadControl

        ' Passes UploadControl1 without a Nothing check, so a Nothing callback throws.
        callback(Me.UploadControl1)
    End Sub


    Public Sub ManuallyExport() Implements IExportObserver.ManuallyExport
        _cont.SaveByRange()
    End Sub

    Public Sub TimerExport() Implements IExportObserver.TimerExport
        ' Unlike ManuallyExport, this path calls a method that takes no range.
        _cont.SaveCurrent()

    End Sub
End Class
