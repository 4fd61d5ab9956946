' Holds four plain data classes for rows of patient, billing and update-tracking data, with every
' field exposed as an auto-implemented property. The classes have no behaviour of their own.
' SpecificPatientModel and UpdateTrackingModel can also be built straight from an IDataReader,
' passing the work to DataReaderEx.SetProperties, which this import brings into scope.
Imports ConvenientLib.Common.Sqls

''' <summary>
''' Only the implicit parameterless constructor exists here, so instances are filled property by
''' property. Auto and Age start at 0 and the String properties start as Nothing until assigned.
''' </summary>
Public Class WeJinModel
    Public Property Auto As Long
    Public Property Saup As String
    Public Property Ymd As String
    Public Property Time As String
    Public Property Stime As String
    Public Property Jtime As String
    Public Property Chart As String
    Public Property Suname As String
    Public Property Sex As String
    Public Property Age As Integer
    Public Property Yuhyung As String
    Public Property Yuhyungname As String
    Public Property Jongbl As String
    Public Property Jongblname As String
    Public Property Kwamok As String
    Public Property Kwamokname As String
    Public Property Jinchal As String
    Public Property Doctorname As String
End Class
''' <summary>
''' The empty constructor adds no logic, and instances are filled only through property setters.
''' </summary>
Public Class SnbModel
    Public Sub New()

    End Sub

    Public Property Auto As Long
    Public Property Ymd As String
    Public Property Chart As String
    Public Property Suname As String
    Public Property Sex As String
    Public Property Age As Integer
    Public Property Yuhyung As String
    Public Property Jongbl As String
    Public Property Jinchal As String
    Public Property Bscode As String
    Public Property Ibymd As String
    ''' <summary>
    ''' Every property from here down is typed String, including the ones holding money and dates,
    ''' so this class does no parsing or range checking on them.
    ''' </summary>
    Public Property 마감일자 As String
    Public Property 시작일자 As String
    Public Property 종료일자 As String
    Public Property 수납종류 As String
    Public Property 수납예정금액 As String
    Public Property 미납금액 As String
    Public Property 약정금액 As String
    Public Property 추가금액 As String
    Public Property 선할인금액 As String
    Public Property 수진자총액 As String
    Public Property 요양비용총액 As String
    Public Property 청구액 As String
    Public Property 본인부담금 As String
    Public Property 비급여금액 As String
    Public Property 장애인기금 As String
    Public Property 지원금액 As String
    Public Property 산전지원금 As String
    Public Property 산전지원비급여 As String
    Public Property 대불금 As String
    Public Property 상한초과금 As String
    Public Property 보험100_100총액 As String
    Public Property 보훈진료비총액 As String
    Public Property 과세여부 As String
    Public Property 참고사항 As String
    Public Property DRG코드 As String
    Public Property 해당년월 As String
    Public Property 주보호자이름 As String
    Public Property 주보호자연락처 As String
    Public Property 부보호자이름 As String
    Public Property 부보호자연락처 As String
    Public Property 월약정금액_기본 As String
    Public Property 일약정금액_기본 As String
    Public Property 전체비급여추가금액 As String
    Public Property 급여할인율 As String
    Public Property 비급여할인율 As String
    Public Property 제외기간본인부담합계 As String
End Class
Public Class SpecificPatientModel
    Public Property Auto As Long
    Public Property Chart As String
    Public Property Suname As String
    Public Property Sex As String
    Public Property Age As Integer
    Public Property Yuhyung As String
    Public Property Yuhyungname As String
    Public Property Jongbl As String
    Public Property Jongblname As String
    Public Property Kwamok As String
    Public Property KwamokName As String
    Public Property Jinchal As String
    Public Property Doctorname As String
    Public Property Dong As String
    Public Property Sil As String
    Public Property Fymd As String
    Public Property Ibymd As String
    Public Property Skcode As String
    Public Property Skname As String
    Public Property Gubun As String
    Public Property Startymd As String
    Public Property Endymd As String
    Public Property Ymd As String
    ''' <summary>
    ''' This constructor must be declared here, because declaring New(dr) stops Visual Basic from
    ''' generating a default one, and New SpecificPatientModel() would no longer compile.
    ''' </summary>
    Sub New()

    End Sub
    ''' <summary>
    ''' Hands itself and the reader to DataReaderEx.SetProperties. Any property that call does not
    ''' assign keeps its default of Nothing or 0.
    ''' </summary>
    Sub New(dr As IDataReader)
        Call DataReaderEx.SetProperties(Me, dr)
    End Sub
End Class
Public Class UpdateTrackingModel
    Public Property Kind As String
    Public Property Datetime As String

    ''' <summary>
    ''' Kept for the same reason as the other model: without it, the reader constructor would be the
    ''' only way to create an instance.
    ''' </summary>
    Sub New()

    End Sub
    Sub New(dr As IDataReader)
        Call DataReaderEx.SetProperties(Me, dr)
    End Sub
End Class
