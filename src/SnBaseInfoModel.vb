''' <summary>
''' One contract row of the host's base info (snbaseinfo): dates, billing settings and guardians.
''' </summary>
Public Class SnBaseInfoModel
    Public Property Chart As String
    Public Property Ymd As String
    Public Property Ibymd As String
    Public Property Lastymd As String
    Public Property Kind As String
    Public Property Calmethod As String
    Public Property Calday As String
    Public Property Snday As String
    ''' <summary>
    ''' Contract amounts and percentages are Double; everything else, dates included, is kept as
    ''' text.
    ''' </summary>
    Public Property Engagekumak As Double
    Public Property Engagedaykumak As Double
    Public Property Dcper As Double
    Public Property Dcbigupper As Double
    Public Property Guardianname As String
    Public Property Guardiantel As String
    Public Property Guardianname2 As String
    Public Property Guardiantel2 As String
    Public Property Chamgo As String

    ''' <summary>
    ''' Filled from the reader's current row, so Read must already have returned True, as in
    ''' SnBaseInfoRepository.GetBaseList.
    ''' </summary>
    Public Sub New(dr As IDataReader)
        ConvenientLib.Common.Sqls.DataReaderEx.SetProperties(Me, dr)
    End Sub
End Class
