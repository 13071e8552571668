' Writes a number into SQLite's user_version header field within the migration transaction; each
' V-n migrator passes its own number after its schema changes, so the value ends at the last
' version applied.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class UserVersionUpdater
    Private _accessor As SQLiteAccess
    Private _transaction As Dao.SQLite.DbTransaction

    Public Sub New(baseAccess As SQLiteAccess, transaction As Dao.SQLite.DbTransaction)
        Me._accessor = baseAccess
        Me._transaction = transaction
    End Sub

    Public Sub Up(userVersion As Integer)
        Using cmd = _accessor.CreateCommand(_transaction)
            cmd.CommandText = String.Format("PRAGMA user_version = {0};", userVersion)

            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
End Namespace
