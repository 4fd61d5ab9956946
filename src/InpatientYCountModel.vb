' Holds one row of per-Yuhyung counts (Jaewon, Dayward, Tewon, Ibwon, Except, Sum) for a Saup and
' Ymd.
Imports ConvenientLib.Common.Sqls
Imports ConvenientLib.Common.Sqls.DataReaderEx

Public Class InpatientYCountModel

    Public Property Auto As Long
    Public Property Saup As String
    Public Property Ymd As String
    Public Property Yuhyung As String
    Public Property Yuhyungname As String
    Public Property Jaewon As Integer
    Public Property Dayward As Integer
    Public Property Tewon As Integer
    Public Property Ibwon As Integer
    Public Property Except As Integer
    Public Property Sum As Integer

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Hands this instance and the reader to SetProperties from DataReaderEx.
    ''' </summary>
    Public Sub New(dr As IDataReader)
        SetProperties(Me, dr)
    End Sub

End Class
