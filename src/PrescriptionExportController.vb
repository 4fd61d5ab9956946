' Gathers one day's rows from each saup's jy table into prList, then writes them to the
' prescription table in one batch. SetDate must run first so that ymd and jyTbl are set.
' SetModelList fills and then adjusts the list, and SaveToTable replaces that day's stored rows.
' GetLastInsertDate returns the newest pr_currentdate in the table.
Imports cspModCommon
Imports Dapper
Imports MySql.Data.MySqlClient

Partial Public Class PrescriptionExportController
    Inherits ExportControllerBase

    ''' <summary>
    ''' The list is cleared at the start of each SetModelList, so it holds only the three saups of
    ''' the latest call.
    ''' </summary>
    Public prList As List(Of PrescriptionModel)

    Public Sub New()
        prList = New List(Of PrescriptionModel)
    End Sub

    Public Sub SetModelList()
        prList.Clear()

        Dim saupList As String() = {"01", "02", "03"}

        For Each saup In saupList
            Dim db As String = GetDatabase(saup)
            ' CInt turns "02" into 2, which is the index GetHanbang reads.
            Dim hanbang As Boolean = GetHanbang(CInt(saup))

            ' A saup whose month table does not exist is skipped and does not raise an error.
            If Not modCommon.TableExists(db, jyTbl) Then
                Continue For
            End If

            Dim sql As String = $"
SELECT jy_saup, jy_chart, jy_yuhyung, jy_jinchal, jy_yscode, jy_myung, jy_gu, jy_ilto, jy_chongto,
jy_hcode, jy_mcode, jy_orderday, jy_bilto, jy_dpgubun, jy_dpcode, jy_sutakkiho, jy_etc2, 
wj_suname, wj_sex, wj_birthday
FROM {db}.{jyTbl}
INNER JOIN wj
ON jy_chart = wj_chart
WHERE jy_ymd = '{ymd}'
AND jy_weibgu = '1'
AND jy_dc <> '1'
GROUP BY jy_auto "

            Dim dt As DataTable = modCommon.My_SELECT(modCommon.myCon, sql, modCommon.WSREC.DBDir)

            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ' Each row goes to the model constructor with the working ymd and that saup's
                    ' hanbang flag.
                    prList.Add(New PrescriptionModel(dr, ymd, hanbang))
                Next
            End If

            dt.Dispose()
        Next

        ' This runs only after all three saups are loaded, so it sees the complete list.
        UpdateModelList()
    End Sub

    Public Sub SaveToTable()
        ' Returning before the DELETE means an empty list leaves any rows already stored for that
        ' day in place.
        If prList.Count = 0 Then
            Return
        End If

        ' The DELETE and the INSERT go in one statement string, so the day's rows are replaced in
        ' a single call.
        Dim sql As String = $"
        DELETE FROM prescription WHERE pr_ymd = '{ymd}';

        INSERT INTO prescription(
        pr_ymd, pr_chart, pr_suname, pr_sex, pr_age, pr_dong, pr_sil, pr_bed,
        pr_jinchal, pr_doctorname, pr_kwamok, pr_kwamokname, pr_hcode, pr_hcodename, pr_mcode, pr_mcodename, 
        pr_yscode, pr_ycode, pr_ysname, pr_ilto, pr_chongto, pr_danga, pr_drugkind,
        pr_self, pr_behavior, pr_dementia, pr_acting, pr_indate, pr_orderday, pr_dpcode, 
        pr_sutakcode, pr_sutakname, pr_hanbang)
        VALUES {GetValues()};"

        modCommon.My_EXECUTE(modCommon.myCon, sql, consultDatabase)
    End Sub

    ''' <summary>
    ''' String.Format turns Nothing into "" before escaping, so a null field is stored as an empty
    ''' quoted string.
    ''' </summary>
    Private Shared Function Esc(ByVal value As Object) As String
        Return MySqlHelper.EscapeString(String.Format("{0}", value))
    End Function

    ''' <summary>
    ''' Each model becomes one parenthesised tuple, and the tuples are joined with commas; ilto,
    ''' chongto and danga are written as bare unquoted values.
    ''' </summary>
    Private Function GetValues() As String
        Return Join(prList _
            .Select(Function(x) $"
('{ymd}', '{Esc(x.chart)}', '{Esc(x.suName)}', '{Esc(x.sex)}', '{Esc(x.age)}', '{Esc(x.dong)}', '{Esc(x.sil)}', '{Esc(x.bed)}',
'{Esc(x.jinchal)}', '{Esc(x.doctorName)}', '{Esc(x.kwamok)}', '{Esc(x.kwamokName)}', '{Esc(x.hCode)}', '{Esc(x.hCodeName)}', '{Esc(x.mCode)}', '{Esc(x.mCodeName)}', 
'{Esc(x.ysCode)}', '{Esc(x.yCode)}', '{Esc(x.ysName)}', {x.ilto}, {x.chongto}, {x.danga}, '{Esc(x.drugKind)}', 
'{Esc(x.self)}', '{Esc(x.behavior)}', '{Esc(x.dementia)}', '{Esc(x.acting)}', '{Esc(x.inDate)}', '{Esc(x.orderDay)}', '{Esc(x.dpCode)}',
'{Esc(x.sutakCode)}', '{Esc(x.sutakName)}', '{If(x.hanbang, "1", "0")}') ") _
            .ToArray _
, ",")
    End Function


    Public Function GetLastInsertDate() As Date
        ' Stays at the default Date (MinValue) when the table has no rows or the maximum is NULL.
        Dim datMax As Date = Nothing
        Dim sql As String = "SELECT MAX(pr_currentdate) maxDate FROM prescription "
        Dim dt As DataTable = modCommon.My_SELECT(modCommon.myCon, sql, consultDatabase)

        If dt.Rows.Count > 0 Then
            Dim dr As DataRow = dt.Rows(0)

            If Not dr.IsNull("maxDate") Then datMax = CDate(dr.Item("maxDate"))
        End If

        Return datMax
    End Function

End Class
