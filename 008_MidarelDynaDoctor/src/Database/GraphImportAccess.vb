' Reads and writes GraphImport rows, each identified by report number, display type and graph
' section, using the SQLiteAccess kept from construction. Exists and GetCollection create commands
' without a transaction. Insert, Update and Delete create theirs on the caller's transaction and
' return affected row counts. Regist passes the three key parts to Exists to choose between Insert
' and Update for an entity. All SQL uses positional ? placeholders, so parameter order must follow
' placeholder order. The private Read turns one result row into a GraphImport and serves as the
' IReader implementation used by GetCollection.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports VALRIVIA.Framework.Dao.SQLite
Imports Midarel.DynaDoctor.Table

Namespace Database
    Public Class GraphImportAccess : Implements IReader(Of GraphImport)
        ''' <summary>
        ''' Connection helper shared by every method; each method creates a fresh command from it
        ''' and disposes it before returning.
        ''' </summary>
        Private _baseAccess As SQLiteAccess
        Public Sub New(ByVal baseAccess As SQLiteAccess)
            _baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' 判断指定报告的图表导入设置是否已存在
        ''' </summary>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns></returns>
        Public Function Exists(ByVal reportNo As Integer, ByVal displayType As Integer, ByVal graphSection As String) As Boolean
            ' All three key parts must match. For (4, 1, "A"), a stored row (4, 1, "B") is not
            ' counted. Any number of matching rows above zero gives True.
            Using command = _baseAccess.CreateCommand()
                Dim sql As New StringBuilder()
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    GraphImport")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND DisplayType = ?")
                sql.AppendLine("    AND GraphSection = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()
                command.AddParameter(reportNo)
                command.AddParameter(displayType)
                ' The section is bound third, as a string, matching the GraphSection placeholder
                ' after ReportNo and DisplayType.
                command.AddParameter(graphSection)
                Return _baseAccess.GetDataTable(command).Rows.Count > 0
            End Using
        End Function

        ''' <summary>
        ''' 获取指定报告的所有图表导入设置
        ''' </summary>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns>指定报告的图表导入设置序列</returns>
        Public Function GetCollection(ByVal reportNo As Integer) As IEnumerable(Of GraphImport)
            ' Sorting is by ReportNo then DisplayType only, so the query does not fix the order of
            ' rows that share a display type but differ in GraphSection. When nothing matches, an
            ' empty collection is returned.
            Dim result As New GraphImportCollection()

            Using command As DbCommand = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder()

                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    GraphImport")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("ORDER BY")
                sql.AppendLine("    ReportNo, DisplayType")
                command.CommandText = sql.ToString()

                command.AddParameter(reportNo)

                ' Each row read is converted by Read and appended. The reader is disposed before
                ' the command because its Using block is nested inside.
                Using reader As New DataReader(command.ExecuteReader())
                    Do While reader.Read()
                        result.Add(Me.Read(reader))
                    Loop
                End Using

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 插入指定的图表导入设置
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">图表导入设置</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Insert(ByVal trn As DbTransaction,
                               ByVal entity As GraphImport) As Integer
            Dim result As Integer = 0

            ' Tied to the caller's transaction, so the new row commits or rolls back with that
            ' transaction.
            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    GraphImport")
                ' Without a column list, the four values fill the table's columns in declared
                ' order. The bindings below must stay ReportNo, DisplayType, GraphSection,
                ' GraphItemNo.
                sql.AppendLine("VALUES(")
                sql.AppendLine("    ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine(");")
                command.CommandText = sql.ToString()

                command.AddParameter(entity.ReportNo)
                command.AddParameter(entity.DisplayType)
                command.AddParameter(entity.GraphSection)
                command.AddParameter(entity.GraphItemNo)

                ' A successful single-row insert adds 1 to the result.
                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 更新指定的图表导入设置
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">图表导入设置</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Update(ByVal trn As DbTransaction,
                               ByVal entity As GraphImport) As Integer
            Dim result As Integer = 0

            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("UPDATE")
                sql.AppendLine("    GraphImport")
                sql.AppendLine("SET")
                ' Only GraphItemNo is rewritten; the three key columns just select the row.
                sql.AppendLine("    GraphItemNo = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND DisplayType = ?")
                sql.AppendLine("    AND GraphSection = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()

                ' Bound in placeholder order: the SET value first, then the three WHERE values in
                ' the order the conditions appear.
                command.AddParameter(entity.GraphItemNo)
                command.AddParameter(entity.ReportNo)
                command.AddParameter(entity.DisplayType)
                command.AddParameter(entity.GraphSection)

                ' Yields 0 when no row has the full three-part key.
                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 删除指定报告的所有图表导入设置
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Delete(ByVal trn As DbTransaction, ByVal reportNo As Integer) As Integer
            Dim result As Integer = 0

            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    GraphImport")
                sql.AppendLine("WHERE")
                ' Filtering on ReportNo alone removes every display type and every section of the
                ' report at once.
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()

                command.AddParameter(reportNo)

                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 注册指定报告的图表导入设置
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">图表导入设置</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Regist(ByVal trn As DbTransaction,
                               ByVal entity As GraphImport) As Integer

            ' Example: entity (4, 1, "A", 9) with a stored row (4, 1, "A", 2) goes to Update,
            ' GraphItemNo becomes 9, and the call returns 1. If only (4, 1, "B", …) is stored, the
            ' entity is inserted as a new row.
            If Not Me.Exists(entity.ReportNo, entity.DisplayType, entity.GraphSection) Then
                Return Me.Insert(trn, entity)
            Else
                Return Me.Update(trn, entity)
            End If

        End Function

        ''' <summary>
        ''' GraphSection is read as a string; the other three columns are read as 32-bit integers.
        ''' </summary>
        Private Function Read(reader As DataReader) As GraphImport Implements IReader(Of GraphImport).Read
            Return New GraphImport() With {
                .ReportNo = reader.GetInt32("ReportNo"),
                .DisplayType = reader.GetInt32("DisplayType"),
                .GraphSection = reader.GetString("GraphSection"),
                .GraphItemNo = reader.GetInt32("GraphItemNo")
            }
        End Function

    End Class

End Namespace
