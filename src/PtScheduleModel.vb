''' <summary>
''' Holds one record as a mutable set of properties with no constructor logic, no validation and no
''' ToString override, so it is filled only through its setters or object initializers and read back
''' the same way. Every setter stores its argument unchanged and every getter returns it, so no
''' property depends on another and no call order is required. Several names repeat those in
''' LDrgAnalysisModel, but the classes share no base type, so a change to one is not reflected in
''' the other.
''' </summary>
Public Class PtScheduleModel

    ''' <summary>
    ''' Auto is never assigned in this class; until a caller sets it, it reads 0, which cannot be
    ''' told apart from a stored 0.
    ''' </summary>
    Private _Auto As Long
    Public Property Auto() As Long
        Get
            Return _Auto
        End Get
        Set(ByVal value As Long)
            _Auto = value
        End Set
    End Property

    Private _Ymd As String
    Public Property Ymd() As String
        Get
            Return _Ymd
        End Get
        Set(ByVal value As String)
            _Ymd = value
        End Set
    End Property

    Private _Chart As String
    Public Property Chart() As String
        Get
            Return _Chart
        End Get
        Set(ByVal value As String)
            _Chart = value
        End Set
    End Property

    Private _Suname As String
    Public Property Suname() As String
        Get
            Return _Suname
        End Get
        Set(ByVal value As String)
            _Suname = value
        End Set
    End Property

    Private _Sex As String
    Public Property Sex() As String
        Get
            Return _Sex
        End Get
        Set(ByVal value As String)
            _Sex = value
        End Set
    End Property

    ''' <summary>
    ''' Age is an Integer here while PrescriptionModel keeps age as a String, so copying between
    ''' them needs an explicit conversion; an unset Age reads 0.
    ''' </summary>
    Private _Age As Integer
    Public Property Age() As Integer
        Get
            Return _Age
        End Get
        Set(ByVal value As Integer)
            _Age = value
        End Set
    End Property

    Private _Yuhyung As String
    Public Property Yuhyung() As String
        Get
            Return _Yuhyung
        End Get
        Set(ByVal value As String)
            _Yuhyung = value
        End Set
    End Property

    Private _Yuhyungname As String
    Public Property Yuhyungname() As String
        Get
            Return _Yuhyungname
        End Get
        Set(ByVal value As String)
            _Yuhyungname = value
        End Set
    End Property

    Private _Jongbl As String
    Public Property Jongbl() As String
        Get
            Return _Jongbl
        End Get
        Set(ByVal value As String)
            _Jongbl = value
        End Set
    End Property

    Private _Jongblname As String
    Public Property Jongblname() As String
        Get
            Return _Jongblname
        End Get
        Set(ByVal value As String)
            _Jongblname = value
        End Set
    End Property

    Private _Kwamok As String
    Public Property Kwamok() As String
        Get
            Return _Kwamok
        End Get
        Set(ByVal value As String)
            _Kwamok = value
        End Set
    End Property

    Private _Kwamokname As String
    Public Property Kwamokname() As String
        Get
            Return _Kwamokname
        End Get
        Set(ByVal value As String)
            _Kwamokname = value
        End Set
    End Property

    Private _Jinchal As String
    Public Property Jinchal() As String
        Get
            Return _Jinchal
        End Get
        Set(ByVal value As String)
            _Jinchal = value
        End Set
    End Property

    Private _Doctorname As String
    Public Property Doctorname() As String
        Get
            Return _Doctorname
        End Get
        Set(ByVal value As String)
            _Doctorname = value
        End Set
    End Property

    Private _Dong As String
    Public Property Dong() As String
        Get
            Return _Dong
        End Get
        Set(ByVal value As String)
            _Dong = value
        End Set
    End Property

    Private _Sil As String
    Public Property Sil() As String
        Get
            Return _Sil
        End Get
        Set(ByVal value As String)
            _Sil = value
        End Set
    End Property

    ''' <summary>
    ''' Ibymd, like Ymd, is text, so any ordering or range check on it is a string comparison unless
    ''' the consumer parses it.
    ''' </summary>
    Private _Ibymd As String
    Public Property Ibymd() As String
        Get
            Return _Ibymd
        End Get
        Set(ByVal value As String)
            _Ibymd = value
        End Set
    End Property

    Private _Weibgu As String
    Public Property Weibgu() As String
        Get
            Return _Weibgu
        End Get
        Set(ByVal value As String)
            _Weibgu = value
        End Set
    End Property

    Private _Bunryu As String
    Public Property Bunryu() As String
        Get
            Return _Bunryu
        End Get
        Set(ByVal value As String)
            _Bunryu = value
        End Set
    End Property

    Private _Kind As String
    Public Property Kind() As String
        Get
            Return _Kind
        End Get
        Set(ByVal value As String)
            _Kind = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here parses or compares Stime and Etime, so their format, and whether Etime falls
    ''' after Stime, are whatever the caller stores.
    ''' </summary>
    Private _Stime As String
    Public Property Stime() As String
        Get
            Return _Stime
        End Get
        Set(ByVal value As String)
            _Stime = value
        End Set
    End Property

    Private _Etime As String
    Public Property Etime() As String
        Get
            Return _Etime
        End Get
        Set(ByVal value As String)
            _Etime = value
        End Set
    End Property

    Private _Opername As String
    Public Property Opername() As String
        Get
            Return _Opername
        End Get
        Set(ByVal value As String)
            _Opername = value
        End Set
    End Property

    ''' <summary>
    ''' Gubun and Sayu are independent text fields, and no link between them is enforced.
    ''' </summary>
    Private _Gubun As String
    Public Property Gubun() As String
        Get
            Return _Gubun
        End Get
        Set(ByVal value As String)
            _Gubun = value
        End Set
    End Property

    Private _Sayu As String
    Public Property Sayu() As String
        Get
            Return _Sayu
        End Get
        Set(ByVal value As String)
            _Sayu = value
        End Set
    End Property

    ''' <summary>
    ''' Code and Name are independent fields: setting one neither looks up nor clears the other, so
    ''' a caller who changes Code must also set Name to keep them matched.
    ''' </summary>
    Private _Code As String
    Public Property Code() As String
        Get
            Return _Code
        End Get
        Set(ByVal value As String)
            _Code = value
        End Set
    End Property

    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    ''' <summary>
    ''' Danga is a Double that defaults to 0.0, so sums or products of it follow binary
    ''' floating-point rounding rather than decimal arithmetic.
    ''' </summary>
    Private _Danga As Double
    Public Property Danga() As Double
        Get
            Return _Danga
        End Get
        Set(ByVal value As Double)
            _Danga = value
        End Set
    End Property

End Class
