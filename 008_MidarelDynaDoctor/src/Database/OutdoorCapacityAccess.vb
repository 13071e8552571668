' Reads and writes the single OutdoorCapacity row each report may own, keyed by ReportNo. Every
' statement uses positional ? placeholders bound in AddParameter order, so text and binding order
' must change together. Regist picks Insert or Update through Exists, GetData returns one mapped
' row or Nothing, and Read converts a reader row into an entity. Writes run in the caller's
' transaction; the reads create commands without one.
Imports VALRIVIA.Framework

Namespace Database
    Public Class OutdoorCapacityAccess
        Implements IReader(Of Table.OutdoorCapacity)

        Private _baseAccess As SQLiteAccess

        Public Sub New(baseAccess As SQLiteAccess)
            Me._baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' True when the report already has a row; since ReportNo is the table's only key, at most
        ''' one row can match.
        ''' </summary>
        Public Function Exists(reportNo As Integer) As Boolean
            Using cmd = _baseAccess.CreateCommand()
                Dim sql As New Text.StringBuilder()
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    OutdoorCapacity")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()

                cmd.AddParameter(reportNo)

                Dim sqlite = _baseAccess.GetDataTable(cmd)

                Return sqlite.Rows.Count > 0
            End Using
        End Function

        ''' <summary>
        ''' Returns the report's row mapped by Read, or Nothing when it has none. SingleRow asks for
        ''' at most one row, and the loop returns on its first pass.
        ''' </summary>
        Public Function GetData(reportNo As Integer) As Table.OutdoorCapacity
            Using cmd = _baseAccess.CreateCommand()
                Dim sql As New Text.StringBuilder()
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    OutdoorCapacity")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()

                cmd.AddParameter(reportNo)

                Using reader As New Dao.DataReader(cmd.ExecuteReader(CommandBehavior.SingleRow))
                    While reader.Read()
                        Dim entity = Read(reader)

                        Return entity
                    End While
                End Using
            End Using

            Return Nothing
        End Function

        ''' <summary>
        ''' Inserts one row and returns the affected-row count; the six values are bound in
        ''' column-list order, ReportNo first. A second row for the same ReportNo breaks the primary
        ''' key.
        ''' </summary>
        Public Function Insert(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.OutdoorCapacity) As Integer
            Dim count As Integer = 0
            Using cmd = _baseAccess.CreateCommand(trn)
                Dim sql As New Text.StringBuilder()
                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    OutdoorCapacity(ReportNo, CapacityNo, Kind, IndoorSelectionMode, AddtionalRefrigerantType, AddtionalRefrigerantPower)")
                ' The column list names each target column, so the six values are assigned by name
                ' and do not depend on the table's physical column order.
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
                cmd.AddParameter(entity.CapacityNo)
                cmd.AddParameter(entity.Kind)
                cmd.AddParameter(entity.IndoorSelectionMode)
                cmd.AddParameter(entity.AddtionalRefrigerantType)
                cmd.AddParameter(entity.AddtionalRefrigerantPower)

                count += cmd.ExecuteNonQuery()
            End Using
            Return count
        End Function

        ''' <summary>
        ''' Rewrites all five non-key columns of the report's row; ReportNo is bound last because
        ''' its ? sits in the WHERE clause after the SET list. Returns 0 when the report has no row.
        ''' </summary>
        Public Function Update(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.OutdoorCapacity) As Integer
            Dim count As Integer = 0
            Using cmd = _baseAccess.CreateCommand(trn)
                Dim sql As New Text.StringBuilder()
                sql.AppendLine("UPDATE")
                sql.AppendLine("    OutdoorCapacity")
                sql.AppendLine("SET")
                sql.AppendLine("    CapacityNo = ?")
                sql.AppendLine("  , Kind = ?")
                sql.AppendLine("  , IndoorSelectionMode = ?")
                sql.AppendLine("  , AddtionalRefrigerantType = ?")
                sql.AppendLine("  , AddtionalRefrigerantPower = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()

                cmd.AddParameter(entity.CapacityNo)
                cmd.AddParameter(entity.Kind)
                cmd.AddParameter(entity.IndoorSelectionMode)
                cmd.AddParameter(entity.AddtionalRefrigerantType)
                cmd.AddParameter(entity.AddtionalRefrigerantPower)
                cmd.AddParameter(entity.ReportNo)

                count += cmd.ExecuteNonQuery()
            End Using
            Return count
        End Function

        ''' <summary>
        ''' Removes the report's row and returns 1, or 0 when it had none.
        ''' </summary>
        Public Function Delete(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
            Dim count As Integer = 0
            Using cmd = _baseAccess.CreateCommand(trn)
                Dim sql As New Text.StringBuilder()
                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    OutdoorCapacity")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()

                cmd.AddParameter(reportNo)

                count += cmd.ExecuteNonQuery()
            End Using
            Return count
        End Function

        ''' <summary>
        ''' Upsert: Exists on ReportNo alone picks Insert for a new report and Update otherwise,
        ''' returning that method's affected-row count.
        ''' </summary>
        Public Function Regist(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.OutdoorCapacity) As Integer
            If Exists(entity.ReportNo) = False Then
                Return Insert(trn, entity)
            Else
                Return Update(trn, entity)
            End If
        End Function

        ''' <summary>
        ''' Maps the current row by column name. IndoorSelectionMode is cast to the enum with no
        ''' range check, so any stored integer passes through. AddtionalRefrigerantPower goes
        ''' through its text and Double.Parse, so a stored integer 2 becomes 2.0; a NULL gives empty
        ''' text, which Double.Parse rejects with a FormatException. Rows present when the column
        ''' was added read its 0.0 default.
        ''' </summary>
        Public Function Read(reader As Dao.DataReader) As Table.OutdoorCapacity Implements IReader(Of Table.OutdoorCapacity).Read
            Return New Table.OutdoorCapacity() With
            {
                .ReportNo = reader.GetInt32("ReportNo"),
                .CapacityNo = reader.GetInt32("CapacityNo"),
                .Kind = reader.GetInt32("Kind"),
                .IndoorSelectionMode = CType(reader.GetInt32("IndoorSelectionMode"), Table.IndoorSelectionMode),
                .AddtionalRefrigerantType = reader.GetString("AddtionalRefrigerantType"),
                .AddtionalRefrigerantPower = Double.Parse(reader.GetValue("AddtionalRefrigerantPower").ToString())
            }
        End Function
    End Class
End Namespace
