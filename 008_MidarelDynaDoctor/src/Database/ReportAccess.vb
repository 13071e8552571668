' Reads and writes rows of the Report table, each identified by No and carrying a system type, a
' version number and power and weight unit codes. Like the other access classes, it builds every
' command from the shared SQLiteAccess. Its Exists, GetData, Insert, Update, Delete and Regist
' methods follow the same lookup-then-write pattern. GetNewNo proposes the next No as one more
' than the current maximum. Insert stores whatever No the entity carries, and GetNewNo reserves
' nothing, so two calls made before an insert return the same number.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports Midarel.DynaDoctor.Table

Namespace Database
    Public NotInheritable Class ReportAccess
        Implements IReader(Of Report)

        ''' <summary>
        ''' Connection helper from the constructor; every command here is created from it.
        ''' </summary>
        Private _baseAccess As SQLiteAccess

        Public Sub New(baseAccess As SQLiteAccess)
            _baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' True when a Report with this No exists; the matching rows are loaded into a DataTable
        ''' only to test their count.
        ''' </summary>
        Public Function Exists(no As Integer) As Boolean
            Dim exst As Boolean

            Using cmd = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    Report")
                sql.AppendLine("WHERE")
                sql.AppendLine("    No = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(no)
                exst = _baseAccess.GetDataTable(cmd).Rows.Count > 0
            End Using

            Return exst
        End Function

        ''' <summary>
        ''' Returns the Report with this No, or Nothing when it is absent; only the first row is
        ''' read, because of SingleRow and Exit While.
        ''' </summary>
        Public Function GetData(no As Integer) As Report
            Dim entity As Report = Nothing

            Using cmd = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    Report")
                sql.AppendLine("WHERE")
                sql.AppendLine("    No = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(no)
                Using reader = New DataReader(cmd.ExecuteReader(CommandBehavior.SingleRow))
                    While reader.Read
                        entity = Read(reader)
                        Exit While
                    End While
                End Using
            End Using

            Return entity
        End Function

        ''' <summary>
        ''' Computes Max(No) + 1 over all reports, e.g. existing numbers 1, 2 and 7 give 8; gaps
        ''' below the maximum are never reused.
        ''' </summary>
        Public Function GetNewNo() As Integer
            Using cmd = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("    Max(No) + 1 AS NewNo")
                sql.AppendLine("FROM")
                sql.AppendLine("    Report")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()

                Using reader = New DataReader(cmd.ExecuteReader(CommandBehavior.SingleRow))
                    While reader.Read
                        ' On an empty table Max(No) is NULL, and so is NULL + 1. Whether GetValue
                        ' hands back Nothing or a value whose text is not an integer, the checks
                        ' below fall through and 1 is returned as the first number.
                        Dim val = reader.GetValue("NewNo")
                        If val IsNot Nothing Then
                            Dim tmp = val.ToString()
                            Dim n As Integer = 0
                            If Integer.TryParse(tmp, n) Then
                                ' Parses the same text a second time; the TryParse above already
                                ' guarantees this succeeds.
                                Return Integer.Parse(val.ToString())
                            End If
                        End If
                        Return 1
                    End While
                End Using
            End Using

            ' An aggregate without GROUP BY returns one row, so this line is reached only if the
            ' reader yields none.
            Return 0
        End Function

        ''' <summary>
        ''' Stores the entity's No as given, with the five values filling the table's columns by
        ''' position; returns the affected count.
        ''' </summary>
        Public Function Insert(trn As SQLite.DbTransaction, entity As Report) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    Report")
                sql.AppendLine("VALUES(")
                sql.AppendLine("    ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine(");")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(entity.No)
                cmd.AddParameter(entity.SystemType)
                cmd.AddParameter(entity.VersionNo)
                cmd.AddParameter(entity.PowerUnit)
                cmd.AddParameter(entity.WeightUnit)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret

        End Function

        ''' <summary>
        ''' Rewrites the four attribute columns of the report with this No, and returns 0 when none
        ''' matches.
        ''' </summary>
        Public Function Update(trn As SQLite.DbTransaction, entity As Report) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("UPDATE")
                sql.AppendLine("    Report")
                sql.AppendLine("SET")
                sql.AppendLine("    SystemType = ?")
                sql.AppendLine("  , VersionNo  = ?")
                sql.AppendLine("  , PowerUnit  = ?")
                sql.AppendLine("  , WeightUnit = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    No = ?")
                sql.AppendLine(";")

                ' No is added last because its placeholder follows the four SET placeholders.
                cmd.CommandText = sql.ToString()
                cmd.AddParameter(entity.SystemType)
                cmd.AddParameter(entity.VersionNo)
                cmd.AddParameter(entity.PowerUnit)
                cmd.AddParameter(entity.WeightUnit)
                cmd.AddParameter(entity.No)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret
        End Function

        ''' <summary>
        ''' Deletes only from the Report table, and returns the number of rows removed.
        ''' </summary>
        Public Function Delete(trn As SQLite.DbTransaction, no As Integer) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    Report")
                sql.AppendLine("WHERE")
                sql.AppendLine("    No = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(no)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret

        End Function

        ''' <summary>
        ''' Upsert by No: a new number is inserted and an existing one updated; Exists runs on a
        ''' command not bound to trn.
        ''' </summary>
        Public Function Regist(trn As SQLite.DbTransaction, entity As Report) As Integer
            If Not Exists(entity.No) Then
                Return Insert(trn, entity)
            Else
                Return Update(trn, entity)
            End If
        End Function

        ''' <summary>
        ''' Maps the current row by column name, with all five columns read as Int32.
        ''' </summary>
        Public Function Read(reader As DataReader) As Report Implements IReader(Of Report).Read
            Dim entity As New Report()
            entity.No = reader.GetInt32("No")
            entity.SystemType = reader.GetInt32("SystemType")
            entity.VersionNo = reader.GetInt32("VersionNo")
            entity.PowerUnit = reader.GetInt32("PowerUnit")
            entity.WeightUnit = reader.GetInt32("WeightUnit")
            Return entity
        End Function
    End Class
End Namespace
