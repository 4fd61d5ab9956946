''' <summary>
''' Carries one analysis record as a mutable set of properties: mostly text, two Integer values and
''' six Boolean flags. It can be built empty and filled through the setters, or built from an open
''' IDataReader, which hands all population to the library helper SetProperties. Every property
''' simply stores and returns its backing field, so no range, format or consistency rule is enforced
''' anywhere in the class. ToString reads every property back out in declaration order to give a
''' single-line text dump of the record.
''' </summary>
Public Class LDrgAnalysisModel
    ''' <summary>
    ''' Leaves every string field Nothing, Age and Adlscore at 0, and the six Boolean flags False;
    ''' nothing later fills in defaults, so callers using this constructor must set whatever their
    ''' consumer needs.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(dr As IDataReader)
        ' The constructor adds nothing beyond this call, so SetProperties alone decides how reader
        ' columns end up in the properties below, including null values and columns with no
        ' matching property.
        ConvenientLib.Common.Sqls.DataReaderEx.SetProperties(Me, dr)
    End Sub
    Public Overrides Function ToString() As String
        ' Interpolation calls each getter once and joins the results as "Name: value" pairs
        ' separated by ", ". A Nothing string interpolates as empty and a Boolean as True or
        ' False, so a freshly constructed instance renders as "Ym: , Chart: , ..., Age: 0, ..."
        ' and ends with "방광훈련: False". A newly added property does not appear here until it is
        ' added to this list by hand.
        Return $"Ym: {Ym}, Chart: {Chart}, Suname: {Suname}, Sex: {Sex}, Age: {Age}, Yuhyung: {Yuhyung}, Yuhyungname: {Yuhyungname}, Jongbl: {Jongbl}, Jongblname: {Jongblname}, Kwamok: {Kwamok}, Kwamokname: {Kwamokname}, Jinchal: {Jinchal}, Doctorname: {Doctorname}, Dong: {Dong}, Sil: {Sil}, Ibymd: {Ibymd}, Gubun: {Gubun}, Startymd: {Startymd}, Jumin: {Jumin}, Saup: {Saup}, Ykiho: {Ykiho}, Ymd: {Ymd}, Sugacode: {Sugacode}, Suganame: {Suganame}, Adlscore: {Adlscore}, 옷벗고입기: {옷벗고입기}, 세수하기: {세수하기}, 양치질하기: {양치질하기}, 목욕하기: {목욕하기}, 식사하기: {식사하기}, 체위변경: {체위변경}, 일어나앉기: {일어나앉기}, 옮겨앉기: {옮겨앉기}, 방밖으로나오기: {방밖으로나오기}, 화장실사용하기: {화장실사용하기}, 탈수: {탈수}, 구토: {구토}, 체중감소: {체중감소}, 정맥영양: {정맥영양}, 경관영양: {경관영양}, 방광훈련: {방광훈련}"
    End Function
    ''' <summary>
    ''' Each property below wraps a private field with no validation or change notification, and
    ''' setting one never affects another.
    ''' </summary>
    Private _Ym As String
    Public Property Ym() As String
        Get
            Return _Ym
        End Get
        Set
            _Ym = Value
        End Set
    End Property
    Private _Chart As String
    Public Property Chart() As String
        Get
            Return _Chart
        End Get
        Set
            _Chart = Value
        End Set
    End Property
    Private _Suname As String
    Public Property Suname() As String
        Get
            Return _Suname
        End Get
        Set
            _Suname = Value
        End Set
    End Property
    Private _Sex As String
    Public Property Sex() As String
        Get
            Return _Sex
        End Get
        Set
            _Sex = Value
        End Set
    End Property
    ''' <summary>
    ''' Age is an Integer, so an unset value reads as 0 and cannot be told apart from a stored 0;
    ''' the same holds for Adlscore.
    ''' </summary>
    Private _Age As Integer
    Public Property Age() As Integer
        Get
            Return _Age
        End Get
        Set
            _Age = Value
        End Set
    End Property
    Private _Yuhyung As String
    Public Property Yuhyung() As String
        Get
            Return _Yuhyung
        End Get
        Set
            _Yuhyung = Value
        End Set
    End Property
    Private _Yuhyungname As String
    Public Property Yuhyungname() As String
        Get
            Return _Yuhyungname
        End Get
        Set
            _Yuhyungname = Value
        End Set
    End Property
    Private _Jongbl As String
    Public Property Jongbl() As String
        Get
            Return _Jongbl
        End Get
        Set
            _Jongbl = Value
        End Set
    End Property
    Private _Jongblname As String
    Public Property Jongblname() As String
        Get
            Return _Jongblname
        End Get
        Set
            _Jongblname = Value
        End Set
    End Property
    Private _Kwamok As String
    Public Property Kwamok() As String
        Get
            Return _Kwamok
        End Get
        Set
            _Kwamok = Value
        End Set
    End Property
    Private _Kwamokname As String
    Public Property Kwamokname() As String
        Get
            Return _Kwamokname
        End Get
        Set
            _Kwamokname = Value
        End Set
    End Property
    Private _Jinchal As String
    Public Property Jinchal() As String
        Get
            Return _Jinchal
        End Get
        Set
            _Jinchal = Value
        End Set
    End Property
    Private _Doctorname As String
    Public Property Doctorname() As String
        Get
            Return _Doctorname
        End Get
        Set
            _Doctorname = Value
        End Set
    End Property
    Private _Dong As String
    Public Property Dong() As String
        Get
            Return _Dong
        End Get
        Set
            _Dong = Value
        End Set
    End Property
    Private _Sil As String
    Public Property Sil() As String
        Get
            Return _Sil
        End Get
        Set
            _Sil = Value
        End Set
    End Property
    ''' <summary>
    ''' Ibymd, like Startymd and Ymd below, is stored as text, so any ordering or range check on it
    ''' is a string comparison unless the consumer parses it.
    ''' </summary>
    Private _Ibymd As String
    Public Property Ibymd() As String
        Get
            Return _Ibymd
        End Get
        Set
            _Ibymd = Value
        End Set
    End Property
    Private _Gubun As String
    Public Property Gubun() As String
        Get
            Return _Gubun
        End Get
        Set
            _Gubun = Value
        End Set
    End Property
    Private _Startymd As String
    Public Property Startymd() As String
        Get
            Return _Startymd
        End Get
        Set
            _Startymd = Value
        End Set
    End Property
    Private _Jumin As String
    Public Property Jumin() As String
        Get
            Return _Jumin
        End Get
        Set
            _Jumin = Value
        End Set
    End Property
    Private _Saup As String
    Public Property Saup() As String
        Get
            Return _Saup
        End Get
        Set
            _Saup = Value
        End Set
    End Property
    Private _Ykiho As String
    Public Property Ykiho() As String
        Get
            Return _Ykiho
        End Get
        Set
            _Ykiho = Value
        End Set
    End Property
    ''' <summary>
    ''' Ymd is a separate field from Ym, and nothing keeps the two in step.
    ''' </summary>
    Private _Ymd As String
    Public Property Ymd() As String
        Get
            Return _Ymd
        End Get
        Set
            _Ymd = Value
        End Set
    End Property
    Private _Sugacode As String
    Public Property Sugacode() As String
        Get
            Return _Sugacode
        End Get
        Set
            _Sugacode = Value
        End Set
    End Property
    Private _Suganame As String
    Public Property Suganame() As String
        Get
            Return _Suganame
        End Get
        Set
            _Suganame = Value
        End Set
    End Property
    ''' <summary>
    ''' Adlscore is stored independently: no code here derives it from the ten text-valued items
    ''' that follow or checks it against them, so keeping them consistent falls to whoever fills the
    ''' record.
    ''' </summary>
    Private _Adlscore As Integer
    Public Property Adlscore() As Integer
        Get
            Return _Adlscore
        End Get
        Set
            _Adlscore = Value
        End Set
    End Property
    ''' <summary>
    ''' The ten String properties from here through 화장실사용하기 accept any text, including Nothing;
    ''' unlike Adlscore they are not numeric, so any arithmetic over them requires parsing the
    ''' stored text first.
    ''' </summary>
    Private _옷벗고입기 As String
    Public Property 옷벗고입기() As String
        Get
            Return _옷벗고입기
        End Get
        Set
            _옷벗고입기 = Value
        End Set
    End Property
    Private _세수하기 As String
    Public Property 세수하기() As String
        Get
            Return _세수하기
        End Get
        Set
            _세수하기 = Value
        End Set
    End Property
    Private _양치질하기 As String
    Public Property 양치질하기() As String
        Get
            Return _양치질하기
        End Get
        Set
            _양치질하기 = Value
        End Set
    End Property
    Private _목욕하기 As String
    Public Property 목욕하기() As String
        Get
            Return _목욕하기
        End Get
        Set
            _목욕하기 = Value
        End Set
    End Property
    Private _식사하기 As String
    Public Property 식사하기() As String
        Get
            Return _식사하기
        End Get
        Set
            _식사하기 = Value
        End Set
    End Property
    Private _체위변경 As String
    Public Property 체위변경() As String
        Get
            Return _체위변경
        End Get
        Set
            _체위변경 = Value
        End Set
    End Property
    Private _일어나앉기 As String
    Public Property 일어나앉기() As String
        Get
            Return _일어나앉기
        End Get
        Set
            _일어나앉기 = Value
        End Set
    End Property
    Private _옮겨앉기 As String
    Public Property 옮겨앉기() As String
        Get
            Return _옮겨앉기
        End Get
        Set
            _옮겨앉기 = Value
        End Set
    End Property
    Private _방밖으로나오기 As String
    Public Property 방밖으로나오기() As String
        Get
            Return _방밖으로나오기
        End Get
        Set
            _방밖으로나오기 = Value
        End Set
    End Property
    Private _화장실사용하기 As String
    Public Property 화장실사용하기() As String
        Get
            Return _화장실사용하기
        End Get
        Set
            _화장실사용하기 = Value
        End Set
    End Property
    ''' <summary>
    ''' The six properties from here to the end are Boolean, so an instance built with the empty
    ''' constructor reports all of them as False rather than as unknown.
    ''' </summary>
    Private _탈수 As Boolean
    Public Property 탈수() As Boolean
        Get
            Return _탈수
        End Get
        Set
            _탈수 = Value
        End Set
    End Property
    Private _구토 As Boolean
    Public Property 구토() As Boolean
        Get
            Return _구토
        End Get
        Set
            _구토 = Value
        End Set
    End Property
    Private _체중감소 As Boolean
    Public Property 체중감소() As Boolean
        Get
            Return _체중감소
        End Get
        Set
            _체중감소 = Value
        End Set
    End Property
    Private _정맥영양 As Boolean
    Public Property 정맥영양() As Boolean
        Get
            Return _정맥영양
        End Get
        Set
            _정맥영양 = Value
        End Set
    End Property
    Private _경관영양 As Boolean
    Public Property 경관영양() As Boolean
        Get
            Return _경관영양
        End Get
        Set
            _경관영양 = Value
        End Set
    End Property
    Private _방광훈련 As Boolean
    Public Property 방광훈련() As Boolean
        Get
            Return _방광훈련
        End Get
        Set
            _방광훈련 = Value
        End Set
    End Property
End Class
