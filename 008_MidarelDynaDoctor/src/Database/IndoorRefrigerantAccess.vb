' Reads and writes IndoorRefrigerant rows, each holding a Quantity for one ReportNo and Kind pair.
' Each method that runs SQL builds its text with positional ? placeholders and binds values with
' AddParameter in that same order, so the text and the binding order must change together. Insert,
' Update and Delete run in the caller's transaction, while Exists and GetCollection create
' commands without one. Regist picks Insert or Update through Exists, and Read maps a reader row
' for GetCollection and for IReader callers.
Imports VALRIVIA.Framework

Namespace Database
    Public Class IndoorRefrigerantAccess
        Implements IReader(Of Table.IndoorRefrigerant)

        Private _baseAccess As SQLiteAccess

        Public Sub New(baseAccess As SQLiteAccess)
            Me._baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' Returns True when a row has both keys; the whole result is loaded into a DataTable only
        ''' to count its rows. ReportNo and Kind form the table's primary key, so the count is 0 or
        ''' 1.
        ''' </summary>
        Public Function Exists(reportNo As Integer, kind As Integer) As Boolean
            Using cmd = _baseAccess.CreateCommand()
                Dim sql As New Text.StringBuilder()
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    IndoorRefrigerant")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND Kind = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()

                cmd.AddParameter(reportNo)
                cmd.AddParameter(kind)

                Dim sqlite = _baseAccess.GetDataTable(cmd)

                Return sqlite.Rows.Count > 0
            End Using
        End Function

        ''' <summary>
        ''' Returns every Kind row of one report, in Kind order because the filter already fixes
        ''' ReportNo. A report without rows yields an empty collection, not Nothing.
        ''' </summary>
        Public Function GetCollection(reportNo As Integer) As IEnumerable(Of Table.IndoorRefrigerant)
            Dim entities As New Table.IndoorRefrigerantCollection()
            Using cmd = _baseAccess.CreateCommand()
                Dim sql As New Text.StringBuilder()
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    IndoorRefrigerant")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("ORDER BY")
                sql.AppendLine("    ReportNo, Kind")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()

                cmd.AddParameter(reportNo)

                Using reader As New Dao.DataReader(cmd.ExecuteReader())
                    While reader.Read()
                        Dim entity = Read(reader)

                        entities.Add(entity)
                    End While
                End Using
            End Using

            Return entities
        End Function

        ''' <summary>
        ''' VALUES has no column list, so the three values fill the table's columns in declared
        ''' order, which AddIndoorRefrigerantTable sets as ReportNo, Kind, Quantity. A different
        ''' column count makes the statement fail, and an existing key pair breaks the primary key.
        ''' Returns the affected-row count.
        ''' </summary>
        Public Function Insert(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.IndoorRefrigerant) As Integer
            Dim count As Integer = 0
            Using cmd = _baseAccess.CreateCommand(trn)
                Dim sql As New Text.StringBuilder()
                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    IndoorRefrigerant")
                sql.AppendLine("VALUES(")
                sql.AppendLine("    ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine(");")

                cmd.CommandText = sql.ToString()

                cmd.AddParameter(entity.ReportNo)
                cmd.AddParameter(entity.Kind)
                cmd.AddParameter(entity.Quantity)

                count += cmd.ExecuteNonQuery()
            End Using
            Return count
        End Function

        ''' <summary>
        ''' Overwrites Quantity for the entity's key pair and returns 0 when that pair has no row;
        ''' Quantity is bound first because its ? comes first in the text.
        ''' </summary>
        Public Function Update(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.IndoorRefrigerant) As Integer
            Dim count As Integer = 0
            Using cmd = _baseAccess.CreateCommand(trn)
                Dim sql As New Text.StringBuilder()
                sql.AppendLine("UPDATE")
                sql.AppendLine("    IndoorRefrigerant")
                sql.AppendLine("SET")
                sql.AppendLine("    Quantity = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND Kind = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()

                cmd.AddParameter(entity.Quantity)
                cmd.AddParameter(entity.ReportNo)
                cmd.AddParameter(entity.Kind)

                count += cmd.ExecuteNonQuery()
            End Using
            Return count
        End Function

        ''' <summary>
        ''' Removes every Kind row of the report and returns how many were deleted, e.g. 3 for a
        ''' report with three kinds.
        ''' </summary>
        Public Function Delete(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, reportNo As Integer) As Integer
            Dim count As Integer = 0
            Using cmd = _baseAccess.CreateCommand(trn)
                Dim sql As New Text.StringBuilder()
                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    IndoorRefrigerant")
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
        ''' Upsert: Exists decides whether the key pair is new, then Insert or Update writes it in
        ''' trn, and that method's count, normally 1, is returned.
        ''' </summary>
        Public Function Regist(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.IndoorRefrigerant) As Integer
            If Exists(entity.ReportNo, entity.Kind) = False Then
                Return Insert(trn, entity)
            Else
                Return Update(trn, entity)
            End If
        End Function

        ''' <summary>
        ''' Maps the current row by column name, reading all three columns as 32-bit integers.
        ''' </summary>
        Public Function Read(reader As Dao.DataReader) As Table.IndoorRefrigerant Implements IReader(Of Table.IndoorRefrigerant).Read
            Return New Table.IndoorRefrigerant() With
            {
                .ReportNo = reader.GetInt32("ReportNo"),
                .Kind = reader.GetInt32("Kind"),
                .Quantity = reader.GetInt32("Quantity")
            }
        End Function
    End Class
End Namespace
