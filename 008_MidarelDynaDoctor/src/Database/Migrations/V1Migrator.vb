' Version 1 step: adds PowerUnit and WeightUnit columns to Report, creates the IndoorRefrigerant
' table, then sets user_version to 1. Stamping comes last, so a failure in an earlier step throws
' before the version is written.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class V1Migrator
    Inherits AbstractMigrator

    Private Const UserVersion As Integer = 1

    Public Sub New(baseMigrator As AbstractMigrator)
        MyBase.New(baseMigrator)
    End Sub

    Protected Overrides Sub UpCore(baseAccess As SQLiteAccess, trn As Dao.SQLite.DbTransaction)
        Dim migrator As DbMigration

        ' Report
        migrator = New AddReportPowerUnit(baseAccess, trn)
        migrator.Up()
        migrator = New AddReportWeightUnit(baseAccess, trn)
        migrator.Up()

        ' Table
        migrator = New AddIndoorRefrigerantTable(baseAccess, trn)
        migrator.Up()

        ' user_version
        Dim updater As New UserVersionUpdater(baseAccess, trn)
        updater.Up(UserVersion)
    End Sub

End Class
End Namespace
