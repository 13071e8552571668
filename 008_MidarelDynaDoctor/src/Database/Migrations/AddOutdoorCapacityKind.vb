Imports VALRIVIA.Framework

Namespace Database.Migrations
''' <summary>
''' Adds an integer Kind column to the OutdoorCapacity table; callers build it with the access
''' object and the transaction it should run in.
''' </summary>
Public Class AddOutdoorCapacityKind
    Inherits DbMigration

    Public Sub New(baseAccess As SQLiteAccess, transaction As Dao.SQLite.DbTransaction)
        MyBase.New(baseAccess, transaction)
    End Sub

    ''' <summary>
    ''' Existing OutdoorCapacity rows get Kind 0.
    ''' </summary>
    Public Overrides Sub Up()
        AlterColumn("OutdoorCapacity", "Kind", "INTEGER", "0")
    End Sub
End Class
End Namespace
