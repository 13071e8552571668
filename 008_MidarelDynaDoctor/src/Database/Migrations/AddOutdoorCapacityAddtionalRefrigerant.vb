' Adds the AddtionalRefrigerantType text and AddtionalRefrigerantPower real columns to
' OutdoorCapacity when absent; the empty default adds no DEFAULT clause, while power defaults to
' 0.0.
Imports VALRIVIA.Framework

Namespace Database.Migrations
Public Class AddOutdoorCapacityAddtionalRefrigerant
    Inherits DbMigration

    Public Sub New(baseAccess As SQLiteAccess, transaction As Dao.SQLite.DbTransaction)
        MyBase.New(baseAccess, transaction)
    End Sub


    Public Overrides Sub Up()
        AlterColumn("OutdoorCapacity", "AddtionalRefrigerantType", "TEXT", "")
        AlterColumn("OutdoorCapacity", "AddtionalRefrigerantPower", "REAL", "0.0")
    End Sub
End Class
End Namespace
