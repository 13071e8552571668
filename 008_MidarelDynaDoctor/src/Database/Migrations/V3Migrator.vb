' Version 3 step: runs the AddOutdoorCapacityIndoorSelectionModel column migration on the shared
' transaction, then records user_version 3; earlier versions in the chain have already run by
' then.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class V3Migrator
    Inherits AbstractMigrator

    Private Const UserVersion As Integer = 3

    Public Sub New(baseMigrator As AbstractMigrator)
        MyBase.New(baseMigrator)
    End Sub

    Protected Overrides Sub UpCore(baseAccess As SQLiteAccess, trn As Dao.SQLite.DbTransaction)
        Dim migrator As DbMigration

        ' Column
        migrator = New AddOutdoorCapacityIndoorSelectionModel(baseAccess, trn)
        migrator.Up()

        ' user_version
        Dim updater As New UserVersionUpdater(baseAccess, trn)
        updater.Up(UserVersion)
    End Sub

End Class
End Namespace
