' Version 6 step: applies AddOutdoorCapacityKind, then stamps user_version 6 once every earlier
' step in the chain has run on the same transaction.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class V6Migrator
    Inherits AbstractMigrator

    Private Const UserVersion As Integer = 6

    Public Sub New(baseMigrator As AbstractMigrator)
        MyBase.New(baseMigrator)
    End Sub

    Protected Overrides Sub UpCore(baseAccess As SQLiteAccess, trn As Dao.SQLite.DbTransaction)
        Dim migrator As DbMigration

        ' Column
        migrator = New AddOutdoorCapacityKind(baseAccess, trn)
        migrator.Up()

        ' user_version
        Dim updater As New UserVersionUpdater(baseAccess, trn)
        updater.Up(UserVersion)
    End Sub

End Class
End Namespace
