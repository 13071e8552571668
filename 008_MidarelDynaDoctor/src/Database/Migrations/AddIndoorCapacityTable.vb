' Creates the IndoorCapacity table with four integer columns and a composite primary key of
' ReportNo, Kind and Rank, so one Quantity is stored per report, kind and rank; the table must not
' already exist.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class AddIndoorCapacityTable
    Inherits DbMigration

    Public Sub New(baseAccess As SQLiteAccess, transaction As Dao.SQLite.DbTransaction)
        MyBase.New(baseAccess, transaction)
    End Sub

    Public Overrides Sub Up()
        Dim columns As New Dictionary(Of String, String) From
            {
                {"ReportNo", "INTEGER"},
                {"Kind", "INTEGER"},
                {"Rank", "INTEGER"},
                {"Quantity", "INTEGER"}
            }

        Me.CreateTable("IndoorCapacity", columns,
            {"ReportNo", "Kind", "Rank"}
        )
    End Sub
End Class
End Namespace
