Imports Dapper
Imports pelnodexModCommon

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The MariaDB that .ci/run starts, emptied and seeded with one inpatient (chart C1, admitted
''' 2024-01-01 to care type 04, bed 101-0203-01, doctor D1) before each test.
''' </summary>
Friend Module HostData

    ''' <summary>
    ''' Each step depends on the one before it. The connection is opened once through DbConLoad and
    ''' then shared by Host and Consult. The listed hostdb tables are truncated first. In jinryo01,
    ''' js is emptied and every table matching j_2% is dropped. consultdb is then rebuilt from its
    ''' script and emptied. The seed rows go in only after all this clearing.
    ''' </summary>
    Sub Reset()
        If modCommon.myCon Is Nothing Then modCommon.DbConLoad(True)
        For Each tbl In {"setup", "code", "kt", "doctor", "wj", "bohoja", "it", "ich", "bs", "bsh", "suga", "ptsch",
                         "ltcdrglist", "csa", "tc", "snbaseinfo", "snbatch"}
            Host($"TRUNCATE TABLE {tbl}")
        Next
        Host("TRUNCATE TABLE js", db:="jinryo01")
        ' In LIKE, the underscore matches any single character, so any three-character prefix of
        ' j, one character and 2 is dropped, not only names beginning j_2.
        For Each tbl In modCommon.My_SELECT(modCommon.myCon, "SHOW TABLES LIKE 'j_2%'", "jinryo01").Rows.Cast(Of DataRow)
            Host($"DROP TABLE {tbl(0)}", db:="jinryo01")
        Next
        Host("CREATE DATABASE IF NOT EXISTS consultdb")
        ' The script is read from the test assembly's base directory, so consultdb.sql must be
        ' copied to the build output. It runs before the truncation loop below, so any tables it
        ' fills are emptied too.
        Host(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "consultdb.sql")), db:="consultdb")
        For Each tbl In modCommon.My_SELECT(modCommon.myCon, "SHOW TABLES", "consultdb").Rows.Cast(Of DataRow)
            Host($"TRUNCATE TABLE {tbl(0)}", db:="consultdb")
        Next

        ' The seed rows are keyed to one another: it_auto 1 matches ch_itauto 1. bs parts 101,
        ' 0203 and 01 joined give bsh_bscode 101020301. suga Y1/YC1 is the code AddPrescription
        ' uses.
        Host("
INSERT INTO setup VALUES ('01', 'N');
INSERT INTO code VALUES ('유형', '04', '요양'), ('종별', '1', '건강보험'), ('hcode', 'H1', '내과처방'), ('mcode', 'M1', '정규'), ('sutak', 'S1', '외부검사소');
INSERT INTO kt VALUES ('1601', '0', '내과');
INSERT INTO doctor VALUES ('D1', '01', '김의사', '01', '20000101', '');
INSERT INTO wj VALUES ('C1', '홍길동', 'M', '19500101', '5001011234567', '20240101', '02-1', '010-1', '서울시 중구', '당뇨');
INSERT INTO bohoja VALUES ('C1', 1, '010-9');
INSERT INTO it (it_auto, it_chart, it_suname, it_sex, it_birthday, it_fymd, it_ibymd, it_etc2)
  VALUES (1, 'C1', '홍길동', 'M', '19500101', '20240101', '20240101', '1');
INSERT INTO ich (ch_itauto, ch_chart, ch_ibymd, ch_saup, ch_kwamok, ch_yuhyung, ch_jinchal, ch_startymd, ch_etc2, ch_etc4, ch_etc9)
  VALUES (1, 'C1', '20240101', '01', '01', '04', 'D1', '20240101', '1', '3', '1');
INSERT INTO bs VALUES ('101', '0203', '01', '20000101', '29991231');
INSERT INTO bsh (bsh_chart, bsh_ibymd, bsh_ymd, bsh_jinchal, bsh_bscode) VALUES ('C1', '20240101', '20240101', 'D1', '101020301');
INSERT INTO suga VALUES ('Y1', '20000101', 120.5, 'YC1', '1', '0', '1');")
        Host("INSERT INTO js (js_chart, js_weibgu, js_yuhyung, js_ymd, js_main, js_skcode, js_etc4) VALUES ('C1', '1', '04', '20240101', '1', 'J18', '폐렴')",
             db:="jinryo01")
    End Sub

    ''' <summary>
    ''' The database is switched before every statement on the shared connection, so each call runs
    ''' against db and never against whatever an earlier call left selected. Dapper binds param's
    ''' properties to the @-named parameters in sql.
    ''' </summary>
    Sub Host(sql As String, Optional param As Object = Nothing, Optional db As String = "hostdb")
        modCommon.myCon.ChangeDatabase(db)
        modCommon.myCon.Execute(sql, param)
    End Sub

    ''' <summary>
    ''' A prescription line of chart C1 in saup 01's month table of ymd.
    ''' </summary>
    Sub AddPrescription(ymd As String)
        ' The month table name comes from the first six characters of ymd, so 20190101 gives
        ' jy201901. It is cloned from jy only when missing. ymd is interpolated into the name, and
        ' only the row value is bound as @ymd.
        Host($"CREATE TABLE IF NOT EXISTS jy{Left(ymd, 6)} LIKE jy", db:="jinryo01")
        ' jy_kumak 361.5 equals jy_danga 120.5 times jy_chongto 3. danga is stored as the text
        ' '120.5', which TestForm's grid is expected to return unchanged.
        Host($"INSERT INTO jy{Left(ymd, 6)} (jy_saup, jy_chart, jy_ymd, jy_weibgu, jy_yuhyung, jy_jinchal, jy_yscode, jy_ycode, jy_myung, jy_gu,
  jy_inout, jy_ilto, jy_chongto, jy_danga, jy_kumak, jy_hcode, jy_mcode, jy_dpgubun, jy_dpcode, jy_sutakkiho)
VALUES ('01', 'C1', @ymd, '1', '04', 'D1', 'Y1', 'YC1', '정제', '1', '1', 1.5, 3, '120.5', 361.5, 'H1', 'M1', '04', 'DP', 'S1')", New With {ymd}, "jinryo01")
    End Sub

    Function Consult(sql As String) As List(Of DataRow)
        ' The rows are copied into a list, so callers can count and enumerate them without
        ' querying again.
        Return modCommon.My_SELECT(modCommon.myCon, sql, "consultdb").Rows.Cast(Of DataRow).ToList()
    End Function

    ''' <summary>
    ''' Shows panel in a window and joins it to a new ExportSubject, as FrmMain does.
    ''' </summary>
    Function Join(panel As Control) As ExportSubject
        Dim form As New Form
        form.Controls.Add(panel)
        form.Show()
        Dim subject As New ExportSubject
        ' The cast throws unless panel implements IExportObserver.
        subject.RegisterObserver(CType(panel, IExportObserver))
        ' This is called after RegisterObserver, so the panel is already registered when upload
        ' controls are set.
        subject.SetUploadControls()
        Return subject
    End Function

    ''' <summary>
    ''' Clicks the panel's upload button, as a user does.
    ''' </summary>
    Sub ClickUpload(panel As IExportObserver)
        ' PerformClick raises the click handler synchronously on the test thread, so the upload
        ' has finished before the caller's assertions run.
        CType(panel.UploadControl, UploadControl).btnUpload.PerformClick()
    End Sub

    Sub CloseAll()
        ' The open forms are copied to a list first, because disposing a form removes it from
        ' Application.OpenForms while the loop is enumerating it.
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub
End Module
