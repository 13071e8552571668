' Reads and writes rows of the IndoorInformation table, one row per ReportNo, through the
' SQLiteAccess handed to the constructor. Exists and GetData look a row up by ReportNo without
' taking a transaction. Insert, Update and Delete run on the transaction the caller passes and
' return the number of rows affected. Regist combines them: it calls Exists first and then either
' inserts or updates. Read turns the current reader row into an IndoorInformation entity, and
' GetData uses it.
Option Strict On
Option Explicit On
Imports Midarel.DynaDoctor.Table

Namespace Database
Public Class IndoorInformationAccess
	Implements Database.IReader(Of IndoorInformation)

	''' <summary>
	''' データベースアクセス機能を保持する変数.
	''' </summary>
	''' <remarks></remarks>
	Private _baseAccess As SQLiteAccess

	''' <summary>
	''' コンストラクタ.
	''' </summary>
	''' <param name="baseAccess">データベースアクセス機能.</param>
	''' <remarks></remarks>
	Public Sub New(ByVal baseAccess As SQLiteAccess)
		'依存関係を設定する.
		_baseAccess = baseAccess
	End Sub

	''' <summary>
	''' 主キーでデータが存在するかどうか.
	''' </summary>
	''' <param name="reportNo">対象データの主キー.</param>
	''' <returns>判定結果.</returns>
	''' <remarks></remarks>
	Public Function Exists(ByVal reportNo As Integer) As Boolean
		' Loads every row matching the ReportNo into a DataTable and reports whether it holds any
		' rows. The command is created without a transaction argument.
		Using cmd = _baseAccess.CreateCommand()
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("SELECT")
			sql.AppendLine("    *")
			sql.AppendLine("FROM")
			sql.AppendLine("    IndoorInformation")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			' The query has a single placeholder, so this one parameter is the ReportNo filter.
			cmd.AddParameter(reportNo)

			Return _baseAccess.GetDataTable(cmd).Rows.Count > 0
		End Using
	End Function

	''' <summary>
	''' データを1件取得する.
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetData(ByVal reportNo As Integer) As IndoorInformation
		' Returns the row for the ReportNo as an entity, or Nothing when no row matches.
		Using cmd = _baseAccess.CreateCommand()
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("SELECT")
			sql.AppendLine("    *")
			sql.AppendLine("FROM")
			sql.AppendLine("    IndoorInformation")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			cmd.AddParameter(reportNo)

			' The loop returns on the first row it reads, so at most one entity comes back. When
			' no row exists, the loop body never runs and control falls through to Return Nothing
			' below. The Using blocks dispose the reader and the command even on the early return.
			Using reader As New VALRIVIA.Framework.Dao.DataReader(cmd.ExecuteReader(CommandBehavior.SingleRow))
				While reader.Read()
					Return Read(reader)
				End While
			End Using
		End Using
		' Reached only when the query produced no row, so callers must check for Nothing.
		Return Nothing
	End Function

	''' <summary>
	''' データを1件追加する.
	''' </summary>
	''' <param name="trn">トランザクション情報.</param>
	''' <param name="entity"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Insert(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal entity As IndoorInformation) As Integer
		' Starts at 0 and receives ExecuteNonQuery's affected-row count, so a successful
		' single-row insert returns 1.
		Dim result = 0
		Using cmd = _baseAccess.CreateCommand(trn)
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("INSERT INTO")
			sql.AppendLine("    IndoorInformation")
			' There is no column list, so values fill the table's columns in declaration order.
			' The twelve placeholders must equal the column count.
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
			sql.AppendLine("  , ?")
			sql.AppendLine(");")
			cmd.CommandText = sql.ToString()

			' Parameters bind to the "?" marks by position, so the order of these twelve calls is
			' the column order. Swapping two lines silently stores values in the wrong columns.
			cmd.AddParameter(entity.ReportNo)
			cmd.AddParameter(entity.Quantity)
			cmd.AddParameter(entity.TestType)
			cmd.AddParameter(entity.RefrigerantName)
			cmd.AddParameter(entity.TestDate)
			cmd.AddParameter(entity.Tester)
			cmd.AddParameter(entity.BreakerType)
			cmd.AddParameter(entity.BreakerResult)
			cmd.AddParameter(entity.VoltageResult1)
			cmd.AddParameter(entity.VoltageResult2)
			cmd.AddParameter(entity.VoltageResult3)
			cmd.AddParameter(entity.Insulation)

			result += cmd.ExecuteNonQuery()
		End Using
		Return result
	End Function

	''' <summary>
	''' データを1件更新する.
	''' </summary>
	''' <param name="trn">トランザクション情報.</param>
	''' <param name="entity"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Update(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal entity As IndoorInformation) As Integer
		Dim result = 0
		Using cmd = _baseAccess.CreateCommand(trn)
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("UPDATE")
			sql.AppendLine("    IndoorInformation")
			sql.AppendLine("SET")
			' The eleven SET placeholders come first and the WHERE key comes last, which decides
			' the binding order used below.
			sql.AppendLine("    Quantity = ?")
			sql.AppendLine("  , TestType = ?")
			sql.AppendLine("  , RefrigerantName = ?")
			sql.AppendLine("  , TestDate = ?")
			sql.AppendLine("  , Tester = ?")
			sql.AppendLine("  , BreakerType = ?")
			sql.AppendLine("  , BreakerResult = ?")
			sql.AppendLine("  , VoltageResult1 = ?")
			sql.AppendLine("  , VoltageResult2 = ?")
			sql.AppendLine("  , VoltageResult3 = ?")
			sql.AppendLine("  , Insulation = ?")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			cmd.AddParameter(entity.Quantity)
			cmd.AddParameter(entity.TestType)
			cmd.AddParameter(entity.RefrigerantName)
			cmd.AddParameter(entity.TestDate)
			cmd.AddParameter(entity.Tester)
			cmd.AddParameter(entity.BreakerType)
			cmd.AddParameter(entity.BreakerResult)
			cmd.AddParameter(entity.VoltageResult1)
			cmd.AddParameter(entity.VoltageResult2)
			cmd.AddParameter(entity.VoltageResult3)
			cmd.AddParameter(entity.Insulation)
			' ReportNo is added last because its placeholder is the final one, in the WHERE
			' clause.
			cmd.AddParameter(entity.ReportNo)

			' Yields 0 when no row has this ReportNo. No row is created in that case.
			result += cmd.ExecuteNonQuery()
		End Using
		Return result
	End Function

	''' <summary>
	''' データを1件削除する.
	''' </summary>
	''' <param name="trn">トランザクション情報.</param>
	''' <param name="reportNo"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Delete(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal reportNo As Integer) As Integer
		Dim result = 0
		Using cmd = _baseAccess.CreateCommand(trn)
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("DELETE FROM")
			sql.AppendLine("    IndoorInformation")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			cmd.AddParameter(reportNo)

			' Yields 0 when the ReportNo is absent, otherwise the number of rows removed.
			result += cmd.ExecuteNonQuery()
		End Using
		Return result
	End Function

	''' <summary>
	''' データを1件登録する.
	''' </summary>
	''' <param name="trn">トランザクション情報.</param>
	''' <param name="entity"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Regist(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal entity As IndoorInformation) As Integer
		' Example: for ReportNo 5 with no stored row, Exists returns False and Insert runs,
		' returning 1. If the row exists, Update overwrites all eleven non-key columns.
		If Not Exists(entity.ReportNo) Then
			Return Insert(trn, entity)
		Else
			Return Update(trn, entity)
		End If
	End Function

	Public Function Read(ByVal reader As VALRIVIA.Framework.Dao.DataReader) As IndoorInformation Implements IReader(Of IndoorInformation).Read
		' Columns are read by name, so the SELECT * column order does not matter here. TestDate is
		' read as a 64-bit integer, and the four result columns are read as Double.
		Dim entity As New IndoorInformation
		entity.ReportNo = reader.GetInt32("ReportNo")
		entity.Quantity = reader.GetInt32("Quantity")
		entity.TestType = reader.GetInt32("TestType")
		entity.RefrigerantName = reader.GetString("RefrigerantName")
		entity.TestDate = reader.GetInt64("TestDate")
		entity.Tester = reader.GetString("Tester")
		entity.BreakerType = reader.GetInt32("BreakerType")
		entity.BreakerResult = reader.GetDouble("BreakerResult")
		entity.VoltageResult1 = reader.GetDouble("VoltageResult1")
		entity.VoltageResult2 = reader.GetDouble("VoltageResult2")
		entity.VoltageResult3 = reader.GetDouble("VoltageResult3")
		entity.Insulation = reader.GetString("Insulation")
		Return entity
	End Function
End Class
End Namespace
