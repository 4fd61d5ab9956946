''' <summary>
''' The window of export panels: each panel is registered with one ExportSubject, which hands it its
''' upload control and starts the timers.
''' </summary>
Public Class FrmMain
    Private ReadOnly _subject As New ExportSubject

    Public Sub New()
        InitializeComponent()

        For Each panel As IExportObserver In {PatientExport1, PrescriptionExport1, ByungsilExport1, SpecificPatientExport1,
                                              InpatientYCountExport1, InpatientListExport1, LDrgAnalysisExport1, BaseInfoExport1,
                                              PtScheduleExport1, WeJinListExport1, ChungActExport1, InOutListExport1,
                                              SnbExport1, YsStatExport1}
            _subject.RegisterObserver(panel)
        Next
        _subject.SetUploadControls()
        _subject.StartTimer()
    End Sub
End Class
