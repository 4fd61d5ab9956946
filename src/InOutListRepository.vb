Imports ConvenientLib
Imports pelnodexModCommon.modCommon
Imports Dapper
Imports MySql.Data.MySqlClient

''' <summary>
''' in_out_list table
''' </summary>
Public Class InOutListRepository
    Inherits RepositoryBase

    Public Shared Sub DeleteAll()
        Execute("DELETE FROM in_out_list")
    End Sub

    Public Shared Sub SaveAll(ioList As IEnumerable(Of InOutListModel))

        If ioList Is Nothing OrElse Not ioList.Any Then Return

        myCon.ChangeDatabase(DB)
        myCon.Execute("
INSERT INTO in_out_list(
  io_chart, io_suname, io_sex, io_age, io_yuhyung, io_yuhyungname,
  io_jongbl, io_jongblname, io_jinchal, io_doctorname, io_kwamok,
  io_kwamokname, io_dong, io_sil, io_fymd, io_ibymd,
  io_teymd, io_ibterm
) VALUES (
  @chart, @suname, @sex, @age, @yuhyung, @yuhyungname,
  @jongbl, @jongblname, @jinchal, @doctorname, @kwamok,
  @kwamokname, @dong, @sil, @fymd, @ibymd,
  @teymd, @ibterm
) ", param:=ioList)
    End Sub
End Class
