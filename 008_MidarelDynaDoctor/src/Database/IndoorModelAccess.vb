' Stores the per-unit model rows of a report in the IndoorModel table, keyed by ReportNo and
' UnitNo together, through the shared SQLiteAccess. Exists checks one composite key, and
' GetCollection returns every unit of a report, sorted by unit number. Insert, Update and Delete
' work on the caller's transaction. Regist uses Exists to choose between Insert and Update, and
' Read maps one reader row into an IndoorModel for GetCollection.
Option Strict On
Option Explicit On
Imports Midarel.DynaDoctor.Table

Namespace Database
Public Class IndoorModelAccess
	Implements Database.IReader(Of IndoorModel)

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
	''' <returns>判定結果.</returns>
	''' <remarks></remarks>
	Public Function Exists(ByVal reportNo As Integer, ByVal unitNo As Integer) As Boolean
		' Both key parts must match, so the same UnitNo under a different ReportNo does not count
		' as existing.
		Using cmd = _baseAccess.CreateCommand()
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("SELECT")
			sql.AppendLine("    *")
			sql.AppendLine("FROM")
			sql.AppendLine("    IndoorModel")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine("    AND UnitNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			' Bound in the order of the placeholders: ReportNo first, then UnitNo.
			cmd.AddParameter(reportNo)
			cmd.AddParameter(unitNo)

			Return _baseAccess.GetDataTable(cmd).Rows.Count > 0
		End Using
	End Function

	''' <summary>
	''' 全レコード取得する.
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetCollection(ByVal reportNo As Integer) As IEnumerable(Of IndoorModel)
		' Filled row by row below; if the report has no units, the collection is returned empty
		' rather than as Nothing.
		Dim result As New IndoorModelCollection
		Using cmd = _baseAccess.CreateCommand()
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("SELECT")
			sql.AppendLine("    *")
			sql.AppendLine("FROM")
			sql.AppendLine("    IndoorModel")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine("ORDER BY")
			' Every row already shares the filtered ReportNo, so the ordering is effectively by
			' UnitNo ascending.
			sql.AppendLine("    ReportNo, UnitNo")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			cmd.AddParameter(reportNo)

			' Reads all matching rows, converting each one through Read.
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
	Public Function Insert(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal entity As IndoorModel) As Integer
		Dim result = 0
		Using cmd = _baseAccess.CreateCommand(trn)
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("INSERT INTO")
			sql.AppendLine("    IndoorModel")
			' Without a column list, the five values go to the table's columns in declaration
			' order: ReportNo, UnitNo, InstallPlace, ModelName, SerialNo, as bound below.
			sql.AppendLine("VALUES(")
			sql.AppendLine("    ?")
			sql.AppendLine("  , ?")
			sql.AppendLine("  , ?")
			sql.AppendLine("  , ?")
			sql.AppendLine("  , ?")
			sql.AppendLine(");")
			cmd.CommandText = sql.ToString()

			cmd.AddParameter(entity.ReportNo)
			cmd.AddParameter(entity.UnitNo)
			cmd.AddParameter(entity.InstallPlace)
			cmd.AddParameter(entity.ModelName)
			cmd.AddParameter(entity.SerialNo)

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
	Public Function Update(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal entity As IndoorModel) As Integer
		Dim result = 0
		Using cmd = _baseAccess.CreateCommand(trn)
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("UPDATE")
			sql.AppendLine("    IndoorModel")
			sql.AppendLine("SET")
			' Only the three non-key columns are changed; the composite key identifies the row and
			' is never rewritten.
			sql.AppendLine("    InstallPlace = ?")
			sql.AppendLine("  , ModelName = ?")
			sql.AppendLine("  , SerialNo = ?")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine("    AND UnitNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			cmd.AddParameter(entity.InstallPlace)
			cmd.AddParameter(entity.ModelName)
			cmd.AddParameter(entity.SerialNo)
			' The key parameters come last to match the two WHERE placeholders, with ReportNo
			' before UnitNo.
			cmd.AddParameter(entity.ReportNo)
			cmd.AddParameter(entity.UnitNo)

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
		' Filters on ReportNo alone, so it removes every unit of the report. The return value can
		' be greater than 1, for example 3 for a report with three units.
		Dim result = 0
		Using cmd = _baseAccess.CreateCommand(trn)
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("DELETE FROM")
			sql.AppendLine("    IndoorModel")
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
	Public Function Regist(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal entity As IndoorModel) As Integer
		' Example: ReportNo 5 with UnitNo 2 absent leads to an insert, while an existing pair
		' leads to an update of InstallPlace, ModelName and SerialNo.
		If Not Exists(entity.ReportNo, entity.UnitNo) Then
			Return Insert(trn, entity)
		Else
			Return Update(trn, entity)
		End If
	End Function

	Public Function Read(ByVal reader As VALRIVIA.Framework.Dao.DataReader) As IndoorModel Implements IReader(Of IndoorModel).Read
		' All three descriptive fields are read as strings by column name.
		Dim entity As New IndoorModel
		entity.ReportNo = reader.GetInt32("ReportNo")
		entity.UnitNo = reader.GetInt32("UnitNo")
		entity.InstallPlace = reader.GetString("InstallPlace")
		entity.ModelName = reader.GetString("ModelName")
		entity.SerialNo = reader.GetString("SerialNo")
		Return entity
	End Function
End Class
End Namespace
