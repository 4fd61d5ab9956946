' Builds one day's list of patient records from a join of the ich, it and wj tables, adds doctor,
' bohoTel, dong, sil, ho, kwamokName and sk fields from lookup helpers, and replaces that day's
' rows in the patient table with one multi-row insert. SetModelList must run before SaveToTable,
' because pList is the state they share. Rows are read through WSREC.DBDir, while the save and
' GetLastInsertDate use consultDatabase.
Imports pelnodexCalculateStructure
Imports pelnodexModCommon
Imports MySql.Data.MySqlClient

Public Structure PatientModel
    Dim saup As String
    Dim chart As String
    Dim suName As String
    Dim sex As String
    Dim age As String
    Dim yuhyung As String
    Dim jongbl As String
    Dim jinchal As String
    Dim doctorName As String
    Dim kwamok As String
    Dim kwamokName As String
    Dim dong As String
    Dim sil As String
    Dim ho As String
    Dim fYmd As String
    Dim ibYmd As String
    Dim teYmd As String
    Dim tel As String
    Dim hpTel As String
    Dim bohoTel As String
    Dim juso As String
    Dim tki As String
    Dim itChamgo As String
    Dim skCode As String
    Dim skName As String
    ''' <summary>
    ''' Fills only the fields found in the joined row; the other fields stay Nothing until
    ''' UpdateModelList runs. Appending an empty string turns a DBNull column into text before Trim.
    ''' </summary>
    Sub New(dR As DataRow, ymd As String)
        Me.saup = Trim(dR!ch_saup & "")
        Me.chart = Trim(dR!wj_chart & "")
        Me.suName = Trim(dR!wj_suname & "")
        Me.sex = Trim(dR!wj_sex & "")
        Dim birthday = Trim(dR!wj_birthday & "")
        ' Val reads the leading number of the first three characters, so a result starting "45"
        ' and followed by non-digits gives 45, which is then stored as text.
        Me.age = Val(Left(AgeCalculate(ymd, birthday), 3))
        Me.yuhyung = Trim(dR!ch_yuhyung & "")
        Me.jongbl = Trim(dR!ch_etc2 & "")
        Me.kwamok = Trim(dR!ch_kwamok & "")
        Me.fYmd = Trim(dR!wj_fymd & "")
        Me.ibYmd = Trim(dR!it_ibymd & "")
        Me.teYmd = Trim(dR!it_teymd & "")
        Me.tel = Trim(dR!wj_tel & "")
        Me.hpTel = Trim(dR!wj_hptel & "")
        Me.juso = Trim(dR!wj_juso & "")
        Me.tki = Trim(dR!wj_tki & "")
        Me.itChamgo = Trim(dR!it_chamgo & "")
    End Sub
End Structure
Public Class PatientExportController
    Inherits ExportControllerBase
    Public pList As List(Of PatientModel)
    Sub New()
        pList = New List(Of PatientModel)
    End Sub

    Public Sub SetModelList()
        pList.Clear()
        ' A row qualifies when ch_jabo is '0' and the start date is on or before the day. It must
        ' also have ch_gubun '0', or ch_gubun '1' or '2' with an end date on or after the day.
        ' Dates are compared as strings, so ymd must use the stored format. GROUP BY it_auto keeps
        ' one row per it_auto.
        Dim query = $"
SELECT * 
FROM ich
INNER JOIN it
ON ch_chart = it_chart AND ch_ibymd = it_ibymd 
INNER JOIN wj 
ON it_chart = wj_chart
WHERE ch_jabo = '0' 
AND ch_startymd <= '{ymd}'
AND (ch_gubun = '0'   
	 OR (ch_endymd >= '{ymd}' AND ( ch_gubun = '1' OR ch_gubun = '2' )
	)
) 
GROUP BY it_auto
ORDER BY it_chart ASC, ch_ibymd ASC, ch_yuhyung ASC "
        Dim dt = My_SELECT(myCon, query, WSREC.DBDir)
        If dt.Rows.Count > 0 Then
            For Each dR As DataRow In dt.Rows
                pList.Add(New PatientModel(dR, ymd))
            Next
        End If
        dt.Dispose()
        UpdateModelList()
    End Sub
    Public Sub SaveToTable()
        ' With no rows the DELETE is skipped as well, so rows already stored for that day stay and
        ' no INSERT with an empty VALUES list is sent.
        If pList.Count = 0 Then Return
        ' Deleting the day first makes a repeated export of the same day replace its rows instead
        ' of adding duplicates.
        Dim query = $"
DELETE FROM patient WHERE p_ymd = '{ymd}';

INSERT INTO patient(
p_ymd, p_chart, p_suname, p_sex, p_age, p_juso, p_tel,
p_hptel, p_bohotel, p_yuhyung, p_jinchal, p_doctorname, p_kwamok, p_kwamokname, p_jongbl, p_dong, p_sil, p_bed,
p_fymd, p_ibymd, p_teymd, p_tki, p_itchamgo, p_skcode, p_skname)
VALUES {GetValues()};"

        My_EXECUTE(myCon, query, consultDatabase)
    End Sub
    Public Function GetLastInsertDate() As Date
        ' Nothing for a Date is its minimum value, which is returned when the table is empty or
        ' the maximum is NULL.
        Dim maxDate As Date = Nothing
        Dim query = "SELECT MAX(p_currentdate) maxDate FROM patient "
        Dim dt = My_SELECT(myCon, query, consultDatabase)
        If dt.Rows.Count > 0 Then
            With dt.Rows(0)
                If Not .IsNull("maxDate") Then
                    maxDate = CDate(!maxDate)
                End If
            End With
        End If
        Return maxDate
    End Function
    ''' <summary>
    ''' Builds one parenthesized tuple per record, joined with commas; the values must keep the
    ''' INSERT column order, where ho fills p_bed.
    ''' </summary>
    Private Function GetValues() As String
        Return Join(pList.Select(
                    Function(x)
                        Return $"
('{SqlText(ymd)}', '{SqlText(x.chart)}', '{SqlText(x.suName)}', '{SqlText(x.sex)}', '{SqlText(x.age)}', '{SqlText(x.juso)}', '{SqlText(x.tel)}',
'{SqlText(x.hpTel)}', '{SqlText(x.bohoTel)}', '{SqlText(x.yuhyung)}', '{SqlText(x.jinchal)}', '{SqlText(x.doctorName)}', '{SqlText(x.kwamok)}', '{SqlText(x.kwamokName)}', '{SqlText(x.jongbl)}', '{SqlText(x.dong)}', '{SqlText(x.sil)}', '{SqlText(x.ho)}', 
'{SqlText(x.fYmd)}', '{SqlText(x.ibYmd)}', '{SqlText(x.teYmd)}', '{SqlText(x.tki)}', '{SqlText(x.itChamgo)}', '{SqlText(x.skCode)}', '{SqlText(x.skName)}') "
                    End Function).ToArray, ",")
    End Function
    ''' <summary>
    ''' Nothing becomes an empty string, so unfilled fields are stored as ''; other text is escaped
    ''' so it can sit inside single quotes.
    ''' </summary>
    Private Shared Function SqlText(value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function
    Private Sub UpdateModelList()
        If pList.Count = 0 Then Return
        Dim codeArr = pList.Select(Function(x) x.chart).ToArray
        Dim pBsh As New BshData.Find
        pBsh.SetFromQuery("bsh_chart, bsh_ibymd, bsh_ymd, bsh_jinchal, bsh_bscode")
        pBsh.SetCodeArray(codeArr)
        Dim pDoctor As New DoctorData.Find
        Dim pBoho As New BohojaListData.Find
        pBoho.SetFromQuery("bo_chart, bo_seq, bo_tel")
        pBoho.SetCodeArray(codeArr)
        Dim pBed As New BsBaseData.Find
        Dim pKt As New KtData.Find
        pKt.SetFromQuery("kt_code, kt_myung")
        pKt.SetWhereQuery("AND kt_code LIKE '16%'")
        Dim pIt As New IchData.ItRead
        pIt.SetCodeArray(codeArr)
        pIt.SetData(ymd)
        Dim pJs As New JsData.JsRead
        pJs.SetCodeArray(codeArr)


        pDoctor.SetData()
        pBsh.SetData()
        pBoho.SetData()
        For index = 0 To Me.pList.Count - 1
            Dim pt = Me.pList(index)
            ' Find bsh
            Dim bsh = pBsh.GetModel(pt.chart, ymd)
            Dim doctor = pDoctor.GetDoctorModel(bsh.jinchal, ymd)
            Dim boho = pBoho.GetModel(pt.chart)
            ' Compared as strings, so "81" and "9" count as 80 or above while "100" does not. The
            ' row's own kwamok decides this before it is replaced by the doctor's kwamok below.
            Dim hanbang As Boolean = pt.kwamok >= "80"
            pKt.SetData(hanbang)

            pt.jinchal = bsh.jinchal
            pt.doctorName = doctor.name
            pt.kwamok = doctor.kwamok
            pt.kwamokName = pKt.GetKwamokName(pt.kwamok)
            pt.bohoTel = boho.tel
            pt.dong = pBed.GetDongName(bsh.bscode)
            pt.sil = pBed.GetSilName(bsh.bscode)
            pt.ho = pBed.GetBed(bsh.bscode)
            Dim period = pIt.GetYmd(pt.chart, ymd)
            pJs.SetVariables(pt.saup, "1", hanbang)
            Dim sk = pJs.GetMainSkRecord(pt.chart, pt.yuhyung, period.startYmd, period.endYmd)


            pt.skCode = sk.skCode
            pt.skName = sk.Etc4

            ' PatientModel is a structure, so pt is a copy; without this write-back every change
            ' made above would be lost.
            Me.pList(index) = pt

        Next
        pBsh.Dispose()
        pDoctor.Dispose()
        pBoho.Dispose()
        pBed.Dispose()
        pKt.Dispose()

    End Sub

End Class
