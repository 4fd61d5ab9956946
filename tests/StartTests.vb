Imports pelnodexModCommon

''' <summary>
''' The host's start of the plug-in, its timed uploads and its test window.
''' </summary>
Public Class StartTests
    Implements IDisposable

    Public Sub New()
        ' xUnit builds a new instance for every test, so each test starts from freshly seeded
        ' data.
        HostData.Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        HostData.CloseAll()
        ' The consult flag is switched off again, so a later Initialize runs with it off, as
        ' InitializeDoesNothingWithoutTheConsultFlag expects.
        modCommon.BaseListR.consultDB.사용 = False
    End Sub

    <Fact>
    Sub InitializeGrantsCreatesTheTablesAndReusesOneWindow()
        ' The table and both user hosts are removed first, so Initialize has to create them rather
        ' than find them.
        Host("DROP TABLE IF EXISTS snb_stat", db:="consultdb")
        Host("DROP USER IF EXISTS 'consultuser'@'localhost', 'consultuser'@'%'")
        modCommon.BaseListR.consultDB.사용 = True
        Dim plugIn As New Main()
        plugIn.Initialize()
        ' The second call checks reuse. Single below throws if two FrmMain windows were opened.
        plugIn.Initialize()

        Assert.Equal(16, Consult("SHOW TABLES").Count)
        Dim grants = modCommon.My_SELECT(modCommon.myCon, "SHOW GRANTS FOR 'consultuser'@'localhost'", "mysql").Rows.Cast(Of DataRow)
        Assert.Contains(grants, Function(g) CStr(g(0)).Contains("GRANT SELECT ON `consultdb`.*"))
        ' consultuser may read consultdb but cannot pass its rights on.
        Assert.DoesNotContain(grants, Function(g) CStr(g(0)).Contains("WITH GRANT OPTION"))
        Dim window = Application.OpenForms.OfType(Of FrmMain).Single()
        Assert.True(window.Visible)
        Assert.Equal(14, window.FlowLayoutPanel1.Controls.OfType(Of IExportObserver).Count)
    End Sub

    <Fact>
    Sub InitializeDoesNothingWithoutTheConsultFlag()
        Host("DROP TABLE IF EXISTS snb_stat", db:="consultdb")
        Call New Main().Initialize()

        Assert.Empty(Consult("SHOW TABLES LIKE 'snb_stat'"))
        Assert.Empty(Application.OpenForms.OfType(Of FrmMain))
    End Sub

    <Fact>
    Sub HourlyPanelNeverUploadedExportsOnItsFirstTick()
        Dim panel As New ByungsilExport
        ' The timer only ticks while window messages are processed, which Pump does on this
        ' thread.
        Join(panel).StartTimer()
        Pump(Function() Consult("SELECT * FROM byungsil").Count > 0)

        Assert.Single(Consult("SELECT * FROM byungsil"))
        ' #00:00# is the default Date value, so a changed ExportDate shows the upload recorded its
        ' time.
        Assert.NotEqual(#00:00#, panel.UploadControl.ExportDate)
    End Sub

    <Fact>
    Sub HourlyPanelUploadedTenMinutesAgoWaitsAndShowsTheTimeLeft()
        ' The tracking row is ten minutes old. With an hourly interval, about fifty minutes
        ' remain, which shows as 49분 once a few seconds pass.
        Host("INSERT INTO update_tracking VALUES ('PatientExport', NOW() - INTERVAL 10 MINUTE)", db:="consultdb")
        Dim panel As New PatientExport
        Join(panel).StartTimer()
        Dim control = CType(panel.UploadControl, UploadControl)
        Pump(Function() control.pBar.Tag IsNot Nothing)

        Assert.StartsWith("49분", CStr(control.pBar.Tag))
        ' Ten minutes is 600 seconds, and the range allows a little clock drift either side.
        Assert.InRange(control.pBar.Position, 599, 602)
        Assert.Empty(Consult("SELECT * FROM patient"))
    End Sub

    <Fact>
    Sub TestFormButtonLoadsThe2019PrescriptionsIntoTheGrid()
        ' This goes into jy201901, the month table the button is expected to read.
        AddPrescription("20190101")
        Dim form As New TestForm()
        form.Show()
        form.Button1.PerformClick()

        Dim grid = CType(form.FpSpread1.DataSource, DataTable)
        Assert.Equal("C1", grid.Rows.Cast(Of DataRow).Single()!chart)
        Assert.Equal("120.5", CStr(grid.Rows(0)!danga))
    End Sub

    ''' <summary>
    ''' Runs the window messages, timers included, until done holds or three seconds pass.
    ''' </summary>
    Private Sub Pump(done As Func(Of Boolean))
        ' The three-second cap makes a condition that never holds end the wait instead of hanging
        ' the test run.
        Dim until = Now.AddSeconds(3)
        Do Until done() OrElse Now > until
            ' DoEvents delivers queued messages, timer ticks included. The 50 ms sleep keeps the
            ' loop from spinning between checks.
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub
End Class
