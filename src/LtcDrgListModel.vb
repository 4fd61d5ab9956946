''' <summary>
''' One ltcdrglist row (long-term care checklist), filled by MyQuery from the ldl_ columns.
''' </summary>
Public Class LtcDrgListModel
    ''' <summary>
    ''' A plain container with no constructor or logic; every column arrives as a string except Adl
    ''' and the scores from D1 to E3_b.
    ''' </summary>
    Public Property Saup As String
    Public Property Chart As String
    Public Property Suname As String
    Public Property Sex As String
    ''' <summary>
    ''' Nai is text here, while SnBatchModel keeps Age as an Integer.
    ''' </summary>
    Public Property Nai As String
    Public Property Yuhyung As String
    Public Property Jinchal As String
    Public Property Doctorname As String
    Public Property Byungsil As String
    Public Property Ibymd As String
    Public Property Startymd As String
    Public Property Ymd As String
    Public Property Yoyangkiho As String
    Public Property Etc4 As String
    Public Property Etc5 As String
    ''' <summary>
    ''' Integer properties left unset read 0, the same as a real score of 0.
    ''' </summary>
    Public Property Adl As Integer
    Public Property D1 As Integer
    Public Property D2 As Integer
    Public Property D3 As Integer
    Public Property D4 As Integer
    Public Property D5 As Integer
    Public Property D6 As Integer
    Public Property D7 As Integer
    Public Property D8 As Integer
    Public Property D9 As Integer
    Public Property D10 As Integer
    Public Property G1_b As Integer
    Public Property G1_c As Integer
    Public Property H22 As Integer
    Public Property H3_a As Integer
    Public Property H3_b1 As Integer
    Public Property E3_b As Integer
End Class
