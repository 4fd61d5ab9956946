' Starts the consultation module. When the consultDB setting is switched on, it grants read
' access, makes sure the module's tables exist and then shows the main form. Nothing happens when
' the setting is off.
Imports pelnodexModCommon
Imports pelnodexVarSetup

Public Class Main
    Private mainForm As FrmMain

    Public Sub New()

    End Sub

    Public Sub Initialize()
        If modCommon.BaseListR.consultDB.사용 Then
            ' A grant on the database wildcard also covers tables created afterwards, so running
            ' it before CreateTables still reaches them.
            SetGrant()

            CreateTables()

            ' A single form instance is kept. Repeated Initialize calls show the existing window,
            ' and a new one is built only on the first call or after the old one was closed and
            ' disposed.
            If mainForm Is Nothing OrElse mainForm.IsDisposed Then
                mainForm = New FrmMain()
            End If
            mainForm.Show()
        End If

    End Sub

    Private Sub CreateTables()
        Dim dbname = consultDatabase
        ' Each record names one table of the module's database, and the whole list is handed to
        ' TableCreate in a single call.
        Dim tblCreates As New List(Of clsVarSetup.CreateTableRecord)

        tblCreates.AddRange({
                            New clsVarSetup.CreateTableRecord(dbname, "update_tracking", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "patient", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "prescription", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "byungsil", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "specific_patient", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "inpatient_ycount", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "inpatient_list", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "ldrg_analysis", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "baseinfo", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "ptschedule", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "wejin", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "chung_act", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "in_out_list", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "snb", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "ys_stat", dbname),
                            New clsVarSetup.CreateTableRecord(dbname, "snb_stat", dbname)
                            })
        modCommon.TableCreate(modCommon.myCon, tblCreates)
    End Sub

    Private Sub SetGrant()
        Dim dbName = consultDatabase
        Dim user = "consultuser"
        ' The password is the CONSULTDB_PASSWORD setting, with the built-in one as its default.
        Dim pw = MySql.Data.MySqlClient.MySqlHelper.EscapeString(If(Environment.GetEnvironmentVariable("CONSULTDB_PASSWORD"), "YOUR_DB_PASSWORD"))

        ' MySQL treats 'localhost' and '%' as separate accounts, so both get the grant. The user
        ' reads only: it cannot pass select on.
        Dim sqls = String.Format(vbCrLf & "GRANT select ON {0}.* TO '{1}'@'localhost' IDENTIFIED BY '{2}'; " & vbCrLf & "GRANT select ON {3}.* TO '{4}'@'%' IDENTIFIED BY '{5}';", dbName, user, pw, dbName, user, pw)

        ' Both GRANT statements go in one string and run in a single My_EXECUTE call, with "mysql"
        ' as its last argument.
        modCommon.My_EXECUTE(modCommon.myCon, sqls, "mysql")
    End Sub
End Class
