''' <summary>
''' Holds a flat record that shares most field names with YsStatModel, but some types are swapped:
''' Inout is String here, while SumToyeo and SumKumak are Integer. It adds Bscode and lacks Auto,
''' Age, Jongbl, Doctorname, Kwamok, Dong, Sil, Fymd and Ibymd.
''' </summary>
Public Class YsStatTempModel

    Property Saup() As String
    Property Chart() As String
    Property Weibgu() As String
    Property Suname() As String
    Property Sex() As String
    Property Yuhyung() As String
    Property Jinchal() As String
    Property Bscode() As String
    Property Skcode() As String
    Property Skmyung() As String
    Property Ymd() As String

    Property Inout() As String
    Property Gu() As String

    Property Hcode() As String
    Property Hcodename() As String
    Property Mcode() As String
    Property Mcodename() As String

    Property Yscode() As String
    Property Ycode() As String
    Property Myung() As String
    Property Danga() As String
    Property SumToyeo() As Integer
    Property SumKumak() As Integer
End Class
