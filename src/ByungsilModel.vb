' Carries one ward and bed record, built either empty or straight from a data reader, and renders
' itself as a single tab-separated line of Korean-labelled fields.
Imports ConvenientLib

Public Class ByungsilModel
    Public Property Auto As Long
    Public Property Chart As String
    Public Property Suname As String
    Public Property Sex As String
    Public Property Age As Integer
    Public Property YuhyungName As String
    Public Property JongblName As String
    Public Property DoctorName As String
    Public Property KwamokName As String
    Public Property Dong As String
    Public Property Sil As String
    Public Property Bed As String
    Public Property Fibymd As String
    Public Property Ibymd As String
    Public Property Teymd As String
    Public Property CurrentDate As Date
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Passes itself and the reader to DataReaderEx.SetProperties, which does all of the filling;
    ''' this constructor adds nothing beyond that call.
    ''' </summary>
    Public Sub New(dr As IDataReader)
        Common.Sqls.DataReaderEx.SetProperties(Me, dr)
    End Sub

    ''' <summary>
    ''' Joins label and value pairs with tabs; Auto and CurrentDate are left out, and a string
    ''' property that is Nothing shows as an empty value after its label.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return $"차트: {Chart}" & vbTab &
            "성명: " & Suname & vbTab &
            "성별: " & Sex & vbTab &
            "나이: " & Age.ToString & vbTab &
            "유형: " & YuhyungName & vbTab &
            "종별: " & JongblName & vbTab &
            "의사명: " & DoctorName & vbTab &
            "과목명: " & KwamokName & vbTab &
            "동: " & Dong & vbTab &
            "실: " & Sil & vbTab &
            "침대: " & Bed & vbTab &
            "F/입원일자: " & Fibymd & vbTab &
            "I/입원일자: " & Ibymd & vbTab &
            "T/예상퇴원일자: " & Teymd
    End Function
End Class
