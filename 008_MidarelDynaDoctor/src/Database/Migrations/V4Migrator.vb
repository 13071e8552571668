' Version 4 step: adds the additional-refrigerant type and power columns to OutdoorCapacity
' through AddOutdoorCapacityAddtionalRefrigerant, then sets user_version to 4 in the same
' transaction.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class V4Migrator
    Inherits AbstractMigrator

    Private Const UserVersion As Integer = 4

    Public Sub New(baseMigrator As AbstractMigrator)
        MyBase.New(baseMigrator)
    End Sub

    Protected Overrides Sub UpCore(baseAccess As SQLiteAccess, trn As Dao.SQLite.DbTransaction)
        Dim migrator As DbMigration

        ' Column
        migrator = New AddOutdoorCapacityAddtionalRefrigerant(baseAccess, trn)
        migrator.Up()

        ' user_version
        Dim updater As New UserVersionUpdater(baseAccess, trn)
        updater.Up(UserVersion)
    End Sub

End Class
End Namespace
