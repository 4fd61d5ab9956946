' Turns one DataRow into a flat value-type record by trimming its text columns, deriving an age
' from a birthday column and a caller-supplied date, and mapping a code column to a flag; the
' Imports supplies AgeCalculate.
Imports pelnodexModCommon.modCommon
Public Structure PrescriptionModel
    Public saup As String
    Public chart As String
    Public suName As String
    Public sex As String
    Public age As String
    Public dong As String
    Public sil As String
    Public bed As String
    Public jinchal As String
    Public doctorName As String
    Public kwamok As String
    Public kwamokName As String
    Public hCode As String
    Public hCodeName As String
    Public mCode As String
    Public mCodeName As String
    Public ysCode As String
    Public yCode As String
    Public ysName As String
    Public inDate As String
    Public orderDay As String
    Public dpGubun As String
    Public dpCode As String
    Public sutakCode As String
    Public sutakName As String
    Public ilto As Single
    Public chongto As Integer
    Public danga As Double
    Public drugKind As String
    Public self As String
    Public behavior As String
    Public dementia As String
    Public acting As String
    Public hanbang As Boolean
    Public yuhyung As String
    Public gu As String

    Sub New(dR As DataRow, ymd As String, hanbang As Boolean)
        ' Appending "" makes a DBNull column yield an empty string instead of throwing, and Trim
        ' strips padding; every text column below uses this pattern.
        saup = Trim(dR("jy_saup") & "")
        chart = Trim(dR("jy_chart") & "")
        suName = Trim(dR("wj_suname") & "")
        sex = Trim(dR("wj_sex") & "")
        Dim stBirth As String = Trim(dR("wj_birthday") & "")
        ' Only the first three characters of AgeCalculate's result are kept, and Val reads their
        ' leading number, so a result beginning "45x" gives 45 while a non-numeric start gives 0;
        ' the Double is then stored in the String field as text.
        age = Val(Left(AgeCalculate(ymd, stBirth), 3))
        yuhyung = Trim(dR("jy_yuhyung") & "")
        jinchal = Trim(dR("jy_jinchal") & "")
        hCode = Trim(dR("jy_hcode") & "")
        mCode = Trim(dR("jy_mcode") & "")
        ysCode = Trim(dR("jy_yscode") & "")
        ysName = Trim(dR("jy_myung") & "")
        inDate = Trim(dR("jy_etc2") & "")
        orderDay = Trim(dR("jy_orderday") & "")
        dpGubun = Trim(dR("jy_dpgubun") & "")
        ' dpCode and sutakCode are read only when dpGubun is exactly "04"; otherwise they stay
        ' Nothing, not empty.
        If dpGubun = "04" Then
            dpCode = Trim(dR("jy_dpcode") & "")
            sutakCode = Trim(dR("jy_sutakkiho") & "")
        End If

        ' These numeric columns lack the DBNull guard, so a null value makes the implicit
        ' conversion throw.
        ilto = dR("jy_ilto")
        chongto = dR("jy_chongto")

        gu = Trim(dR("jy_gu") & "")
        ' self is "1" only for a trimmed gu of "8"; an empty value or any other code gives "0".
        If gu = "8" Then
            self = "1"
        Else
            self = "0"
        End If

        acting = Trim(dR("jy_bilto") & "")

        ' Me. is required because the parameter shadows the field of the same name.
        Me.hanbang = hanbang
    End Sub
End Structure
