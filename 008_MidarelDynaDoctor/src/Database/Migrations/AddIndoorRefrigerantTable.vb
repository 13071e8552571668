' Creates the IndoorRefrigerant table of three integer columns keyed by ReportNo and Kind, the
' layout IndoorRefrigerantAccess uses, whose Insert relies on this column order.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class AddIndoorRefrigerantTable
    Inherits DbMigration

    Public Sub New(baseAccess As SQLiteAccess, transaction As Dao.SQLite.DbTransaction)
        MyBase.New(baseAccess, transaction)
    End Sub

    Public Overrides Sub Up()
        Dim columns As New Dictionary(Of String, String) From
            {
                {"ReportNo", "INTEGER"},
                {"Kind", "INTEGER"},
                {"Quantity", "INTEGER"}
            }

        Me.CreateTable("IndoorRefrigerant", columns,
            {"ReportNo", "Kind"}
        )
    End Sub
End Class
End Namespace
