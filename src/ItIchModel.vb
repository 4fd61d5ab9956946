Imports ConvenientLib
Public Class ItIchModel

    Public Property Saup As String
    Public Property Chart As String
    Public Property Suname As String
    Public Property Sex As String
    Public Property Ibymd As String
    Public Property Teymd As String
    Public Property Fymd As String
    Public Property Birthday As String
    Public Property Yuhyung As String
    Public Property Kwamok As String
    Public Property StartYmd As String
    Public Property EndYmd As String
    Public Property Etc2 As String
    Public Property Etc9 As String
    Public Property Etc12 As String

    Public ReadOnly Property Jongbl As String
        Get
            Return Etc2
        End Get
    End Property

    Public ReadOnly Property Gongsang As String
        Get
            Return Etc12
        End Get
    End Property

    Public Sub New()
    End Sub

    Public Sub New(dr As IDataReader)
        ConvenientLib.Common.Sqls.DataReaderEx.SetProperties(Of ItIchModel)(Me, dr)
    End Sub
End Class
