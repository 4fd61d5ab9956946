''' <summary>
''' Holds one flat record of auto-implemented properties, with no logic or validation. Auto is Long,
''' and Age and Inout are Integer. Every other field is String, including Danga, Sumtoyeo and
''' Sumkumak, so those amounts arrive as text and callers must convert them before doing arithmetic.
''' </summary>
Public Class YsStatModel

    Property Auto() As Long
    Property Saup() As String
    Property Weibgu() As String
    Property Chart() As String
    Property Suname() As String
    Property Sex() As String
    Property Age() As Integer
    Property Yuhyung() As String
    Property Jongbl() As String
    Property Jongblname() As String
    Property Jinchal() As String
    Property Doctorname() As String
    Property Kwamok() As String
    Property Kwamokname() As String
    Property Dong() As String
    Property Sil() As String
    Property Fymd() As String
    Property Ibymd() As String

    Property Skcode() As String
    Property Skmyung() As String
    Property Ymd() As String
    Property Inout() As Integer
    Property Gu() As String

    Property Hcode() As String
    Property Hcodename() As String
    Property Mcode() As String
    Property Mcodename() As String

    Property Yscode() As String
    Property Ycode() As String
    Property Myung() As String
    Property Danga() As String
    Property Sumtoyeo() As String
    Property Sumkumak() As String
End Class
