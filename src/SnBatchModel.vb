''' <summary>
''' One billing batch row of the host (snbatch) with its amounts.
''' </summary>
Public Class SnBatchModel
    ''' <summary>
    ''' Ym is the month SnBatchRepository.GetByYm selects on; Ymd and the other dates are kept as
    ''' text.
    ''' </summary>
    Public Property Ym As String
    Public Property Ymd As String
    Public Property Chart As String
    Public Property Suname As String
    Public Property Sex As String
    ''' <summary>
    ''' Age is the only Integer property; Duty, Chamgo, Drgcode, the guardian fields and Addbigup
    ''' are text like the codes.
    ''' </summary>
    Public Property Age As Integer
    Public Property Yuhyung As String
    Public Property Jongbl As String
    Public Property Jinchal As String
    Public Property Bscode As String
    Public Property Ibymd As String
    Public Property Calday As String
    Public Property Fymd As String
    Public Property Lymd As String
    Public Property Kind As String
    ''' <summary>
    ''' Every amount and percentage is a Double, so totals built from them can pick up binary
    ''' rounding.
    ''' </summary>
    Public Property Snkumak As Double
    Public Property Restkumak As Double
    Public Property Engagekumak As Double
    Public Property Addkumak As Double
    Public Property Dckumak As Double
    Public Property Schong As Double
    Public Property Chongkumak As Double
    Public Property Chungkumak As Double
    Public Property Bonkumak As Double
    Public Property Bigupkumak As Double
    Public Property Jangkumak As Double
    Public Property Jiwonkumak As Double
    Public Property Pregkumak As Double
    Public Property Pregbigup As Double
    Public Property Daebulkumak As Double
    Public Property Sangkumak As Double
    Public Property All100 As Double
    Public Property Chong As Double
    Public Property Duty As String
    Public Property Chamgo As String
    Public Property Drgcode As String
    Public Property Guardianname As String
    Public Property Guardiantel As String
    Public Property Guardianname2 As String
    Public Property Guardiantel2 As String
    Public Property Baseengagekumak As Double
    Public Property Baseengagedaykumak As Double
    Public Property Addbigup As String
    Public Property Dcper As Double
    Public Property Dcbigupper As Double
    Public Property Exceptionkumak As Double

    ''' <summary>
    ''' Filled from the reader's current row, so the reader must already be positioned by Read, as
    ''' GetByYm does in its loop.
    ''' </summary>
    Public Sub New(dr As IDataReader)
        ConvenientLib.Common.Sqls.DataReaderEx.SetProperties(Me, dr)
    End Sub
End Class
