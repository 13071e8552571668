' Stores model rows in the IceModel table, each identified by report number and unit number,
' through the SQLiteAccess handed to the constructor. Exists and GetCollection create commands
' outside any transaction. Insert, Update and Delete create theirs on the caller's transaction and
' return affected row counts. Regist uses Exists on the pair (ReportNo, UnitNo) to choose between
' Insert and Update. Each statement binds values to positional ? placeholders, so the order of
' AddParameter calls must match the placeholders. The private Read maps a row to an IceModel and
' is the IReader implementation used by GetCollection.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports VALRIVIA.Framework.Dao.SQLite
Imports Midarel.DynaDoctor.Table

Namespace Database
    Public Class IceModelAccess : Implements IReader(Of IceModel)
        ''' <summary>
        ''' Connection helper shared by every method; each method creates and disposes its own
        ''' command from it.
        ''' </summary>
        Private _baseAccess As SQLiteAccess
        Public Sub New(ByVal baseAccess As SQLiteAccess)
            _baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' 判断指定报告的型号信息是否已存在
        ''' </summary>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns></returns>
        Public Function Exists(ByVal reportNo As Integer, ByVal unitNo As Integer) As Boolean
            ' Both report and unit must match. For (3, 2), a stored row (3, 1, …) is not counted.
            ' One or more matches gives True.
            Using command = _baseAccess.CreateCommand()
                Dim sql As New StringBuilder()
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    IceModel")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND UnitNo = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()
                command.AddParameter(reportNo)
                command.AddParameter(unitNo)
                Return _baseAccess.GetDataTable(command).Rows.Count > 0
            End Using
        End Function

        ''' <summary>
        ''' 获取指定报告的所有型号信息
        ''' </summary>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns>指定报告的型号信息序列</returns>
        Public Function GetCollection(ByVal reportNo As Integer) As IEnumerable(Of IceModel)
            ' Sorted by ReportNo then UnitNo, so a report's units come back in ascending unit
            ' order, for example unit 1 before unit 2. When nothing matches, the collection is
            ' returned empty.
            Dim result As New IceModelCollection()

            Using command As DbCommand = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder()
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    IceModel")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("ORDER BY")
                sql.AppendLine("    ReportNo, UnitNo")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()

                command.AddParameter(reportNo)

                ' Each row is converted by Read and appended. The reader closes before the command
                ' is disposed.
                Using reader As New DataReader(command.ExecuteReader())
                    Do While reader.Read()
                        result.Add(Me.Read(reader))
                    Loop
                End Using

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 插入指定的型号信息
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">型号信息</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Insert(ByVal trn As DbTransaction,
                               ByVal entity As IceModel) As Integer
            Dim result As Integer = 0

            ' Tied to the caller's transaction, so the row is committed or rolled back along with
            ' it.
            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    IceModel")
                ' No column list, so the values fill the table's columns in declared order. The
                ' bindings must stay ReportNo, UnitNo, ModelName, SerialNo.
                sql.AppendLine("VALUES(")
                sql.AppendLine("    ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine(");")
                command.CommandText = sql.ToString()

                command.AddParameter(entity.ReportNo)
                command.AddParameter(entity.UnitNo)
                command.AddParameter(entity.ModelName)
                command.AddParameter(entity.SerialNo)
                ' ExecuteNonQuery gives 1 for a successful single-row insert.
                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 更新指定的型号信息
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">型号信息</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Update(ByVal trn As DbTransaction,
                               ByVal entity As IceModel) As Integer
            Dim result As Integer = 0

            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("UPDATE")
                sql.AppendLine("    IceModel")
                sql.AppendLine("SET")
                ' ModelName and SerialNo are both replaced; ReportNo and UnitNo only select the
                ' row and are never changed here.
                sql.AppendLine("    ModelName = ?")
                sql.AppendLine("  , SerialNo = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND UnitNo = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()


                ' The two SET values come first, then the key values in the order of the WHERE
                ' conditions.
                command.AddParameter(entity.ModelName)
                command.AddParameter(entity.SerialNo)
                command.AddParameter(entity.ReportNo)
                command.AddParameter(entity.UnitNo)

                ' Gives 0 if no row has this report and unit pair.
                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 删除指定报告的所有型号信息
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="reportNo">报告编号</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Delete(ByVal trn As DbTransaction, ByVal reportNo As Integer) As Integer
            Dim result As Integer = 0

            Using command As DbCommand = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder()
                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    IceModel")
                sql.AppendLine("WHERE")
                ' Filtering on ReportNo alone deletes the model rows of every unit of the report.
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")
                command.CommandText = sql.ToString()

                command.AddParameter(reportNo)

                result += command.ExecuteNonQuery()

            End Using

            Return result

        End Function

        ''' <summary>
        ''' 注册指定报告的型号信息
        ''' </summary>
        ''' <param name="trn"></param>
        ''' <param name="entity">型号信息</param>
        ''' <returns>影响的数据行数</returns>
        Public Function Regist(ByVal trn As DbTransaction,
                               ByVal entity As IceModel) As Integer

            ' Example: entity (3, 2, …) when only unit 1 of report 3 is stored goes to Insert and
            ' adds a second unit row. Once (3, 2) exists, the same call goes to Update and
            ' overwrites its model name and serial number.
            If Not Me.Exists(entity.ReportNo, entity.UnitNo) Then
                Return Me.Insert(trn, entity)
            Else
                Return Me.Update(trn, entity)
            End If

        End Function

        ''' <summary>
        ''' UnitNo and ReportNo are read as 32-bit integers; ModelName and SerialNo are read as
        ''' strings.
        ''' </summary>
        Private Function Read(reader As DataReader) As IceModel Implements IReader(Of IceModel).Read
            Return New IceModel() With {
                .ReportNo = reader.GetInt32("ReportNo"),
                .UnitNo = reader.GetInt32("UnitNo"),
                .ModelName = reader.GetString("ModelName"),
                .SerialNo = reader.GetString("SerialNo")
            }
        End Function

    End Class

End Namespace
