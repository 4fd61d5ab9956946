' Holds a working date and the strings derived from it, and picks a database path for a saup.
' SetDate must run before subclasses use ymd, ym, jrTbl or jyTbl.
Imports cspModCommon

Public MustInherit Class ExportControllerBase
    Inherits ControllerBase

    Protected [date] As Date
    Protected ym As String
    Protected ymd As String
    Protected jrTbl As String
    Protected jyTbl As String

    Protected Sub New()
    End Sub

    Public Sub SetDate(ByVal [date] As Date)
        Me.[date] = [date]
        Me.ymd = [date].ToString("yyyyMMdd")
        ' 5 March 2024 gives ymd "20240305", ym "202403", and the tables "jr202403" and
        ' "jy202403".
        Me.ym = Left(Me.ymd, 6)
        Me.jrTbl = $"jr{Me.ym}"
        Me.jyTbl = $"jy{Me.ym}"
    End Sub

    Public Function GetHanbang(ByVal saupIndex As Integer) As Boolean
        GetHanbang = modCommon.[get](Of cspVarSetup.clsVarSetup.KwaSuRec)(modCommon.WKSREC, saupIndex).kSetup11 = "Y"
    End Function

    Public Function GetDatabase(ByVal saup As String) As String
        Dim hanbang As Boolean = GetHanbang(CInt(Val(saup)))

        GetDatabase = GetDatabase(hanbang, saup)
    End Function

    Public Function GetDatabase(ByVal saup As String, ByVal kwamok As String) As String
        ' This is a string comparison, so any kwamok from "80" through "99" picks the MisDir path.
        Dim hanbang As Boolean = kwamok >= "80"

        GetDatabase = GetDatabase(hanbang, saup)
    End Function

    Public Function GetDatabase(ByVal hanbang As Boolean, ByVal saup As String) As String
        ' The chosen directory prefix is joined directly to saup, with no separator added here.
        GetDatabase = If(hanbang, modCommon.WSREC.MisDir, modCommon.WSREC.JinryoDir) & saup
    End Function

End Class
