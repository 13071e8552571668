' Adds an integer PowerUnit column to Report, doing nothing when the column already exists; no
' default value is given.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class AddReportPowerUnit
    Inherits DbMigration

    Public Sub New(baseAccess As SQLiteAccess, transaction As Dao.SQLite.DbTransaction)
        MyBase.New(baseAccess, transaction)
    End Sub

    Public Overrides Sub Up()
        AlterColumn("Report", "PowerUnit", "INTEGER")
    End Sub
End Class
End Namespace
