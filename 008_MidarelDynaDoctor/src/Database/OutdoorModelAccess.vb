' Maps rows of the OutdoorModel table to OutdoorModel entities and back, with one row per unit of
' a report, keyed by ReportNo and UnitNo. Every command is created by the shared SQLiteAccess
' passed to the constructor. Lookups run without a transaction, while Insert, Update and Delete
' take the caller's transaction. Regist chooses Insert or Update by first asking Exists about the
' same key pair. GetCollection turns each result row into an entity through Read.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports Midarel.DynaDoctor.Table

Namespace Database
    Public Class OutdoorModelAccess
        Implements IReader(Of OutdoorModel)

        ''' <summary>
        ''' Connection helper supplied at construction; every command in this class is created from
        ''' it, and nothing here replaces it.
        ''' </summary>
        Private _baseAccess As SQLiteAccess

        Public Sub New(baseAccess As SQLiteAccess)
            _baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' Returns True when at least one row has both the given ReportNo and UnitNo; the matching
        ''' rows are loaded into a DataTable only so they can be counted.
        ''' </summary>
        Public Function Exists(reportNo As Integer, unitNo As Integer) As Boolean
            Dim exst As Boolean

            Using cmd = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    OutdoorModel")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND UnitNo = ?")
                sql.AppendLine(";")

                ' Placeholders are positional, so the parameters must be added in the same order
                ' as the ? marks: ReportNo, then UnitNo.
                cmd.CommandText = sql.ToString()
                cmd.AddParameter(reportNo)
                cmd.AddParameter(unitNo)
                exst = _baseAccess.GetDataTable(cmd).Rows.Count > 0
            End Using

            Return exst
        End Function

        ''' <summary>
        ''' Returns every unit of one report ordered by UnitNo, since ReportNo is fixed by the
        ''' filter; a report with no rows yields an empty collection rather than Nothing.
        ''' </summary>
        Public Function GetCollection(reportNo As Integer) As IEnumerable(Of OutdoorModel)
            Dim collection As New OutdoorModelCollection

            Using cmd = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    OutdoorModel")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("ORDER BY")
                sql.AppendLine("    ReportNo, UnitNo")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(reportNo)
                ' Read maps whatever row the reader is currently on, so it is only called after
                ' reader.Read has returned True.
                Using reader = New DataReader(cmd.ExecuteReader())
                    While reader.Read
                        collection.Add(Read(reader))
                    End While
                End Using
            End Using

            Return collection

        End Function

        ''' <summary>
        ''' Writes one new row and returns the affected-row count from ExecuteNonQuery.
        ''' </summary>
        Public Function Insert(trn As SQLite.DbTransaction, entity As OutdoorModel) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    OutdoorModel")
                ' VALUES names no columns, so the six parameters fill the table's columns by
                ' position, and the order below must match the table's column order.
                sql.AppendLine("VALUES(")
                sql.AppendLine("    ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine(");")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(entity.ReportNo)
                cmd.AddParameter(entity.UnitNo)
                cmd.AddParameter(entity.ModelName)
                cmd.AddParameter(entity.SerialNo)
                cmd.AddParameter(entity.Horsepower)
                cmd.AddParameter(entity.GroupNo)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret
        End Function

        ''' <summary>
        ''' Overwrites the four non-key fields of the row matching the entity's ReportNo and UnitNo;
        ''' it returns 0 when no such row exists.
        ''' </summary>
        Public Function Update(trn As SQLite.DbTransaction, entity As OutdoorModel) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("UPDATE")
                sql.AppendLine("    OutdoorModel")
                sql.AppendLine("SET")
                sql.AppendLine("    ModelName = ?")
                sql.AppendLine("  , SerialNo = ?")
                sql.AppendLine("  , Horsepower = ?")
                sql.AppendLine("  , GroupNo = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND UnitNo = ?")
                sql.AppendLine(";")

                ' The SET placeholders come first in the text, so the two key values are added
                ' last; swapping them would write keys into data columns.
                cmd.CommandText = sql.ToString()
                cmd.AddParameter(entity.ModelName)
                cmd.AddParameter(entity.SerialNo)
                cmd.AddParameter(entity.Horsepower)
                cmd.AddParameter(entity.GroupNo)
                cmd.AddParameter(entity.ReportNo)
                cmd.AddParameter(entity.UnitNo)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret
        End Function

        ''' <summary>
        ''' Removes every unit row of the report in one statement and returns how many went, e.g. 3
        ''' for a report holding units 1 to 3, or 0 for none.
        ''' </summary>
        Public Function Delete(trn As SQLite.DbTransaction, reportNo As Integer) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    OutdoorModel")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(reportNo)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret
        End Function

        ''' <summary>
        ''' Upsert by key: a new (ReportNo, UnitNo) pair is inserted, an existing one is updated,
        ''' and that call's row count is returned. The Exists check runs on a command not bound to
        ''' trn.
        ''' </summary>
        Public Function Regist(trn As SQLite.DbTransaction, entity As OutdoorModel) As Integer
            If Not Exists(entity.ReportNo, entity.UnitNo) Then
                Return Insert(trn, entity)
            Else
                Return Update(trn, entity)
            End If
        End Function

        ''' <summary>
        ''' Builds an entity from the current row by column name, so a renamed column fails here;
        ''' Horsepower is read as a Double, and the other fields as Int32 or String.
        ''' </summary>
        Public Function Read(reader As DataReader) As OutdoorModel Implements IReader(Of OutdoorModel).Read
            Dim entity As New OutdoorModel()
            entity.ReportNo = reader.GetInt32("ReportNo")
            entity.UnitNo = reader.GetInt32("UnitNo")
            entity.ModelName = reader.GetString("ModelName")
            entity.SerialNo = reader.GetString("SerialNo")
            entity.Horsepower = reader.GetDouble("Horsepower")
            entity.GroupNo = reader.GetInt32("GroupNo")
            Return entity
        End Function
    End Class
End Namespace
