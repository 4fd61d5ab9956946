''' <summary>
''' Holds one claim activity row as plain properties; Danga, Kumak and Toyeo are kept as strings, so
''' any arithmetic on them needs a conversion by the caller.
''' </summary>
Public Class ChungActModel
    Public Property Auto As Long
    Public Property Chasu As String
    Public Property Saup As String
    Public Property Chart As String
    Public Property Suname As String
    Public Property Sex As String
    Public Property Age As Integer
    Public Property Yuhyung As String
    Public Property Yuhyungname As String
    Public Property Yscode As String
    Public Property Ysmyung As String
    Public Property Ycode As String
    Public Property Toyeo As String
    Public Property Danga As String
    Public Property Kumak As String

    Public Sub New()

    End Sub
End Class
