''' <summary>
''' Holds one list row as a set of plain properties with no constructors or methods; the
''' ymd-suffixed fields are kept as strings, Auto is Long, and Age and Ibterm are Integer.
''' </summary>
Public Class InOutListModel
    Public Property Auto As Long
    Public Property Chart As String
    Public Property Suname As String
    Public Property Sex As String
    Public Property Age As Integer
    Public Property Yuhyung As String
    Public Property Yuhyungname As String
    Public Property Jongbl As String
    Public Property Jongblname As String
    Public Property Jinchal As String
    Public Property Doctorname As String
    Public Property Kwamok As String
    Public Property Kwamokname As String
    Public Property Dong As String
    Public Property Sil As String
    Public Property Fymd As String
    Public Property Ibymd As String
    Public Property Teymd As String
    Public Property Ibterm As Integer
End Class
