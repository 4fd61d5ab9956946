''' <summary>
''' One bed of the bs table: ward, room and bed.
''' </summary>
Public Class BsModel2
    Public Property Dong As String
    Public Property Sil As String
    Public Property Bed As String

    Public Sub New(dr As IDataReader)
        ConvenientLib.Common.Sqls.DataReaderEx.SetProperties(Me, dr)
    End Sub

    Public ReadOnly Property Bscode As String
        Get
            Return Dong & Sil & Bed
        End Get
    End Property
End Class
