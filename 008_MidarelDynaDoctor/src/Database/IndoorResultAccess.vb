' Holds per-item results in the IndoorResult table, keyed by ReportNo, UnitNo and ItemNo together,
' through the shared SQLiteAccess. Exists tests one full key, and GetCollection loads all results
' of a report sorted by unit and then item. Insert, Update and Delete run on the caller's
' transaction. Regist picks Insert or Update using Exists, and Read maps a reader row to an
' IndoorResult.
Option Strict On
Option Explicit On
Imports Midarel.DynaDoctor.Table

Namespace Database
Public Class IndoorResultAccess
	Implements Database.IReader(Of IndoorResult)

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
	''' <param name="unitNo">対象データの主キー.</param>
	''' <param name="itemNo">対象データの主キー.</param>
	''' <returns>判定結果.</returns>
	''' <remarks></remarks>
	Public Function Exists(ByVal reportNo As Integer, ByVal unitNo As Integer, ByVal itemNo As Integer) As Boolean
		' A row counts as existing only when all three key values match.
		Using cmd = _baseAccess.CreateCommand()
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("SELECT")
			sql.AppendLine("    *")
			sql.AppendLine("FROM")
			sql.AppendLine("    IndoorResult")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine("    AND UnitNo = ?")
			sql.AppendLine("    AND ItemNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			' Bound in placeholder order: ReportNo, UnitNo, ItemNo.
			cmd.AddParameter(reportNo)
			cmd.AddParameter(unitNo)
			cmd.AddParameter(itemNo)

			Return _baseAccess.GetDataTable(cmd).Rows.Count > 0
		End Using
	End Function

	''' <summary>
	''' 全レコード取得する.
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetCollection(ByVal reportNo As Integer) As IEnumerable(Of IndoorResult)
		' Returned empty, not Nothing, when the report has no results.
		Dim result As New IndoorResultCollection
		Using cmd = _baseAccess.CreateCommand()
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("SELECT")
			sql.AppendLine("    *")
			sql.AppendLine("FROM")
			sql.AppendLine("    IndoorResult")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine("ORDER BY")
			' With ReportNo fixed by the filter, rows come back grouped by UnitNo and ordered by
			' ItemNo within each unit. For example: unit 1 item 1, unit 1 item 2, then unit 2 item
			' 1.
			sql.AppendLine("    ReportNo, UnitNo, ItemNo")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			cmd.AddParameter(reportNo)

			Using reader As New VALRIVIA.Framework.Dao.DataReader(cmd.ExecuteReader())
				While reader.Read()
					result.Add(Read(reader))
				End While
			End Using
		End Using
		Return result
	End Function

	''' <summary>
	''' データを1件追加する.
	''' </summary>
	''' <param name="trn">トランザクション情報.</param>
	''' <param name="entity"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Insert(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal entity As IndoorResult) As Integer
		Dim result = 0
		Using cmd = _baseAccess.CreateCommand(trn)
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("INSERT INTO")
			sql.AppendLine("    IndoorResult")
			' The four values fill the table's columns in declaration order, so the binding order
			' below must be ReportNo, UnitNo, ItemNo, Result.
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
	Public Function Update(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal entity As IndoorResult) As Integer
		Dim result = 0
		Using cmd = _baseAccess.CreateCommand(trn)
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("UPDATE")
			sql.AppendLine("    IndoorResult")
			sql.AppendLine("SET")
			' Result is the only non-key column, so it is the only value changed.
			sql.AppendLine("    Result = ?")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine("    AND UnitNo = ?")
			sql.AppendLine("    AND ItemNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			' Result comes first for the SET placeholder, followed by the three key parts in the
			' order of the WHERE clause.
			cmd.AddParameter(entity.Result)
			cmd.AddParameter(entity.ReportNo)
			cmd.AddParameter(entity.UnitNo)
			cmd.AddParameter(entity.ItemNo)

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
		' Matches on ReportNo only, so every result of every unit in the report is removed in one
		' statement.
		Dim result = 0
		Using cmd = _baseAccess.CreateCommand(trn)
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("DELETE FROM")
			sql.AppendLine("    IndoorResult")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			cmd.AddParameter(reportNo)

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
	Public Function Regist(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal entity As IndoorResult) As Integer
		' With a three-part key, the same unit and item under another report is a separate row;
		' only an exact match leads to Update.
		If Not Exists(entity.ReportNo, entity.UnitNo, entity.ItemNo) Then
			Return Insert(trn, entity)
		Else
			Return Update(trn, entity)
		End If
	End Function

	Public Function Read(ByVal reader As VALRIVIA.Framework.Dao.DataReader) As IndoorResult Implements IReader(Of IndoorResult).Read
		' Result is read as a string by column name.
		Dim entity As New IndoorResult
		entity.ReportNo = reader.GetInt32("ReportNo")
		entity.UnitNo = reader.GetInt32("UnitNo")
		entity.ItemNo = reader.GetInt32("ItemNo")
		entity.Result = reader.GetString("Result")
		Return entity
	End Function
End Class
End Namespace
