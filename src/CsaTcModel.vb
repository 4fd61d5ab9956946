''' <summary>
''' Holds one row of plain values with no behavior; TcToyeo is a Double while TcDanga, TcKumak1,
''' TcSumToyeo and TcSumKumak are Decimal, so arithmetic mixing TcToyeo with them yields Double.
''' </summary>
Public Class CsaTcModel

    Public Property CsaSaup As String
    Public Property CsaWeibgu As String
    Public Property CsaChart As String
    Public Property CsaSuname As String
    Public Property CsaYuhyung As String
    Public Property TcYsCode As String
    Public Property TcMyung As String
    Public Property TcYCode As String
    Public Property TcHCode As String
    Public Property TcMCode As String
    Public Property TcToyeo As Double
    Public Property TcDanga As Decimal
    Public Property TcKumak1 As Decimal
    Public Property TcSumToyeo As Decimal
    Public Property TcSumKumak As Decimal

End Class
