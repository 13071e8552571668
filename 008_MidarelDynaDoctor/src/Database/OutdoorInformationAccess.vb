' Reads and writes the single OutdoorInformation row kept for each ReportNo through the
' SQLiteAccess given at construction. Exists and GetData query by ReportNo without a transaction.
' Insert, Update and Delete run on the caller's transaction and return affected-row counts. Regist
' chooses Insert or Update through Exists, and Read maps the current reader row into an
' OutdoorInformation for GetData.
Option Strict On
Option Explicit On
Imports Midarel.DynaDoctor.Table

Namespace Database
Public Class OutdoorInformationAccess
	Implements Database.IReader(Of OutdoorInformation)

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
		' Builds a DataTable of matching rows and reports True when it contains at least one.
		Using cmd = _baseAccess.CreateCommand()
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("SELECT")
			sql.AppendLine("    *")
			sql.AppendLine("FROM")
			sql.AppendLine("    OutdoorInformation")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			' The single placeholder takes the ReportNo.
			cmd.AddParameter(reportNo)

			Return _baseAccess.GetDataTable(cmd).Rows.Count > 0
		End Using
	End Function

	''' <summary>
	''' データを1件取得する.
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetData(ByVal reportNo As Integer) As OutdoorInformation
		' Yields the entity for the ReportNo, or Nothing when no row matches.
		Using cmd = _baseAccess.CreateCommand()
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("SELECT")
			sql.AppendLine("    *")
			sql.AppendLine("FROM")
			sql.AppendLine("    OutdoorInformation")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			cmd.AddParameter(reportNo)

			' Returning inside the loop hands back the first row only, so at most one entity
			' results. An empty result skips the loop and reaches Return Nothing.
			Using reader As New VALRIVIA.Framework.Dao.DataReader(cmd.ExecuteReader(CommandBehavior.SingleRow))
				While reader.Read()
					Return Read(reader)
				End While
			End Using
		End Using
		' Callers must be ready for Nothing when the report has no outdoor row.
		Return Nothing
	End Function

	''' <summary>
	''' データを1件追加する.
	''' </summary>
	''' <param name="trn">トランザクション情報.</param>
	''' <param name="entity"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function Insert(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal entity As OutdoorInformation) As Integer
		' Collects ExecuteNonQuery's affected-row count, so 1 means the row was stored.
		Dim result = 0
		Using cmd = _baseAccess.CreateCommand(trn)
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("INSERT INTO")
			sql.AppendLine("    OutdoorInformation")
			' No column list is given, so the six values land in the table's columns in
			' declaration order and must match the binding sequence below.
			sql.AppendLine("VALUES(")
			sql.AppendLine("    ?")
			sql.AppendLine("  , ?")
			sql.AppendLine("  , ?")
			sql.AppendLine("  , ?")
			sql.AppendLine("  , ?")
			sql.AppendLine("  , ?")
			sql.AppendLine(");")
			cmd.CommandText = sql.ToString()

			' Bound positionally: ReportNo, Quantity, InstallPlace, BreakerPlace, PipeLength,
			' AdditionalRefrigerant. Reordering these lines moves values into other columns.
			cmd.AddParameter(entity.ReportNo)
			cmd.AddParameter(entity.Quantity)
			cmd.AddParameter(entity.InstallPlace)
			cmd.AddParameter(entity.BreakerPlace)
			cmd.AddParameter(entity.PipeLength)
			cmd.AddParameter(entity.AdditionalRefrigerant)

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
	Public Function Update(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal entity As OutdoorInformation) As Integer
		Dim result = 0
		Using cmd = _baseAccess.CreateCommand(trn)
			Dim sql As New System.Text.StringBuilder()
			sql.AppendLine("UPDATE")
			sql.AppendLine("    OutdoorInformation")
			sql.AppendLine("SET")
			' The five SET placeholders precede the WHERE key, so ReportNo is bound last.
			sql.AppendLine("    Quantity = ?")
			sql.AppendLine("  , InstallPlace = ?")
			sql.AppendLine("  , BreakerPlace = ?")
			sql.AppendLine("  , PipeLength = ?")
			sql.AppendLine("  , AdditionalRefrigerant = ?")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			cmd.AddParameter(entity.Quantity)
			cmd.AddParameter(entity.InstallPlace)
			cmd.AddParameter(entity.BreakerPlace)
			cmd.AddParameter(entity.PipeLength)
			cmd.AddParameter(entity.AdditionalRefrigerant)
			cmd.AddParameter(entity.ReportNo)

			' Yields 0 when no row has this ReportNo. Update never creates one.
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
			sql.AppendLine("    OutdoorInformation")
			sql.AppendLine("WHERE")
			sql.AppendLine("    ReportNo = ?")
			sql.AppendLine(";")
			cmd.CommandText = sql.ToString()

			cmd.AddParameter(reportNo)

			' Yields the number of rows removed, 0 when the ReportNo is absent.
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
	Public Function Regist(ByVal trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, ByVal entity As OutdoorInformation) As Integer
		' Example: ReportNo 7 with no stored row is inserted and returns 1. If the row already
		' exists, its five non-key columns are overwritten.
		If Not Exists(entity.ReportNo) Then
			Return Insert(trn, entity)
		Else
			Return Update(trn, entity)
		End If
	End Function

	Public Function Read(ByVal reader As VALRIVIA.Framework.Dao.DataReader) As OutdoorInformation Implements IReader(Of OutdoorInformation).Read
		' Reads by column name. PipeLength and AdditionalRefrigerant come back as Double, and the
		' two place columns as strings.
		Dim entity As New OutdoorInformation
		entity.ReportNo = reader.GetInt32("ReportNo")
		entity.Quantity = reader.GetInt32("Quantity")
		entity.InstallPlace = reader.GetString("InstallPlace")
		entity.BreakerPlace = reader.GetString("BreakerPlace")
		entity.PipeLength = reader.GetDouble("PipeLength")
		entity.AdditionalRefrigerant = reader.GetDouble("AdditionalRefrigerant")
		Return entity
	End Function
End Class
End Namespace
