''' <summary>
''' One test a panel: the user's upload click, through ExportSubject, fills the panel's consultdb
''' table from the host rows and records the upload time.
''' </summary>
Public Class ExportJobTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a fresh instance for every test, so this reset runs before each test and no
    ''' test sees rows left by another.
    ''' </summary>
    Public Sub New()
        HostData.Reset()
    End Sub

    ''' <summary>
    ''' Runs after each test, so connections opened by that test's panels and helpers are closed
    ''' before the next constructor resets the data.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        HostData.CloseAll()
    End Sub

    <Fact>
    Sub PatientUploadWritesTodaysPatientsAndTheUploadTime()
        Dim panel As New PatientExport
        Join(panel)
        ClickUpload(panel)

        ' Only rows dated today are read, because this upload writes the patients of the current
        ' day; the test expects exactly one.
        Dim row = Consult($"SELECT * FROM patient WHERE p_ymd = '{Now:yyyyMMdd}'").Single()
        Assert.Equal("C1", row!p_chart)
        Assert.Equal("김의사", row!p_doctorname)
        Assert.Equal("내과", row!p_kwamokname)
        ' Ward, room and bed are compared together as arrays, so a swapped column fails the test
        ' just as a wrong value does.
        Assert.Equal({"101", "0203", "01"}, {row!p_dong, row!p_sil, row!p_bed})
        Assert.Equal("010-9", row!p_bohotel)
        Assert.Equal({"서울시 중구", "당뇨"}, {row!p_juso, row!p_tki})
        Assert.Equal("J18", row!p_skcode)
        ' One update_tracking row keyed by the panel's kind shows that the upload time is stored
        ' once per upload.
        Assert.Single(Consult("SELECT * FROM update_tracking WHERE ut_kind = 'PatientExport'"))
        ' The upload time must also reach the panel's own UploadControl, so the text box may not
        ' stay empty after the click.
        Assert.NotEqual("", CType(panel.UploadControl, UploadControl).txtLastUpdate.Text)
    End Sub

    <Fact>
    Sub PrescriptionUploadWritesEachDayOfTheRange()
        AddPrescription("20240105")
        Dim panel As New PrescriptionExport
        Join(panel)
        ' The range Jan 4 to Jan 6 covers the single prescription dated Jan 5 from
        ' AddPrescription, so exactly one row should appear.
        panel.dateRange.StartDate = #2024-01-04#
        panel.dateRange.EndDate = #2024-01-06#
        ClickUpload(panel)

        ' One host line gives exactly one consult row, and the row carries names joined from other
        ' tables (treatment code, outside lab, doctor) besides its own fields.
        Dim row = Consult("SELECT * FROM prescription").Single()
        Assert.Equal("20240105", row!pr_ymd)
        Assert.Equal(120.5, row!pr_danga)
        Assert.Equal("YC1", row!pr_ycode)
        Assert.Equal("1", row!pr_dementia)
        Assert.Equal("내과처방", row!pr_hcodename)
        Assert.Equal("외부검사소", row!pr_sutakname)
        Assert.Equal("101", row!pr_dong)
        Assert.Equal("김의사", row!pr_doctorname)
    End Sub

    <Fact>
    Sub PrescriptionRangeStartingAfterItsEndExportsNothing()
        AddPrescription("20240105")
        Dim panel As New PrescriptionExport
        Join(panel)
        ' A start after the end is not swapped into Jan 4 to Jan 6; the loop over days runs zero
        ' times and the table stays empty.
        panel.dateRange.StartDate = #2024-01-06#
        panel.dateRange.EndDate = #2024-01-04#
        ClickUpload(panel)

        Assert.Empty(Consult("SELECT * FROM prescription"))
    End Sub

    <Fact>
    Sub ByungsilUploadPutsTheInpatientInHisBed()
        Dim panel As New ByungsilExport
        Join(panel)
        ClickUpload(panel)

        Dim row = Consult("SELECT * FROM byungsil").Single()
        Assert.Equal("C1", row!bs_chart)
        Assert.Equal({"101", "0203", "01"}, {row!bs_dong, row!bs_sil, row!bs_bed})
        Assert.Equal("요양", row!bs_yuhyungname)
        Assert.Equal("건강보험", row!bs_jongblname)
        Assert.Equal("김의사", row!bs_doctorname)
    End Sub

    <Fact>
    Sub WardBoardInpatientListAndBaseInfoUploadsKeepQuotesInNames()
        ' Names holding a single quote are the case that breaks SQL built by string concatenation.
        ' The doubled quote here is only SQL escaping for this insert.
        Host("UPDATE wj SET wj_suname = 'O''Neil'; UPDATE it SET it_suname = 'O''Neil'")
        Host("INSERT INTO snbaseinfo (sbi_chart, sbi_ymd, sbi_ibymd, sbi_guardianname) VALUES ('C1', '20240105', '20240101', 'O''Hara')")
        Dim ward As New ByungsilExport, list As New InpatientListExport, baseInfo As New BaseInfoExport
        ' All three panels join before any of them uploads, so each click runs with the others
        ' already registered.
        For Each panel As IExportObserver In {ward, list, baseInfo}
            Join(panel)
        Next
        list.StartDate = #2024-01-10#
        list.EndDate = #2024-01-20#
        baseInfo.StartDate = #2024-01-01#
        baseInfo.EndDate = #2024-01-31#
        For Each panel As IExportObserver In {ward, list, baseInfo}
            ClickUpload(panel)
        Next

        ' Each table must read back O'Neil with one quote, proving the quote was escaped when the
        ' consult rows were written, not dropped or doubled.
        Assert.Equal("O'Neil", Consult("SELECT * FROM byungsil").Single()!bs_suname)
        Assert.Equal("O'Neil", Consult("SELECT * FROM inpatient_list").Single()!il_suname)
        Dim row = Consult("SELECT * FROM baseinfo").Single()
        Assert.Equal({"O'Neil", "O'Hara"}, {row!bi_suname, row!bi_guardianname})
    End Sub

    <Fact>
    Sub SpecificPatientUploadWritesTheConditionOfTheMonth()
        ' The condition is dated Jan 10 while the range is only Jan 15, so the export works on the
        ' whole month of the range, not just its days.
        Host("INSERT INTO ltcdrglist (ldl_chart, ldl_startymd, ldl_index, ldl_ymd) VALUES ('C1', '20240101', '1', '20240110')")
        Dim panel As New SpecificPatientExport
        Join(panel)
        panel.StartDate = #2024-01-15#
        panel.EndDate = #2024-01-15#
        ClickUpload(panel)

        Dim row = Consult("SELECT * FROM specific_patient").Single()
        Assert.Equal("폐렴", row!sp_gubun)
        Assert.Equal("20240110", row!sp_ymd)
        Assert.Equal("J18", row!sp_skcode)
        Assert.Equal("0203", row!sp_sil)
        ' 74 is the age at the range date in full years, as AgeCalculate2 computes it from
        ' yyyyMMdd text.
        Assert.Equal(74, row!sp_age)
    End Sub

    <Fact>
    Sub InpatientYCountUploadCountsEachDayOfTheRange()
        Dim panel As New InpatientYCountExport
        Join(panel)
        panel.StartDate = #2024-01-01#
        panel.EndDate = #2024-01-02#
        ClickUpload(panel)

        ' Two days give 10 rows, so five rows are written for each day whether or not they count
        ' anyone.
        Assert.Equal(10, Consult("SELECT * FROM inpatient_ycount").Count)
        Dim first = Consult("SELECT * FROM inpatient_ycount WHERE iy_ymd = '20240101' AND iy_yuhyung = '04'").Single()
        Dim second = Consult("SELECT * FROM inpatient_ycount WHERE iy_ymd = '20240102' AND iy_yuhyung = '04'").Single()
        ' On Jan 1, the admission day, the patient counts as admitted (ibwon 1) and not as staying
        ' (jaewon 0). On Jan 2 this flips, and the sum is 1 on both days.
        Assert.Equal({0, 1, 1}, {first!iy_jaewon, first!iy_ibwon, first!iy_sum})
        Assert.Equal({1, 0, 1}, {second!iy_jaewon, second!iy_ibwon, second!iy_sum})
        Assert.Equal("요양", first!iy_yuhyungname)
    End Sub

    <Fact>
    Sub InpatientListUploadCountsTheDaysOfTheStay()
        Dim panel As New InpatientListExport
        Join(panel)
        panel.StartDate = #2024-01-10#
        panel.EndDate = #2024-01-20#
        ClickUpload(panel)

        Dim row = Consult("SELECT * FROM inpatient_list").Single()
        ' 11 is Jan 10 to Jan 20 counted with both ends. 20 counts from the Jan 1 admission to the
        ' range end, Jan 1 to Jan 20 inclusive. The psychiatric counts equal them here.
        Assert.Equal({11, 11, 20, 20}, {row!il_ibdays, row!il_psydays, row!il_ibtotdays, row!il_psytotdays})
        Assert.Equal("김의사", row!il_doctorname)
        Assert.Equal("건강보험", row!il_jongblname)
    End Sub

    <Fact>
    Sub LDrgAnalysisUploadNamesTheGroupAndDailyLiving()
        ' The score columns of this row pick the group name and the daily-living texts asserted
        ' below, and the '1010203' room code supplies the ward, room and bed.
        Host("INSERT INTO ltcdrglist (ldl_saup, ldl_chart, ldl_suname, ldl_nai, ldl_yuhyung, ldl_ibymd, ldl_startymd, ldl_index, ldl_version,
  ldl_etc4, ldl_adl, ldl_d1, ldl_d2, ldl_g1_b, ldl_byungsil)
VALUES ('01', 'C1', '홍길동', '74', '04', '20240101', '20240101', '0', '091', 'A1x', 10, 0, 8, 1, '1010203')")
        Dim panel As New LDrgAnalysisExport
        Join(panel)
        panel.StartDate = #2024-01-15#
        panel.EndDate = #2024-01-15#
        ClickUpload(panel)

        Dim row = Consult("SELECT * FROM ldrg_analysis").Single()
        Assert.Equal("의료최고도", row!la_gubun)
        Assert.Equal("완전 자립", row!la_옷벗고입기)
        Assert.Equal("행위 미발생", row!la_세수하기)
        Assert.Equal({True, False}, {CBool(row!la_탈수), CBool(row!la_구토)})
        ' Only the first seven characters of the resident number are kept; the rest are written as
        ' six asterisks.
        Assert.Equal("5001011******", row!la_jumin)
        Assert.Equal("내과", row!la_kwamokname)
    End Sub

    <Fact>
    Sub BaseInfoUploadWritesTheContractsOfTheRange()
        Host("INSERT INTO snbaseinfo (sbi_chart, sbi_ymd, sbi_ibymd, sbi_engagekumak, sbi_guardianname) VALUES ('C1', '20240105', '20240101', 1500000, '홍보호')")
        Dim panel As New BaseInfoExport
        Join(panel)
        panel.StartDate = #2024-01-01#
        panel.EndDate = #2024-01-31#
        ClickUpload(panel)

        Dim row = Consult("SELECT * FROM baseinfo").Single()
        ' The contract amount sbi_engagekumak arrives as the monthly cost, read back as a double.
        Assert.Equal(1500000.0, row!bi_monthcost)
        Assert.Equal("홍보호", row!bi_guardianname)
        Assert.Equal("김의사", row!bi_doctorname)
        Assert.Equal("101", row!bi_dong)
    End Sub

    <Fact>
    Sub PtScheduleUploadPricesEachTherapyAndClearsEmptyMonths()
        ' The therapy is dated Jan 10, before the range start of Jan 20, yet it is exported: the
        ' range is widened to whole months.
        Host("INSERT INTO ptsch (pt_saup, pt_ymd, pt_chart, pt_suname, pt_yuhyung, pt_jinchal, pt_weibgu, pt_yscode, pt_stime)
VALUES ('01', '20240110', 'C1', '홍길동', '04', 'D1', '1', 'Y1', '0900')")
        ' This stale row sits in February, a month the range touches, but it is outside the dates.
        ' Its removal shows each touched month is cleared before rewriting, leaving only the
        ' January therapy.
        Host("INSERT INTO consultdb.ptschedule (ps_ymd, ps_chart) VALUES ('20240205', 'OLD')")
        Dim panel As New PtScheduleExport
        Join(panel)
        panel.StartDate = #2024-01-20#
        panel.EndDate = #2024-02-03#
        ClickUpload(panel)

        Dim row = Consult("SELECT * FROM ptschedule").Single()
        Assert.Equal(120.5, row!ps_danga)
        Assert.Equal({"101", "0203", "20240101"}, {row!ps_dong, row!ps_sil, row!ps_ibymd})
        Assert.Equal("건강보험", row!ps_jongblname)
        Assert.Equal("내과", row!ps_kwamokname)
    End Sub

    <Fact>
    Sub WeJinUploadWritesTheOutpatientVisitsOfTheMonths()
        ' Outpatient visits live in a monthly table jr plus yyyyMM inside the per-saup database,
        ' the jinryo prefix plus saup 01, so January's table must exist first.
        Host("CREATE TABLE jr202401 LIKE jr", db:="jinryo01")
        Host("INSERT INTO jr202401 (jr_chart, jr_ymd, jr_weibgu, jr_yuhyung, jr_jinchal, jr_jrtime) VALUES ('C1', '20240110', '2', '04', 'D1', '0930'),
  ('C1', '20240111', '1', '04', 'D1', '1000')", db:="jinryo01")
        Dim panel As New WeJinListExport
        Join(panel)
        panel.StartDate = #2024-01-15#
        panel.EndDate = #2024-01-15#
        ClickUpload(panel)

        ' Of the two January visits, only the one with jr_weibgu '2' is exported. The visit with
        ' '1' is left out.
        Dim row = Consult("SELECT * FROM wejin").Single()
        Assert.Equal({"20240110", "0930"}, {row!wj_ymd, row!wj_time})
        Assert.Equal({"김의사", "내과", "건강보험"}, {row!wj_doctorname, row!wj_kwamokname, row!wj_jongblname})
    End Sub

    <Fact>
    Sub ChungActUploadSumsTheClaimLinesOfTheChasu()
        ' Two claim headers share the same month and patient and differ only in their third value,
        ' which matches the chasu asked for.
        Host("INSERT INTO csa VALUES ('01', '202401', '1', '1', 'C1', '04', '홍길동', '5001011234567'), ('01', '202401', '2', '1', 'C1', '04', '홍길동', '5001011234567')")
        Host("INSERT INTO tc VALUES ('01', '202401', '1', '1', 'C1', '04', '정제', 'Y1', 'YC1', 'H1', 'M1', 2, 100, 200, 0),
  ('01', '202401', '1', '1', 'C1', '04', '정제', 'Y1', 'YC1', 'H1', 'M1', 3, 100, 300, 0),
  ('01', '202401', '2', '1', 'C1', '04', '정제', 'Y1', 'YC1', 'H1', 'M1', 9, 100, 900, 0)")
        Dim panel As New ChungActExport
        Join(panel)
        panel.StartDate = #2024-01-01#
        panel.EndDate = #2024-01-31#
        panel.txtChasu.Text = "1"
        ClickUpload(panel)

        Dim row = Consult("SELECT * FROM chung_act").Single()
        Assert.Equal({"1", "5", "500.00", "100.00"}, {row!ca_chasu, row!ca_toyeo, row!ca_kumak, row!ca_danga})
        Assert.Equal({"M", "요양"}, {row!ca_sex, row!ca_yuhyungname})
        Assert.Equal(74, row!ca_age)
    End Sub

    <Fact>
    Sub InOutListUploadWritesFinishedStaysWithTheirLength()
        Host("INSERT INTO it (it_auto, it_chart, it_fymd, it_ibymd, it_teymd) VALUES (2, 'C1', '20240101', '20230301', '20230310')")
        Host("INSERT INTO ich (ch_itauto, ch_chart, ch_ibymd, ch_saup, ch_yuhyung, ch_jinchal, ch_startymd, ch_endymd, ch_gubun, ch_etc2)
VALUES (2, 'C1', '20230301', '01', '04', 'D1', '20230301', '20230310', '1', '1')")
        Host("INSERT INTO bsh (bsh_chart, bsh_ibymd, bsh_ymd, bsh_jinchal, bsh_bscode) VALUES ('C1', '20230301', '20230301', 'D1', '101020301')")
        Dim panel As New InOutListExport
        Join(panel)
        ClickUpload(panel)

        Dim row = Consult("SELECT * FROM in_out_list").Single()
        Assert.Equal({"20230301", "20230310"}, {row!io_ibymd, row!io_teymd})
        ' The stay from 20230301 to 20230310 counts both ends, so its length is 10 days.
        Assert.Equal(10, row!io_ibterm)
        Assert.Equal({"홍길동", "김의사", "101"}, {row!io_suname, row!io_doctorname, row!io_dong})
    End Sub

    <Fact>
    Sub SnbUploadWritesTheBatchesOfEachMonth()
        Host("INSERT INTO snbatch (sb_ym, sb_ymd, sb_chart, sb_suname, sb_age, sb_snkumak, sb_addbigup) VALUES ('202401', '20240131', 'C1', '홍길동', 74, 1000, '50')")
        Dim panel As New SnbExport
        Join(panel)
        ' Jan 15 selects the batch month 202401, so the batch dated Jan 31 is included.
        panel.StartDate = #2024-01-15#
        panel.EndDate = #2024-01-15#
        ClickUpload(panel)

        Dim row = Consult("SELECT * FROM snb").Single()
        Assert.Equal({"202401", "1000", "50"}, {row!snb_해당년월, row!snb_수납예정금액, row!snb_전체비급여추가금액})
        Assert.Equal(74, row!snb_age)
    End Sub

    <Fact>
    Sub YsStatUploadSumsThePrescriptionsAndHidesTheProgressBar()
        ' Two identical prescriptions on one day are grouped into a single statistics row whose
        ' quantity and amount are the sums, 6 and 723.
        AddPrescription("20240105")
        AddPrescription("20240105")
        Dim panel As New YsStatExport
        Join(panel)
        panel.StartDate = #2024-01-01#
        panel.EndDate = #2024-01-31#
        ClickUpload(panel)

        Dim row = Consult("SELECT * FROM ys_stat").Single()
        Assert.Equal({"6", "723"}, {row!ys_sumtoyeo, row!ys_sumkumak})
        Assert.Equal({"J18", "101", "20240101", "김의사", "건강보험"}, {row!ys_skcode, row!ys_dong, row!ys_fymd, row!ys_doctorname, row!ys_jongblname})
        ' The progress bar shown during the upload must be hidden again once it finishes.
        Assert.False(panel.PrgBar.Visible)
    End Sub

    <Fact>
    Sub YsStatUploadKeepsTheChartOfALineWithoutDoctor()
        AddPrescription("20240105")
        ' Clearing the doctor code tests that a line without a doctor still keeps its saup, chart
        ' and ward, rather than losing them in the doctor lookup.
        Host("UPDATE jy202401 SET jy_jinchal = NULL", db:="jinryo01")
        Dim panel As New YsStatExport
        Join(panel)
        panel.StartDate = #2024-01-01#
        panel.EndDate = #2024-01-31#
        ClickUpload(panel)

        Dim row = Consult("SELECT * FROM ys_stat").Single()
        Assert.Equal({"01", "C1", "101"}, {row!ys_saup, row!ys_chart, row!ys_dong})
    End Sub
End Class
