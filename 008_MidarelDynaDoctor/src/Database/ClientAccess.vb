' Reads and writes rows of the Client table over a shared SQLiteAccess, using hand-built SQL whose
' positional ? markers are filled through AddParameter. Exists, GetData and GetCollection build
' their own commands without a transaction. Each row they read is turned into a Client by the
' private Read method, which also serves the IReader interface. Insert, Update and Delete take the
' caller's DbTransaction and return the row count that ExecuteNonQuery reports. Regist chooses
' between Insert and Update by first calling Exists on the entity's ID.
Imports Midarel.DynaDoctor.Table

Namespace Database
	Public Class ClientAccess
		Implements IReader(Of Table.Client)

		''' <summary>SQLiteアクセスオブジェクト</summary>
		Private _baseAccess As SQLiteAccess

		''' <summary>コンストラクタ</summary>
		Public Sub New(baseAccess As SQLiteAccess)
			' The SQLiteAccess is only stored here; every command in this class is created from
			' it, and no method here disposes it.
			_baseAccess = baseAccess
		End Sub

		''' <summary>レコード存在チェック</summary>
		Public Function Exists(id As Integer) As Boolean
			' Exists fetches whole rows into a DataTable only to count them: any count above zero
			' means the ID is present. Its command is created without a transaction.
			Using command As VALRIVIA.Framework.Dao.SQLite.DbCommand = _baseAccess.CreateCommand()
				Dim builder As New System.Text.StringBuilder
				builder.AppendLine("SELECT")
				builder.AppendLine("    *")
				builder.AppendLine("FROM")
				builder.AppendLine("    Client")
				builder.AppendLine("WHERE")
				builder.AppendLine("    ID = ?")
				builder.AppendLine(";")

				command.CommandText = builder.ToString
				AddParameter(command, id)
				Return _baseAccess.GetDataTable(command).Rows.Count > 0
			End Using
		End Function

		''' <summary>コレクション取得</summary>
		Public Function GetCollection() As System.Collections.Generic.IEnumerable(Of Client)
			' The result starts empty, so a table with no rows returns an empty collection rather
			' than Nothing.
			Dim result As New ClientCollection

			Using command As VALRIVIA.Framework.Dao.SQLite.DbCommand = _baseAccess.CreateCommand
				Dim builder As New System.Text.StringBuilder

				builder.AppendLine("SELECT")
				builder.AppendLine("    *")
				builder.AppendLine("FROM")
				builder.AppendLine("    Client")
				' ORDER BY ID returns clients in ascending ID order; stored IDs 3, 1, 2 come back
				' as 1, 2, 3.
				builder.AppendLine("ORDER BY")
				builder.AppendLine("    ID")
				builder.AppendLine(";")


				command.CommandText = builder.ToString
				' Rows are converted one at a time by Read. Because the Using blocks are nested,
				' the reader is closed before the command is disposed.
				Using reader = New VALRIVIA.Framework.Dao.DataReader(command.ExecuteReader)
					While reader.Read
						result.Add(Read(reader))
					End While
				End Using
			End Using

			Return result
		End Function

		''' <summary>データ取得</summary>
		Public Function GetData(id As Integer) As Table.Client
			Using command As VALRIVIA.Framework.Dao.SQLite.DbCommand = _baseAccess.CreateCommand()
				Dim builder As New System.Text.StringBuilder

				builder.AppendLine("SELECT")
				builder.AppendLine("    *")
				builder.AppendLine("FROM")
				builder.AppendLine("    Client")
				builder.AppendLine("WHERE")
				builder.AppendLine("    ID = ?")
				builder.AppendLine(";")

				command.CommandText = builder.ToString
				AddParameter(command, id)
				' SingleRow asks the provider for at most one row, and the loop body returns on
				' the first row, so the loop runs at most once.
				Using reader = New VALRIVIA.Framework.Dao.DataReader(command.ExecuteReader(CommandBehavior.SingleRow))
					While reader.Read
						Return Read(reader)
					End While
				End Using
			End Using

			' This line is reached only when no row has the given ID, so callers must handle
			' Nothing.
			Return Nothing
		End Function

	#Region "書き込み"

		''' <summary>挿入</summary>
		Public Function Insert(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.Client) As Integer
			Dim result As Integer = 0

			' The command is created from trn. Nothing in this class commits or rolls back, so
			' that is left to the caller.
			Using command As VALRIVIA.Framework.Dao.SQLite.DbCommand = _baseAccess.CreateCommand(trn)
				Dim builder As New System.Text.StringBuilder

				builder.AppendLine("INSERT INTO")
				builder.AppendLine("    Client")
				' VALUES has no column list, so the eleven ? markers are matched to the table's
				' columns in table order. The AddParameter calls below must keep the same order
				' and count, or values land in the wrong columns or the statement fails.
				builder.AppendLine("VALUES(")
				builder.AppendLine("    ?")
				builder.AppendLine("  , ?")
				builder.AppendLine("  , ?")
				builder.AppendLine("  , ?")
				builder.AppendLine("  , ?")
				builder.AppendLine("  , ?")
				builder.AppendLine("  , ?")
				builder.AppendLine("  , ?")
				builder.AppendLine("  , ?")
				builder.AppendLine("  , ?")
				builder.AppendLine("  , ?")
				builder.AppendLine(");")

				command.CommandText = builder.ToString
				AddParameter(command, entity.ID)
				AddParameter(command, entity.Company)
				AddParameter(command, entity.Section)
				AddParameter(command, entity.ContactName)
				AddParameter(command, entity.MailAddress)
				AddParameter(command, entity.TelephoneNo)
				AddParameter(command, entity.FacsimileNo)
				AddParameter(command, entity.PostCode)
				AddParameter(command, entity.Address1)
				AddParameter(command, entity.Address2)
				AddParameter(command, entity.Address3)
				' ExecuteNonQuery returns the affected row count, which is normally 1 for a
				' single-row insert.
				result += command.ExecuteNonQuery
			End Using

			Return result
		End Function

		''' <summary>更新</summary>
		Public Function Update(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.Client) As Integer
			Dim result As Integer = 0

			Using command As VALRIVIA.Framework.Dao.SQLite.DbCommand = _baseAccess.CreateCommand(trn)
				Dim builder As New System.Text.StringBuilder
				builder.AppendLine("UPDATE")
				builder.AppendLine("    Client")
				builder.AppendLine("SET")
				builder.AppendLine("    Company = ?")
				builder.AppendLine("  , Section = ?")
				builder.AppendLine("  , ContactName = ?")
				builder.AppendLine("  , MailAddress = ?")
				builder.AppendLine("  , TelephoneNo = ?")
				builder.AppendLine("  , FacsimileNo = ?")
				builder.AppendLine("  , PostCode = ?")
				builder.AppendLine("  , Address1 = ?")
				builder.AppendLine("  , Address2 = ?")
				builder.AppendLine("  , Address3 = ?")
				builder.AppendLine("WHERE")
				builder.AppendLine("    ID = ?")
				builder.AppendLine(";")

				command.CommandText = builder.ToString
				AddParameter(command, entity.Company)
				AddParameter(command, entity.Section)
				AddParameter(command, entity.ContactName)
				AddParameter(command, entity.MailAddress)
				AddParameter(command, entity.TelephoneNo)
				AddParameter(command, entity.FacsimileNo)
				AddParameter(command, entity.PostCode)
				AddParameter(command, entity.Address1)
				AddParameter(command, entity.Address2)
				AddParameter(command, entity.Address3)
				' ID is added last because its ? marker is the one in WHERE, after the ten SET
				' markers. Shifting the order would pair values with the wrong columns or the
				' wrong row.
				AddParameter(command, entity.ID)
				' An ID that matches no row updates nothing and returns 0 without raising an
				' error.
				result += command.ExecuteNonQuery
			End Using

			Return result
		End Function

		''' <summary>削除</summary>
		Public Function Delete(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, id As Integer) As Integer
			Dim result As Integer = 0

			Using command As VALRIVIA.Framework.Dao.SQLite.DbCommand = _baseAccess.CreateCommand(trn)
				Dim builder As New System.Text.StringBuilder
				builder.AppendLine("DELETE FROM")
				builder.AppendLine("    Client")
				builder.AppendLine("WHERE")
				builder.AppendLine("    ID = ?")
				builder.AppendLine(";")

				command.CommandText = builder.ToString
				AddParameter(command, id)
				' This returns 0 when no row has the ID.
				result += command.ExecuteNonQuery
			End Using

			Return result
		End Function

		''' <summary>登録（挿入・更新）</summary>
		Public Function Regist(trn As VALRIVIA.Framework.Dao.SQLite.DbTransaction, entity As Table.Client) As Integer
			' Exists runs on its own command, created without trn. For example, entity.ID 12 with
			' no stored row takes the Insert path and returns its row count. If row 12 exists,
			' Update overwrites every column except ID.
			If Not Exists(entity.ID) Then
				Return Insert(trn, entity)
			Else
				Return Update(trn, entity)
			End If
		End Function

		#End Region

		#Region "読み込み"

		''' <summary>読み込み</summary>
		Private Function Read(reader As VALRIVIA.Framework.Dao.DataReader) As Client Implements IReader(Of Client).Read
			' A new Client is built for each row, so rows never share an instance.
			Dim result As New Client

			' Columns are looked up by name, so this mapping does not depend on column order,
			' unlike Insert. ID is read with GetInt32 and every other column with GetString.
			result.ID = reader.GetInt32("ID")
			result.Company = reader.GetString("Company")
			result.Section = reader.GetString("Section")
			result.ContactName = reader.GetString("ContactName")
			result.MailAddress = reader.GetString("MailAddress")
			result.TelephoneNo = reader.GetString("TelephoneNo")
			result.FacsimileNo = reader.GetString("FacsimileNo")
			result.PostCode = reader.GetString("PostCode")
			result.Address1 = reader.GetString("Address1")
			result.Address2 = reader.GetString("Address2")
			result.Address3 = reader.GetString("Address3")

			Return result
		End Function

		#End Region

	End Class
End Namespace
