Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class MigrationManager
    Public Sub Up()
        Using baseAccess As New SQLiteAccess()
            Dim currentVersion As Integer = 0
            Using cmd = baseAccess.CreateCommand()
                ' SQLite's user_version header integer serves as the schema version; a new
                ' database reports 0.
                cmd.CommandText = "PRAGMA user_version;"
                currentVersion = Convert.ToInt32(cmd.ExecuteScalar())
            End Using

            Dim migrator = MigratorFactory.Create(currentVersion)
            ' A Nothing result means this version has no migrator, so no transaction is opened.
            If migrator IsNot Nothing Then
                Using trn As New Dao.SQLite.DbTransaction(baseAccess.BeginTransaction())
                    migrator.Up(baseAccess, trn)
                    ' An exception in migrator.Up skips this Commit.
                    trn.Commit()

                    Return
                End Using
            End If
        End Using
    End Sub
End Class
End Namespace
