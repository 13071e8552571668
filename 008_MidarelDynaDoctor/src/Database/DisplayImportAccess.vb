' Reads and writes rows of the DisplayImport table, where a row is identified by report number and
' display type, through the SQLiteAccess passed to the constructor. Exists and GetCollection build
' their commands without a transaction. Insert, Update and Delete build theirs on the transaction
' the caller passes in, and each returns the number of rows affected. Regist joins the two sides:
' it checks Exists for the entity's key and then calls either Insert or Update. Every statement
' uses positional ? placeholders, so the order of the AddParameter calls must match the order of
' the placeholders.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports VALRIVIA.Framework.Dao.SQLite
Imports Midarel.DynaDoctor.Table

Namespace Database
    Public Class DisplayImportAccess : Implements IReader(Of DisplayImport)
        ''' <summary>
        ''' Connection helper shared by every method; each method creates its own command from it
        ''' and disposes that command before returning.
        ''' </summary>
        Private _baseAccess As SQLiteAccess
        Public Sub New(ByVal baseAccess As SQLiteAccess)
            _baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' 判断指定报告的显示导入设置是否已存在
        ''' </summary>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns></returns>
        Public Function Exists(ByVal reportNo As Integer, ByVal displayType As Integer) As Boolean
            ' Both key parts must match. For ReportNo 5 and DisplayType 2, a stored row (5, 1, …)
            ' is not counted. The matching rows are loaded into a table only so they can be
            ' counted, and any count above zero gives True.
            Using command = _baseAccess.CreateCommand()
                Dim sql As New StringBuilder()
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    DisplayImport")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND DisplayType = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()
                ' Bound in placeholder order: reportNo fills ReportNo, then displayType fills
                ' DisplayType.
                command.AddParameter(reportNo)
                command.AddParameter(displayType)
                Return _baseAccess.GetDataTable(command).Rows.Count > 0
            End Using
        End Function

        ''' <summary>
        ''' 获取指定报告的所有显示导入设置
        ''' </summary>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns>指定报告的显示导入设置序列</returns>
        Public Function GetCollection(ByVal reportNo As Integer) As IEnumerable(Of DisplayImport)
            ' Rows are added in query order, sorted by ReportNo then DisplayType. When nothing
            ' matches, the empty collection is returned rather than Nothing.
            Dim result As New DisplayImportCollection()

            Using command As DbCommand = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder()

                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    DisplayImport")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("ORDER BY")
                sql.AppendLine("    ReportNo, DisplayType")
                command.CommandText = sql.ToString()

                command.AddParameter(reportNo)

                ' Each row is converted by Read. The reader's Using block ends first, so the
                ' reader is closed before the command is disposed.
                Using reader As New DataReader(command.ExecuteReader())
                    Do While reader.Read()
                        result.Add(Me.Read(reader))
                    Loop
                End Using

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 插入指定的显示导入设置
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">显示导入设置</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Insert(ByVal trn As DbTransaction,
                               ByVal entity As DisplayImport) As Integer
            Dim result As Integer = 0

            ' The command is tied to the caller's transaction, so this insert is committed or
            ' rolled back together with the rest of that transaction's work.
            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    DisplayImport")
                ' No column list is given, so the three values fill the table's columns in their
                ' declared order. The parameters below must therefore stay ReportNo, DisplayType,
                ' DataIndex.
                sql.AppendLine("VALUES(")
                sql.AppendLine("    ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine(");")
                command.CommandText = sql.ToString()

                command.AddParameter(entity.ReportNo)
                command.AddParameter(entity.DisplayType)
                command.AddParameter(entity.DataIndex)

                ' ExecuteNonQuery returns the rows affected, which is 1 for a successful
                ' single-row insert, added to the starting value of 0.
                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 更新指定的显示导入设置
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">显示导入设置</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Update(ByVal trn As DbTransaction,
                               ByVal entity As DisplayImport) As Integer
            Dim result As Integer = 0

            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("UPDATE")
                sql.AppendLine("    DisplayImport")
                sql.AppendLine("SET")
                ' Only DataIndex changes; ReportNo and DisplayType select the row and are never
                ' rewritten here.
                sql.AppendLine("    DataIndex = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND DisplayType = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()

                ' The SET value is bound first because its placeholder comes before the two WHERE
                ' placeholders.
                command.AddParameter(entity.DataIndex)
                command.AddParameter(entity.ReportNo)
                command.AddParameter(entity.DisplayType)

                ' Returns 0 when no row has this key, because the UPDATE then matches nothing.
                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 删除指定报告的所有显示导入设置
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Delete(ByVal trn As DbTransaction, ByVal reportNo As Integer) As Integer
            Dim result As Integer = 0

            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    DisplayImport")
                sql.AppendLine("WHERE")
                ' Only ReportNo is filtered, so every display type of the report is removed in one
                ' statement. The returned count is the number of rows deleted, or 0 if there were
                ' none.
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()

                command.AddParameter(reportNo)

                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 注册指定报告的显示导入设置
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">显示导入设置</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Regist(ByVal trn As DbTransaction,
                               ByVal entity As DisplayImport) As Integer

            ' Exists on (ReportNo, DisplayType) decides the path. For example, entity (7, 2, 4)
            ' with a stored row (7, 2, 1) goes to Update, DataIndex becomes 4, and the call
            ' returns 1. With no stored (7, 2) row, the entity is inserted instead.
            If Not Me.Exists(entity.ReportNo, entity.DisplayType) Then
                Return Me.Insert(trn, entity)
            Else
                Return Me.Update(trn, entity)
            End If

        End Function

        ''' <summary>
        ''' Maps the current row to a DisplayImport by column name, reading all three columns as
        ''' 32-bit integers.
        ''' </summary>
        Private Function Read(reader As DataReader) As DisplayImport Implements IReader(Of DisplayImport).Read
            Return New DisplayImport() With {
                .ReportNo = reader.GetInt32("ReportNo"),
                .DisplayType = reader.GetInt32("DisplayType"),
                .DataIndex = reader.GetInt32("DataIndex")
            }
        End Function

    End Class

End Namespace
