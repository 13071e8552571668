' Chains schema migrators so each one holds the migrator for the version before it. Up first runs
' the whole earlier chain, then this version's UpCore, all on the same connection and transaction,
' so steps apply oldest first.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public MustInherit Class AbstractMigrator
    Private ReadOnly _previousVersionMigrator As AbstractMigrator

    Protected MustOverride Sub UpCore(baseAccess As SQLiteAccess, trn As Dao.SQLite.DbTransaction)

    Protected Sub New(previousVersionMigrator As AbstractMigrator)
        _previousVersionMigrator = previousVersionMigrator
    End Sub

    Public Sub Up(baseAccess As SQLiteAccess, trn As Dao.SQLite.DbTransaction)
        ' 再帰
        If _previousVersionMigrator IsNot Nothing Then
            _previousVersionMigrator.Up(baseAccess, trn)
        End If

        UpCore(baseAccess, trn)
    End Sub
End Class
End Namespace
