' Stand-in for ADODB (ActiveX Data Objects) over the Jet provider: it hands everything on to SQLite
' through Mono.Data.Sqlite. The "Access database" braneRix.mdb is really a SQLite file.
Imports System.Data.OleDb
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Class Connection
        Friend Sqlite As SqliteConnection

        Public Sub New()
        End Sub

        ' Takes the same Jet connection string as OleDbConnection; a missing file throws.
        Public Sub Open(ByVal connectionString As String)
            Sqlite = JetToSqlite.OpenSqlite(connectionString)
        End Sub

        ' Runs DDL or DML (Jet SQL, translated for SQLite). Nothing is returned.
        Public Function Execute(ByVal sql As String) As Recordset
            Using cmd As SqliteCommand = Sqlite.CreateCommand()
                cmd.CommandText = JetToSqlite.TranslateSql(sql)
                cmd.ExecuteNonQuery()
            End Using
            Return Nothing
        End Function

        Public Sub Close()
            If Sqlite IsNot Nothing Then
                Sqlite.Close()
                Sqlite = Nothing
            End If
        End Sub
    End Class

    ' Only declared by the app; never used.
    Public Class Recordset
    End Class

End Namespace
