' Version 5 step: applies AddOutdoorModelGroupNo after the earlier versions in the chain have run,
' then writes 5 into user_version within the same transaction.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class V5Migrator
    Inherits AbstractMigrator

    Private Const UserVersion As Integer = 5

    Public Sub New(baseMigrator As AbstractMigrator)
        MyBase.New(baseMigrator)
    End Sub

    Protected Overrides Sub UpCore(baseAccess As SQLiteAccess, trn As Dao.SQLite.DbTransaction)
        Dim migrator As DbMigration

        ' Column
        migrator = New AddOutdoorModelGroupNo(baseAccess, trn)
        migrator.Up()

        ' user_version
        Dim updater As New UserVersionUpdater(baseAccess, trn)
        updater.Up(UserVersion)
    End Sub

End Class
End Namespace
