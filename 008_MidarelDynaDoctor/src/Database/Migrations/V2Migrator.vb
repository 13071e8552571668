' Version 2 step, run after version 1 through the base class chain: creates the IndoorCapacity and
' OutdoorCapacity tables, then sets user_version to 2. Both creations expect their tables to be
' absent.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class V2Migrator
    Inherits AbstractMigrator

    Private Const UserVersion As Integer = 2

    Public Sub New(baseMigrator As AbstractMigrator)
        MyBase.New(baseMigrator)
    End Sub

    Protected Overrides Sub UpCore(baseAccess As SQLiteAccess, trn As Dao.SQLite.DbTransaction)
        Dim migrator As DbMigration

        ' Table
        migrator = New AddIndoorCapacityTable(baseAccess, trn)
        migrator.Up()
        migrator = New AddOutdoorCapacityTable(baseAccess, trn)
        migrator.Up()

        ' user_version
        Dim updater As New UserVersionUpdater(baseAccess, trn)
        updater.Up(UserVersion)
    End Sub

End Class
End Namespace
