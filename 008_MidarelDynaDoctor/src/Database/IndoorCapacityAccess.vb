' Reads and writes IndoorCapacity rows in SQLite, where each row is identified by ReportNo, Kind
' and Rank and holds a Quantity. Every statement uses positional ? placeholders, so the order of
' AddParameter calls must match the placeholder order in the SQL text. Reads map each row through
' Read, while Insert, Update and Delete run on a command bound to the caller's transaction and
' return affected row counts. Regist picks between Insert and Update based on Exists.
Imports VALRIVIA.Framework.Dao
Imports VALRIVIA.Framework.Dao.SQLite
Imports Midarel.DynaDoctor.Table

Namespace Database

    Public Class IndoorCapacityAccess
        Implements IReader(Of IndoorCapacity)

        ''' <summary>
        ''' Shared SQLite access object that creates commands and runs queries for every method.
        ''' </summary>
        Private _baseAccess As SQLiteAccess

        Public Sub New(baseAccess As SQLiteAccess)
            _baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' Selects the rows matching the full key and returns True if at least one exists. The
        ''' command is created without a transaction.
        ''' </summary>
        Public Function Exists(reportNo As Integer, kind As Integer, rank As Integer) As Boolean
            Using cmd As DbCommand = _baseAccess.CreateCommand()
                Dim sql As New Text.StringBuilder

                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    IndoorCapacity")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND Kind = ?")
                sql.AppendLine("    AND Rank = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString

                cmd.AddParameter(reportNo)
                cmd.AddParameter(kind)
                cmd.AddParameter(rank)

                Dim table = _baseAccess.GetDataTable(cmd)

                Return table.Rows.Count > 0
            End Using
        End Function

        ''' <summary>
        ''' Returns one report's rows sorted by Kind and then Rank. When the report has no rows, the
        ''' collection is empty.
        ''' </summary>
        Public Function GetCollection(reportNo As Integer) As IEnumerable(Of IndoorCapacity)

            Dim collection As New IndoorCapacityCollection

            Using cmd As DbCommand = _baseAccess.CreateCommand()
                Dim sql As New Text.StringBuilder

                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    IndoorCapacity")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("ORDER BY")
                sql.AppendLine("    ReportNo, Kind, Rank")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString

                cmd.AddParameter(reportNo)

                Using reader As DataReader = New DataReader(cmd.ExecuteReader())
                    While (reader.Read())
                        collection.Add(Read(reader))
                    End While
                End Using

            End Using

            Return collection

        End Function

        ''' <summary>
        ''' The VALUES list has no column names, so the four parameters must follow the table's
        ''' column order: ReportNo, Kind, Rank, Quantity.
        ''' </summary>
        Public Function Insert(trn As DbTransaction, entity As IndoorCapacity) As Integer
            Dim count As Integer = 0

            Using cmd As DbCommand = _baseAccess.CreateCommand(trn)
                Dim sql As New Text.StringBuilder

                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    IndoorCapacity")
                sql.AppendLine("VALUES(")
                sql.AppendLine("    ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine(");")

                cmd.CommandText = sql.ToString

                cmd.AddParameter(entity.ReportNo)
                cmd.AddParameter(entity.Kind)
                cmd.AddParameter(entity.Rank)
                cmd.AddParameter(entity.Quantity)

                count += cmd.ExecuteNonQuery()

            End Using

            Return count
        End Function

        ''' <summary>
        ''' Quantity is added first because the SET placeholder comes before the three WHERE
        ''' placeholders. Returns 0 when no row has the key.
        ''' </summary>
        Public Function Update(trn As DbTransaction, entity As IndoorCapacity) As Integer
            Dim count As Integer = 0

            Using cmd As DbCommand = _baseAccess.CreateCommand(trn)
                Dim sql As New Text.StringBuilder

                sql.AppendLine("UPDATE")
                sql.AppendLine("    IndoorCapacity")
                sql.AppendLine("SET")
                sql.AppendLine("    Quantity = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND Kind = ?")
                sql.AppendLine("    AND Rank = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString

                cmd.AddParameter(entity.Quantity)
                cmd.AddParameter(entity.ReportNo)
                cmd.AddParameter(entity.Kind)
                cmd.AddParameter(entity.Rank)

                count += cmd.ExecuteNonQuery()

            End Using

            Return count
        End Function

        ''' <summary>
        ''' Removes every row of the report regardless of Kind and Rank, and returns how many were
        ''' removed.
        ''' </summary>
        Public Function Delete(trn As DbTransaction, reportNo As Integer) As Integer
            Dim count As Integer = 0

            Using cmd As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New Text.StringBuilder

                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    IndoorCapacity")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString

                cmd.AddParameter(reportNo)

                count += cmd.ExecuteNonQuery()

            End Using

            Return count
        End Function

        Public Function Regist(trn As DbTransaction, entity As IndoorCapacity) As Integer
            ' The existence check runs outside trn, so a row inserted earlier in the same
            ' uncommitted transaction may not be seen.
            If Not Exists(entity.ReportNo, entity.Kind, entity.Rank) Then
                Return Insert(trn, entity)
            Else
                Return Update(trn, entity)
            End If
        End Function

        ''' <summary>
        ''' The column names must match the table, and each value is read as a 32-bit integer.
        ''' </summary>
        Public Function Read(reader As DataReader) As IndoorCapacity Implements IReader(Of IndoorCapacity).Read
            Return New IndoorCapacity() With {.ReportNo = reader.GetInt32("ReportNo"),
                                              .Kind = reader.GetInt32("Kind"),
                                              .Rank = reader.GetInt32("Rank"),
                                              .Quantity = reader.GetInt32("Quantity")}
        End Function

    End Class

End Namespace
