' Stand-in for the host program's cspModCommon library, not the host's own code: the same common
' module and lookups as pelnodexModCommon under the names the plug-in's files use, plus clsIt,
' CsConvert and CsXML.
Imports Dapper
Imports MySql.Data.MySqlClient

Namespace cspModCommon

    Public Structure WjModel
        Public chart As String
        Public suname As String
        Public sex As String
        Public birthday As String
        Public jumin As String
    End Structure

    Public Structure DoctorModel
        Public code As String
        Public name As String
        Public kwamok As String
    End Structure

    Public Structure BshModel
        Public chart As String
        Public ibymd As String
        Public ymd As String
        Public jinchal As String
        Public bscode As String
    End Structure

    Public Class DoctorData : Inherits pelnodexModCommon.DoctorData : End Class
    Public Class KtData : Inherits pelnodexModCommon.KtData : End Class
    Public Class WjData : Inherits pelnodexModCommon.WjData : End Class
    Public Class BshData : Inherits pelnodexModCommon.BshData : End Class

    Public Module modCommon
        Public Property myCon As MySqlConnection
            Get
                Return pelnodexModCommon.modCommon.myCon
            End Get
            Set(value As MySqlConnection)
                pelnodexModCommon.modCommon.myCon = value
            End Set
        End Property

        Public Property BasePath As String
            Get
                Return pelnodexModCommon.modCommon.BasePath
            End Get
            Set(value As String)
                pelnodexModCommon.modCommon.BasePath = value
            End Set
        End Property

        Public ReadOnly Property WSREC As pelnodexModCommon.WsRecord
            Get
                Return pelnodexModCommon.modCommon.WSREC
            End Get
        End Property

        Public ReadOnly Property WKSREC As cspVarSetup.clsVarSetup.KwaSuRec()
            Get
                Return pelnodexModCommon.modCommon.WKSREC
            End Get
        End Property

        Public Sub DbConLoad(open As Boolean)
            pelnodexModCommon.modCommon.DbConLoad(open)
        End Sub

        Public Function My_SELECT(con As MySqlConnection, sql As String, db As String) As DataTable
            Return pelnodexModCommon.modCommon.My_SELECT(con, sql, db)
        End Function

        Public Sub My_EXECUTE(con As MySqlConnection, sql As String, db As String)
            pelnodexModCommon.modCommon.My_EXECUTE(con, sql, db)
        End Sub

        Public Function MyReader(con As MySqlConnection, sql As String, db As String) As MySqlDataReader
            Return pelnodexModCommon.modCommon.MyReader(con, sql, db)
        End Function

        Public Function MyQuery(Of T As New)(con As MySqlConnection, sql As String, db As String) As List(Of T)
            Return pelnodexModCommon.modCommon.MyQuery(Of T)(con, sql, db)
        End Function

        Public Function MyQuery(Of T As New)(sql As String, db As String) As List(Of T)
            Return pelnodexModCommon.modCommon.MyQuery(Of T)(sql, db)
        End Function

        Public Function TableExists(db As String, table As String) As Boolean
            Return pelnodexModCommon.modCommon.TableExists(db, table)
        End Function

        Public Function AgeCalculate2(ymd As String, birthday As String) As Integer
            Return pelnodexModCommon.modCommon.AgeCalculate2(ymd, birthday)
        End Function

        Public Function CodeMyungSeek(kind As String, code As String, Optional withCode As Boolean = False,
                                      Optional defaultName As String = "", Optional unused As Boolean = False) As String
            Return pelnodexModCommon.modCommon.CodeMyungSeek(kind, code, withCode, defaultName, unused)
        End Function

        Public Function yuhyungCategorySeek(yuhyung As String, jongbl As String, gongsang As String) As String
            Return pelnodexModCommon.modCommon.yuhyungCategorySeek(yuhyung, jongbl, gongsang)
        End Function

        Public Function GetHanbangBySaup(saup As String) As Boolean
            Return pelnodexModCommon.modCommon.GetHanbangBySaup(saup)
        End Function

        Public Function [get](Of T As {cspVarSetup.clsVarSetup.KwaSuRec, New})(records As T(), index As Integer) As T
            Return pelnodexModCommon.modCommon.get(Of T)(records, index)
        End Function
    End Module

    Public Class clsIt
        ''' <summary>
        ''' One admission (it) joined with its care period (ich); fields stay "" when not selected.
        ''' </summary>
        Public Structure Itch
            Public saup As String
            Public chart As String
            Public ibymd As String
            Public fymd As String
            Public startymd As String
            Public yuhyung As String
            Public jongbl As String
            Public gongsang As String
            Public kwamok As String
            Public jinchal As String
        End Structure

        ''' <summary>
        ''' The care period of chart that covers ymd, with the given columns, narrowed by the extra
        ''' where text (its values bound from param).
        ''' </summary>
        Public Shared Function GetIbwonData(chart As String, ymd As String, fields As String,
                                            Optional where As String = "", Optional param As Object = Nothing) As Itch
            Dim p As New DynamicParameters(param)
            p.Add("chart", chart)
            p.Add("ymd", ymd)
            myCon.ChangeDatabase(WSREC.DBDir)
            Dim dt As New DataTable
            Using dr = myCon.ExecuteReader($"SELECT {fields} FROM it INNER JOIN ich ON it_auto = ch_itauto " &
                                           $"WHERE it_chart = @chart AND ch_startymd <= @ymd AND (ch_gubun = '0' OR ch_endymd >= @ymd) {where} " &
                                           "ORDER BY ch_startymd DESC LIMIT 1", p)
                dt.Load(dr)
            End Using
            Dim row = dt.Rows.Cast(Of DataRow).FirstOrDefault()
            Dim col = Function(name As String) If(row IsNot Nothing AndAlso dt.Columns.Contains(name), Trim(row(name) & ""), "")
            Return New Itch With {
                .saup = col("ch_saup"), .chart = chart, .ibymd = col("it_ibymd"), .fymd = col("it_fymd"),
                .startymd = col("ch_startymd"), .yuhyung = col("ch_yuhyung"), .jongbl = col("ch_etc2"),
                .gongsang = col("ch_etc12"), .kwamok = col("ch_kwamok"), .jinchal = col("ch_jinchal")}
        End Function
    End Class

    Public Module CsConvert
        ''' <summary>
        ''' A table with one column per public field of T and one row per item.
        ''' </summary>
        Public Function StructToDataTable(Of T)(items As IEnumerable(Of T)) As DataTable
            Dim fields = GetType(T).GetFields()
            Dim dt As New DataTable(GetType(T).Name)
            For Each f In fields
                dt.Columns.Add(f.Name, If(Nullable.GetUnderlyingType(f.FieldType), f.FieldType))
            Next
            For Each item In items
                dt.Rows.Add(fields.Select(Function(f) If(f.GetValue(item), DBNull.Value)).ToArray())
            Next
            Return dt
        End Function
    End Module

    Public Module CsXML
        Public Function DataTableToXmlString(dt As DataTable, tableName As String, mode As XmlWriteMode) As String
            dt.TableName = tableName
            Using writer As New IO.StringWriter
                dt.WriteXml(writer, mode)
                Return writer.ToString()
            End Using
        End Function
    End Module
End Namespace
