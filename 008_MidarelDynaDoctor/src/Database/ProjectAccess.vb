' Loads and saves the single Project row of a report, keyed by ReportNo alone. The row holds a
' name, a system, a customer, test start and end values, a file path, client and tester ids, a
' comment and a proposal. All commands come from the shared SQLiteAccess. Exists and GetData run
' without a transaction, while Insert, Update and Delete run on the caller's. Regist picks Insert
' or Update from Exists, and GetData converts the first matching row through Read.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports Midarel.DynaDoctor.Table

Namespace Database
    Public Class ProjectAccess
        Implements IReader(Of Project)

        ''' <summary>
        ''' Connection helper from the constructor, used to create every command in this class.
        ''' </summary>
        Private _baseAccess As SQLiteAccess

        Public Sub New(baseAccess As SQLiteAccess)
            _baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' True when a Project row with this ReportNo is present; the rows are loaded into a
        ''' DataTable only so their count can be tested.
        ''' </summary>
        Public Function Exists(reportNo As Integer) As Boolean
            Dim exst As Boolean

            Using cmd = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    Project")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(reportNo)
                exst = _baseAccess.GetDataTable(cmd).Rows.Count > 0
            End Using

            Return exst
        End Function

        ''' <summary>
        ''' Returns the project for the report, or Nothing when no row matches, so callers must
        ''' check for Nothing before use.
        ''' </summary>
        Public Function GetData(reportNo As Integer) As Project
            Dim entity As Project = Nothing

            Using cmd = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    Project")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(reportNo)
                ' SingleRow asks the provider for one row, and Exit While stops after the first
                ' anyway, so only one entity is ever built even if several rows share the
                ' ReportNo.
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
        ''' Inserts all eleven columns by position and returns the affected row count.
        ''' </summary>
        Public Function Insert(trn As SQLite.DbTransaction, entity As Project) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    Project")
                ' No column names are given, so the parameter order below must match the table's
                ' column order exactly; a new column needs another ? here and another parameter
                ' below.
                sql.AppendLine("VALUES(")
                sql.AppendLine("    ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine(");")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(entity.ReportNo)
                cmd.AddParameter(entity.Name)
                cmd.AddParameter(entity.System)
                cmd.AddParameter(entity.Customer)
                ' Read loads both test dates back with GetInt64, so the values stored here must be
                ' readable as 64-bit integers.
                cmd.AddParameter(entity.TestStartDate)
                cmd.AddParameter(entity.TestFinalDate)
                cmd.AddParameter(entity.FilePath)
                cmd.AddParameter(entity.ClientID)
                cmd.AddParameter(entity.TesterID)
                cmd.AddParameter(entity.Comment)
                cmd.AddParameter(entity.Proposal)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret
        End Function

        ''' <summary>
        ''' Rewrites every non-key column of the project whose ReportNo matches; it returns 0 when
        ''' no project exists for that number.
        ''' </summary>
        Public Function Update(trn As SQLite.DbTransaction, entity As Project) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("UPDATE")
                sql.AppendLine("    Project")
                sql.AppendLine("SET")
                sql.AppendLine("    Name = ?")
                sql.AppendLine("  , System = ?")
                sql.AppendLine("  , Customer = ?")
                sql.AppendLine("  , TestStartDate = ?")
                sql.AppendLine("  , TestFinalDate = ?")
                sql.AppendLine("  , FilePath = ?")
                sql.AppendLine("  , ClientID = ?")
                sql.AppendLine("  , TesterID = ?")
                sql.AppendLine("  , Comment = ?")
                sql.AppendLine("  , Proposal = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")

                ' ReportNo is added last because its placeholder is the only one after the ten SET
                ' placeholders.
                cmd.CommandText = sql.ToString()
                cmd.AddParameter(entity.Name)
                cmd.AddParameter(entity.System)
                cmd.AddParameter(entity.Customer)
                cmd.AddParameter(entity.TestStartDate)
                cmd.AddParameter(entity.TestFinalDate)
                cmd.AddParameter(entity.FilePath)
                cmd.AddParameter(entity.ClientID)
                cmd.AddParameter(entity.TesterID)
                cmd.AddParameter(entity.Comment)
                cmd.AddParameter(entity.Proposal)
                cmd.AddParameter(entity.ReportNo)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret
        End Function

        ''' <summary>
        ''' Deletes the report's project row and returns the number of rows removed.
        ''' </summary>
        Public Function Delete(trn As SQLite.DbTransaction, reportNo As Integer) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    Project")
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
        ''' Upsert by ReportNo: Insert for a new number, Update otherwise; Exists uses a command not
        ''' bound to trn.
        ''' </summary>
        Public Function Regist(trn As SQLite.DbTransaction, entity As Project) As Integer
            If Not Exists(entity.ReportNo) Then
                Return Insert(trn, entity)
            Else
                Return Update(trn, entity)
            End If
        End Function

        ''' <summary>
        ''' Maps the current row by column name; ClientID and TesterID are read as Int32, and the
        ''' two test dates as Int64.
        ''' </summary>
        Public Function Read(reader As DataReader) As Project Implements IReader(Of Project).Read
            Dim entity As New Project()
            entity.ReportNo = reader.GetInt32("ReportNo")
            entity.Name = reader.GetString("Name")
            entity.System = reader.GetString("System")
            entity.Customer = reader.GetString("Customer")
            entity.TestStartDate = reader.GetInt64("TestStartDate")
            entity.TestFinalDate = reader.GetInt64("TestFinalDate")
            entity.FilePath = reader.GetString("FilePath")
            entity.ClientID = reader.GetInt32("ClientID")
            entity.TesterID = reader.GetInt32("TesterID")
            entity.Comment = reader.GetString("Comment")
            entity.Proposal = reader.GetString("Proposal")
            Return entity
        End Function
    End Class
End Namespace
