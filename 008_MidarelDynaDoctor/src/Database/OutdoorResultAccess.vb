' Stores and loads OutdoorResult rows, each holding one Result string for an item of a unit within
' a report, keyed by ReportNo, UnitNo and ItemNo. Commands come from the shared SQLiteAccess.
' Lookups run outside a transaction, while writes use the one passed in. Regist decides between
' Insert and Update by calling Exists with the full three-part key, and GetCollection maps each
' row through Read.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports Midarel.DynaDoctor.Table

Namespace Database
    Public Class OutdoorResultAccess
        Implements IReader(Of OutdoorResult)

        ''' <summary>
        ''' Shared connection helper from the constructor; every command in this class is created
        ''' from it.
        ''' </summary>
        Private _baseAccess As SQLiteAccess

        Public Sub New(baseAccess As SQLiteAccess)
            _baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' True when a row with all three key values exists; the matching rows are pulled into a
        ''' DataTable just so their count can be tested.
        ''' </summary>
        Public Function Exists(reportNo As Integer, unitNo As Integer, itemNo As Integer) As Boolean
            Dim exst As Boolean

            Using cmd = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    OutdoorResult")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND UnitNo = ?")
                sql.AppendLine("    AND ItemNo = ?")
                sql.AppendLine(";")

                ' Parameters bind to the ? marks by position, so they must follow the order
                ' ReportNo, UnitNo, ItemNo.
                cmd.CommandText = sql.ToString()
                cmd.AddParameter(reportNo)
                cmd.AddParameter(unitNo)
                cmd.AddParameter(itemNo)
                exst = _baseAccess.GetDataTable(cmd).Rows.Count > 0
            End Using

            Return exst
        End Function

        ''' <summary>
        ''' Loads every result of one report, sorted by unit and then by item, e.g. (unit 1, item
        ''' 1), (1, 2), (2, 1); an unknown report gives an empty collection.
        ''' </summary>
        Public Function GetCollection(reportNo As Integer) As IEnumerable(Of OutdoorResult)
            Dim collection As New OutdoorResultCollection

            Using cmd = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    OutdoorResult")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("ORDER BY")
                sql.AppendLine("    ReportNo, UnitNo, ItemNo")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(reportNo)
                ' Each row is handed to Read while the reader sits on it, and the reader is
                ' disposed before the command.
                Using reader = New DataReader(cmd.ExecuteReader())
                    While reader.Read
                        collection.Add(Read(reader))
                    End While
                End Using
            End Using

            Return collection

        End Function

        ''' <summary>
        ''' Inserts one row and returns the affected count from ExecuteNonQuery.
        ''' </summary>
        Public Function Insert(trn As SQLite.DbTransaction, entity As OutdoorResult) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    OutdoorResult")
                ' With no column list, the four values go into the table's columns by position, so
                ' the parameter order below must match the table's column order.
                sql.AppendLine("VALUES(")
                sql.AppendLine("    ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine(");")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(entity.ReportNo)
                cmd.AddParameter(entity.UnitNo)
                cmd.AddParameter(entity.ItemNo)
                cmd.AddParameter(entity.Result)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret
        End Function

        ''' <summary>
        ''' Only Result can change here; the three key columns just select the row, and 0 is
        ''' returned when none matches.
        ''' </summary>
        Public Function Update(trn As SQLite.DbTransaction, entity As OutdoorResult) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("UPDATE")
                sql.AppendLine("    OutdoorResult")
                sql.AppendLine("SET")
                sql.AppendLine("    Result = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND UnitNo = ?")
                sql.AppendLine("    AND ItemNo = ?")
                sql.AppendLine(";")

                ' Result is added first because its placeholder comes before the three key
                ' placeholders of the WHERE clause.
                cmd.CommandText = sql.ToString()
                cmd.AddParameter(entity.Result)
                cmd.AddParameter(entity.ReportNo)
                cmd.AddParameter(entity.UnitNo)
                cmd.AddParameter(entity.ItemNo)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret
        End Function

        ''' <summary>
        ''' Deletes all results of the report across every unit and item, and returns the number of
        ''' rows removed.
        ''' </summary>
        Public Function Delete(trn As SQLite.DbTransaction, reportNo As Integer) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    OutdoorResult")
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
        ''' Inserts when the three-part key is new and updates otherwise, returning that call's row
        ''' count; Exists runs on a command not bound to trn.
        ''' </summary>
        Public Function Regist(trn As SQLite.DbTransaction, entity As OutdoorResult) As Integer
            If Not Exists(entity.ReportNo, entity.UnitNo, entity.ItemNo) Then
                Return Insert(trn, entity)
            Else
                Return Update(trn, entity)
            End If
        End Function

        ''' <summary>
        ''' Maps the current reader row by column name; the reader must already be positioned by a
        ''' successful Read.
        ''' </summary>
        Public Function Read(reader As DataReader) As OutdoorResult Implements IReader(Of OutdoorResult).Read
            Dim entity As New OutdoorResult()
            entity.ReportNo = reader.GetInt32("ReportNo")
            entity.UnitNo = reader.GetInt32("UnitNo")
            entity.ItemNo = reader.GetInt32("ItemNo")
            entity.Result = reader.GetString("Result")
            Return entity
        End Function
    End Class
End Namespace
