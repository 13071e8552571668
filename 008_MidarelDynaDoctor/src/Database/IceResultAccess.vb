' Handles rows of the IceResult table, each identified by report number, unit number and item
' number, through the SQLiteAccess given at construction. Exists and GetCollection issue commands
' with no transaction. Insert, Update and Delete build theirs on the caller's transaction and
' return affected row counts. Regist checks Exists on all three key parts and then calls Insert or
' Update. Statements use positional ? placeholders, so AddParameter order must match placeholder
' order. GetCollection passes each result row to the private Read, which is the IReader
' implementation.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports VALRIVIA.Framework.Dao.SQLite
Imports Midarel.DynaDoctor.Table

Namespace Database
    Public Class IceResultAccess : Implements IReader(Of IceResult)
        Private _baseAccess As SQLiteAccess
        Public Sub New(ByVal baseAccess As SQLiteAccess)
            _baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' 判断指定报告的结果是否已存在
        ''' </summary>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns></returns>
        Public Function Exists(ByVal reportNo As Integer, ByVal unitNo As Integer, ByVal itemNo As Integer) As Boolean
            ' All three key parts must match. For (1, 2, 5), a stored row (1, 2, 6) is not
            ' counted. One or more matches gives True.
            Using command = _baseAccess.CreateCommand()
                Dim sql As New StringBuilder()
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    IceResult")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND UnitNo = ?")
                sql.AppendLine("    AND ItemNo = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()
                command.AddParameter(reportNo)
                command.AddParameter(unitNo)
                ' Bound in placeholder order: report, then unit, then item.
                command.AddParameter(itemNo)
                Return _baseAccess.GetDataTable(command).Rows.Count > 0
            End Using
        End Function

        ''' <summary>
        ''' 获取指定报告的所有结果
        ''' </summary>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns>指定报告的结果序列</returns>
        Public Function GetCollection(ByVal reportNo As Integer) As IEnumerable(Of IceResult)
            ' Sorted by ReportNo, UnitNo, ItemNo, so rows (1, 1, 2) and (1, 2, 1) come back with
            ' unit 1's item first. An empty collection is returned when no row matches.
            Dim result As New IceResultCollection()

            Using command As DbCommand = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder()
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    IceResult")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("ORDER BY")
                sql.AppendLine("    ReportNo, UnitNo, ItemNo")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()

                command.AddParameter(reportNo)

                ' Each row read is handed to Read and the returned object is appended. The reader
                ' is disposed before the command.
                Using reader As New DataReader(command.ExecuteReader())
                    Do While reader.Read()
                        result.Add(Me.Read(reader))
                    Loop
                End Using

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 插入指定报告的结果
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">结果</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Insert(ByVal trn As DbTransaction,
                               ByVal entity As IceResult) As Integer
            Dim result As Integer = 0

            ' Tied to the caller's transaction, so the insert commits or rolls back together with
            ' it.
            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    IceResult")
                ' Without a column list, the four values fill the table's columns in declared
                ' order. The bindings must stay ReportNo, UnitNo, ItemNo, Result.
                sql.AppendLine("VALUES(")
                sql.AppendLine("    ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine(");")
                command.CommandText = sql.ToString()

                command.AddParameter(entity.ReportNo)
                command.AddParameter(entity.UnitNo)
                command.AddParameter(entity.ItemNo)
                command.AddParameter(entity.Result)
                ' A successful single-row insert adds 1 to the result.
                result += command.ExecuteNonQuery()
            End Using

            Return result
        End Function

        ''' <summary>
        ''' 更新指定报告的结果
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">结果</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Update(ByVal trn As DbTransaction,
                               ByVal entity As IceResult) As Integer
            Dim result As Integer = 0

            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("UPDATE")
                sql.AppendLine("    IceResult")
                sql.AppendLine("SET")
                ' Only the Result column changes; the three key columns select the row.
                sql.AppendLine("    Result = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND UnitNo = ?")
                sql.AppendLine("    AND ItemNo = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()


                ' The SET value is bound first, followed by the three key values in WHERE order.
                command.AddParameter(entity.Result)
                command.AddParameter(entity.ReportNo)
                command.AddParameter(entity.UnitNo)
                command.AddParameter(entity.ItemNo)

                ' Gives 0 when no row carries the full three-part key.
                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 删除指定报告的所有结果
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Delete(ByVal trn As DbTransaction, ByVal reportNo As Integer) As Integer
            Dim result As Integer = 0
            Using command As DbCommand = _baseAccess.CreateCommand(trn)
                Dim sql As New StringBuilder()
                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    IceResult")
                sql.AppendLine("WHERE")
                ' ReportNo alone is filtered, so every unit and item of the report is removed, and
                ' the count of deleted rows is returned.
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()
                command.AddParameter(reportNo)
                result += command.ExecuteNonQuery()
            End Using

            Return result
        End Function

        ''' <summary>
        ''' 注册指定报告的结果
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">结果</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Regist(ByVal trn As DbTransaction,
                               ByVal entity As IceResult) As Integer

            ' Example: entity (1, 2, 5, …) with no stored (1, 2, 5) row is inserted and returns 1.
            ' If that row exists, Update replaces its Result and returns 1.
            If Not Me.Exists(entity.ReportNo, entity.UnitNo, entity.ItemNo) Then
                Return Me.Insert(trn, entity)
            Else
                Return Me.Update(trn, entity)
            End If

        End Function

        ''' <summary>
        ''' Called once per row by GetCollection as the IReader implementation.
        ''' </summary>
        Private Function Read(reader As DataReader) As IceResult Implements IReader(Of IceResult).Read
            Return New IceResult()
        End Function
    End Class
End Namespace
