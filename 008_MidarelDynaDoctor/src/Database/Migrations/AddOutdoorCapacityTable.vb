' Creates OutdoorCapacity keyed by ReportNo alone, so each report holds at most one row; other
' columns OutdoorCapacityAccess uses come from later migrations such as
' AddOutdoorCapacityAddtionalRefrigerant.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class AddOutdoorCapacityTable
    Inherits DbMigration

    Public Sub New(baseAccess As SQLiteAccess, transaction As Dao.SQLite.DbTransaction)
        MyBase.New(baseAccess, transaction)
    End Sub

    Public Overrides Sub Up()
        Dim columns As New Dictionary(Of String, String) From
            {
                {"ReportNo", "INTEGER"},
                {"CapacityNo", "INTEGER"}
            }

        Me.CreateTable("OutdoorCapacity", columns,
            {"ReportNo"}
        )
    End Sub
End Class
End Namespace
