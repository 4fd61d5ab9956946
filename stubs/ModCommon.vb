' Stand-in for the host program's common module (pelnodexModCommon.modCommon), not the host's own
' code: a real MySQL connection to this machine's MariaDB and the SQL helpers the plug-in calls.
' Settings come from the environment: HOSTDB_SERVER, HOSTDB_PORT, HOSTDB_USER, HOSTDB_PASSWORD,
' HOSTDB_NAME (the host database), HOSTDB_JINRYO and HOSTDB_MIS (prefixes of the per-saup databases).
Imports System.IO
Imports MySql.Data.MySqlClient

Namespace pelnodexModCommon

    Public Class ConsultDBSetting
        Public 사용 As Boolean
        Public DemonConputer As String = Environment.MachineName
    End Class

    Public Class BaseList
        Public consultDB As New ConsultDBSetting
    End Class

    Public Class WsRecord
        Public DBDir As String
        Public JinryoDir As String
        Public MisDir As String
    End Class

    Public Module modCommon
        Public myCon As MySqlConnection
        Public BaseListR As New BaseList
        Public WSREC As New WsRecord
        Public WKSREC As cspVarSetup.clsVarSetup.KwaSuRec() = {}
        Public BasePath As String = AppDomain.CurrentDomain.BaseDirectory

        Private Function Setting(name As String, defaultValue As String) As String
            Dim value = Environment.GetEnvironmentVariable(name)
            Return If(String.IsNullOrEmpty(value), defaultValue, value)
        End Function

        ''' <summary>
        ''' Loads the settings and, when open is True, opens myCon and reads the saup setup.
        ''' </summary>
        Public Sub DbConLoad(open As Boolean)
            WSREC.DBDir = Setting("HOSTDB_NAME", "hostdb")
            WSREC.JinryoDir = Setting("HOSTDB_JINRYO", "jinryo")
            WSREC.MisDir = Setting("HOSTDB_MIS", "mis")
            If Not open Then Return
            If myCon IsNot Nothing Then myCon.Close()
            myCon = New MySqlConnection($"Server={Setting("HOSTDB_SERVER", "localhost")};Port={Setting("HOSTDB_PORT", "3306")};" &
                                        $"User Id={Setting("HOSTDB_USER", "hostuser")};Password={Setting("HOSTDB_PASSWORD", "hostpass")};" &
                                        $"Database={WSREC.DBDir};CharSet=utf8mb4;SslMode=None;AllowPublicKeyRetrieval=True")
            myCon.Open()
            WKSREC = MyQuery(Of cspVarSetup.clsVarSetup.KwaSuRec)("SELECT su_saup, su_ksetup11 FROM setup ORDER BY su_saup", WSREC.DBDir) _
                .ToArray()
        End Sub

        Public Function My_SELECT(con As MySqlConnection, sql As String, db As String) As DataTable
            con.ChangeDatabase(db)
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter(sql, con)
                da.Fill(dt)
            End Using
            Return dt
        End Function

        Public Sub My_EXECUTE(con As MySqlConnection, sql As String, db As String)
            con.ChangeDatabase(db)
            Using cmd As New MySqlCommand(sql, con)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Function MyReader(con As MySqlConnection, sql As String, db As String) As MySqlDataReader
            con.ChangeDatabase(db)
            Using cmd As New MySqlCommand(sql, con)
                Return cmd.ExecuteReader()
            End Using
        End Function

        ''' <summary>
        ''' Runs sql in db and fills one T per row with ConvenientLib's prefix-dropping mapping.
        ''' </summary>
        Public Function MyQuery(Of T As New)(con As MySqlConnection, sql As String, db As String) As List(Of T)
            Dim result As New List(Of T)
            Using dr = MyReader(con, sql, db)
                While dr.Read()
                    Dim item As New T
                    ConvenientLib.Common.Sqls.DataReaderEx.SetProperties(item, dr)
                    result.Add(item)
                End While
            End Using
            Return result
        End Function

        Public Function MyQuery(Of T As New)(sql As String, db As String) As List(Of T)
            Return MyQuery(Of T)(myCon, sql, db)
        End Function

        Public Function TableExists(db As String, table As String) As Boolean
            Using cmd As New MySqlCommand("SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = @db AND table_name = @tbl", myCon)
                cmd.Parameters.AddWithValue("@db", db)
                cmd.Parameters.AddWithValue("@tbl", table)
                Return CInt(cmd.ExecuteScalar()) > 0
            End Using
        End Function

        ''' <summary>
        ''' Creates each missing table from the CREATE statement for it in the schema file named by
        ''' the record (schema & ".sql", beside the program).
        ''' </summary>
        Public Sub TableCreate(con As MySqlConnection, records As List(Of pelnodexVarSetup.clsVarSetup.CreateTableRecord))
            For Each rec In records
                My_EXECUTE(con, $"CREATE DATABASE IF NOT EXISTS `{rec.Database}` CHARACTER SET utf8mb4", "mysql")
                If TableExists(rec.Database, rec.TableName) Then Continue For
                Dim schemaFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, rec.Schema & ".sql")
                Dim statement = File.ReadAllText(schemaFile).Split(";"c).First(
                    Function(s) System.Text.RegularExpressions.Regex.IsMatch(s, $"CREATE TABLE (IF NOT EXISTS )?`?{rec.TableName}`?\s*\(", System.Text.RegularExpressions.RegexOptions.IgnoreCase))
                My_EXECUTE(con, statement, rec.Database)
            Next
        End Sub

        ''' <summary>
        ''' Age in full years at ymd (yyyyMMdd) from birthday (yyyyMMdd), as text such as "45세".
        ''' </summary>
        Public Function AgeCalculate(ymd As String, birthday As String) As String
            Return $"{AgeCalculate2(ymd, birthday)}세"
        End Function

        Public Function AgeCalculate2(ymd As String, birthday As String) As Integer
            Dim d, b As Date
            If Not Date.TryParseExact(ymd, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, d) OrElse
               Not Date.TryParseExact(birthday, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, b) Then Return 0
            Dim age = d.Year - b.Year
            If d.ToString("MMdd") < b.ToString("MMdd") Then age -= 1
            Return age
        End Function

        ''' <summary>
        ''' The name of a code of the given kind (e.g. "유형") from the host's code table, "" if none.
        ''' </summary>
        Public Function CodeMyungSeek(kind As String, code As String, Optional withCode As Boolean = False,
                                      Optional defaultName As String = "", Optional unused As Boolean = False) As String
            Using cmd As New MySqlCommand("SELECT cd_myung FROM code WHERE cd_kind = @kind AND cd_code = @code", myCon)
                myCon.ChangeDatabase(WSREC.DBDir)
                cmd.Parameters.AddWithValue("@kind", kind)
                cmd.Parameters.AddWithValue("@code", code)
                Dim name = cmd.ExecuteScalar()
                If name Is Nothing Then Return defaultName
                Return If(withCode, $"{code} {name}", CStr(name))
            End Using
        End Function

        ''' <summary>
        ''' The insurance class name: the "종별" code name of jongbl, marked when the stay is gongsang.
        ''' </summary>
        Public Function yuhyungCategorySeek(yuhyung As String, jongbl As String, gongsang As String) As String
            Dim name = CodeMyungSeek("종별", jongbl)
            Return If(gongsang = "1", name & "(공상)", name)
        End Function

        Public Function GetHanbangBySaup(saup As String) As Boolean
            Return [get](WKSREC, CInt(Val(saup))).kSetup11 = "Y"
        End Function

        ''' <summary>
        ''' The record of saup number index, or an empty record when there is none.
        ''' </summary>
        Public Function [get](Of T As {cspVarSetup.clsVarSetup.KwaSuRec, New})(records As T(), index As Integer) As T
            Dim found = records.FirstOrDefault(Function(r) CInt(Val(r.Saup)) = index)
            Return If(found, New T)
        End Function
    End Module
End Namespace
