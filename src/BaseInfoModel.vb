''' <summary>
''' Holds one row of basic patient and admission data as plain settable properties with no behaviour
''' of its own, so the code that loads or saves it decides how each field is filled.
''' </summary>
Public Class BaseInfoModel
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
    Public Property Kwamokname As String
    Public Property Jinchal As String
    Public Property Doctorname As String
    Public Property Dong As String
    Public Property Sil As String
    ''' <summary>
    ''' Ibymd, Ymd and Lastymd are strings rather than Date values, so any parsing, formatting or
    ''' ordering of these dates is left to callers.
    ''' </summary>
    Public Property Ibymd As String
    Public Property Ymd As String
    Public Property Lastymd As String
    Public Property Kind As String
    Public Property Calmethod As String
    Public Property Calday As String
    Public Property Snday As String
    Public Property Monthcost As Double
    Public Property Daycost As Double
    Public Property dcPer As Double
    Public Property dcBigupPer As Double
    Public Property Guardianname As String
    Public Property Guardiantel As String
    Public Property Subguardianname As String
    Public Property Subguardiantel As String
    Public Property Chamgo As String

    Public Sub New()
    End Sub

End Class
