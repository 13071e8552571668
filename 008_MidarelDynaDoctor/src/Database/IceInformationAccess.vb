' Keeps per-report information in the IceInformation table, where every query selects rows by
' ReportNo alone, working through the SQLiteAccess passed to the constructor. GetData returns the
' first row found for a report, or Nothing, while Exists only reports whether such a row is
' present. Insert, Update and Delete run on the caller's transaction and return affected row
' counts. Regist calls Exists and then Insert or Update. Positional ? placeholders mean the
' AddParameter calls must follow the placeholder order. Read maps one row to an IceInformation for
' GetData.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports VALRIVIA.Framework.Dao.SQLite
Imports Midarel.DynaDoctor.Table

Namespace Database
    Public Class IceInformationAccess : Implements IReader(Of IceInformation)
        Private _baseAccess As SQLiteAccess
        Public Sub New(ByVal baseAccess As SQLiteAccess)
            _baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' 判断指定报告是否已存在
        ''' </summary>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns></returns>
        Public Function Exists(ByVal reportNo As Integer) As Boolean
            ' True as soon as at least one row carries this report number.
            Using command = _baseAccess.CreateCommand()
                Dim sql As New StringBuilder()
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    IceInformation")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()
                command.AddParameter(reportNo)
                Return _baseAccess.GetDataTable(command).Rows.Count > 0
            End Using
        End Function

        ''' <summary>
        ''' 获取指定报告的信息
        ''' </summary>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns>指定报告的信息，不存在时返回Nothing</returns>
        Public Function GetData(ByVal reportNo As Integer) As IceInformation
            ' Opens a reader for the report's row and returns it mapped, or Nothing when no row
            ' exists.
            Using command As DbCommand = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder()
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    IceInformation")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()

                command.AddParameter(reportNo)

                ' SingleRow asks the provider for at most one row. The loop body returns on the
                ' first row it reads, so it never runs a second pass. That Return leaves both
                ' Using blocks, disposing the reader and the command.
                Using reader As New DataReader(command.ExecuteReader(CommandBehavior.SingleRow))
                    Do While reader.Read()
                        Return Me.Read(reader)
                    Loop
                End Using

            End Using

            ' Reached only when the reader produced no row.
            Return Nothing

        End Function

        ''' <summary>
        ''' 插入指定的信息
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">信息</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Insert(ByVal trn As DbTransaction,
                               ByVal entity As IceInformation) As Integer
            Dim result As Integer = 0

            ' Tied to the caller's transaction, so the insert shares its commit or rollback.
            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    IceInformation")
                ' The four values fill the table's columns in declared order, so the bindings must
                ' stay ReportNo, Quantity, InstallPlace, BreakerPlace.
                sql.AppendLine("VALUES(")
                sql.AppendLine("    ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine(");")
                command.CommandText = sql.ToString()

                command.AddParameter(entity.ReportNo)
                command.AddParameter(entity.Quantity)
                command.AddParameter(entity.InstallPlace)
                command.AddParameter(entity.BreakerPlace)

                ' A successful insert adds 1 to the result.
                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 更新指定的信息
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">信息</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Update(ByVal trn As DbTransaction,
                               ByVal entity As IceInformation) As Integer
            Dim result As Integer = 0

            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("UPDATE")
                sql.AppendLine("    IceInformation")
                sql.AppendLine("SET")
                ' All three data columns are overwritten together; ReportNo only selects the row.
                sql.AppendLine("    Quantity = ?")
                sql.AppendLine("  , InstallPlace = ?")
                sql.AppendLine("  , BreakerPlace = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()

                ' The three SET values are bound in placeholder order, with ReportNo last for the
                ' WHERE clause.
                command.AddParameter(entity.Quantity)
                command.AddParameter(entity.InstallPlace)
                command.AddParameter(entity.BreakerPlace)
                command.AddParameter(entity.ReportNo)

                ' Gives 0 when no row has the report number, and more than 1 if several rows share
                ' it.
                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 删除指定报告的所有信息
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Delete(ByVal trn As DbTransaction, ByVal reportNo As Integer) As Integer
            Dim result As Integer = 0

            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    IceInformation")
                sql.AppendLine("WHERE")
                ' Removes every row of the report in one statement and returns how many were
                ' deleted.
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()

                command.AddParameter(reportNo)

                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 注册指定报告的信息
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">信息</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Regist(ByVal trn As DbTransaction,
                               ByVal entity As IceInformation) As Integer

            ' Example: for report 12 with no stored row, Insert runs and returns 1. If a row
            ' exists, Update replaces its Quantity and both place strings and returns 1.
            If Not Me.Exists(entity.ReportNo) Then
                Return Me.Insert(trn, entity)
            Else
                Return Me.Update(trn, entity)
            End If

        End Function

        ''' <summary>
        ''' Quantity is read as a 32-bit integer; the two place columns are read as strings.
        ''' </summary>
        Private Function Read(reader As DataReader) As IceInformation Implements IReader(Of IceInformation).Read
            Return New IceInformation() With {
                .ReportNo = reader.GetInt32("ReportNo"),
                .Quantity = reader.GetInt32("Quantity"),
                .InstallPlace = reader.GetString("InstallPlace"),
                .BreakerPlace = reader.GetString("BreakerPlace")
            }
        End Function

    End Class

End Namespace
