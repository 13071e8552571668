Imports VALRIVIA.Framework

Namespace Database.Migrations
''' <summary>
''' Adds an integer IndoorSelectionMode column to the OutdoorCapacity table by passing the table,
''' column, type and default value to the inherited AlterColumn.
''' </summary>
Public Class AddOutdoorCapacityIndoorSelectionModel
    Inherits DbMigration

    Public Sub New(baseAccess As SQLiteAccess, transaction As Dao.SQLite.DbTransaction)
        MyBase.New(baseAccess, transaction)
    End Sub

    Public Overrides Sub Up()
        ' Existing OutdoorCapacity rows get 0, which Read casts to IndoorSelectionMode.
        AlterColumn("OutdoorCapacity", "IndoorSelectionMode", "INTEGER", "0")
    End Sub
End Class
End Namespace
