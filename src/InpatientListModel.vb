' Describes one inpatient list row that can be created empty or filled from a data reader through
' SetProperties. Its ToString override turns the row into readable name: value pairs.
Imports ConvenientLib.Common.Sqls
Imports ConvenientLib.Common.Sqls.DataReaderEx

Public Class InpatientListModel

    Public Property Auto As Long
    Public Property Saup As String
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
    Public Property Dong As String
    Public Property Sil As String
    Public Property Fymd As String
    Public Property Ibymd As String
    Public Property Teymd As String
    Public Property Ibdays As Integer
    Public Property Psydays As Integer
    Public Property Ibtotdays As Integer
    Public Property Psytotdays As Integer
    ''' <summary>
    ''' Leaves every property at its default (Nothing for strings, zero for numbers) so callers can
    ''' assign fields one by one.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Hands this instance and the reader to SetProperties from DataReaderEx.
    ''' </summary>
    Public Sub New(dr As IDataReader)
        SetProperties(Me, dr)
    End Sub

    ''' <summary>
    ''' Covers every property except Auto, with Dong placed right after Chart; a Nothing string
    ''' shows up as empty text after its label.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return $"chart: {Chart}, dong: {Dong}, saup: {Saup}, suname: {Suname}, sex: {Sex}, age: {Age}, yuhyung: {Yuhyung}, yuhyungname: {Yuhyungname}, jongbl: {Jongbl}, jongblname: {Jongblname}, jinchal: {Jinchal}, doctorname: {Doctorname}, sil: {Sil}, fymd: {Fymd}, ibymd: {Ibymd}, teymd: {Teymd}, ibdays: {Ibdays}, psydays: {Psydays}, ibtotdays: {Ibtotdays}, psytotdays: {Psytotdays}"
    End Function


End Class
