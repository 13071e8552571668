Imports VALRIVIA.Framework

Namespace Database.Migrations
''' <summary>
''' Adds an integer GroupNo column to the OutdoorModel table; Up uses nothing beyond the access
''' object and transaction given to the constructor.
''' </summary>
Public Class AddOutdoorModelGroupNo
    Inherits DbMigration

    Public Sub New(baseAccess As SQLiteAccess, transaction As Dao.SQLite.DbTransaction)
        MyBase.New(baseAccess, transaction)
    End Sub

    Public Overrides Sub Up()
        ' Existing OutdoorModel rows get GroupNo 0.
        AlterColumn("OutdoorModel", "GroupNo", "INTEGER", "0")
    End Sub
End Class
End Namespace
