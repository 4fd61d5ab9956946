Imports ConvenientLib
Imports pelnodexModCommon.modCommon
Imports Dapper

Public Class ChungActRepository
    Public Shared Sub DeleteByChasu(chasu As String)
        myCon.ChangeDatabase(consultDatabase)
        myCon.Execute(
            "
DELETE FROM chung_act
WHERE ca_chasu = @chasu", New With {.chasu = chasu})
    End Sub

    Public Shared Sub SaveAll(caList As IEnumerable(Of ChungActModel))
        myCon.ChangeDatabase(consultDatabase)
        myCon.Execute("
INSERT INTO chung_act(
  ca_chasu, ca_saup, ca_chart, ca_suname, ca_sex, ca_age,
  ca_yuhyung, ca_yuhyungname, ca_yscode, ca_ysmyung,
  ca_ycode, ca_toyeo, ca_danga, ca_kumak
) VALUES(
  @chasu, @saup, @chart, @suname, @sex, @age,
  @yuhyung, @yuhyungname, @yscode, @ysmyung,
  @ycode, @toyeo, @danga, @kumak
)", param:=caList)

    End Sub
End Class
