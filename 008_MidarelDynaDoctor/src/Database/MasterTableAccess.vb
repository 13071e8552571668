' Runs database-wide queries on the SQLite file through the shared SQLiteAccess: it counts tables,
' reads the free-page count and compacts the file. It works through DataSet fills and plain
' commands rather than entity mapping.
Option Strict On
Option Explicit On

Namespace Database
Public NotInheritable Class MasterTableAccess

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
	Public Sub New(ByVal baseAccess As Database.SQLiteAccess)
		'依存関係を設定する.
		_baseAccess = baseAccess
	End Sub

	''' <summary>
	''' テーブルの件数を取得する.
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetTableCount() As Integer
		' Fills a DataSet from sqlite_master filtered to type 'table', so indexes, views and
		' triggers are not counted.
		Using adapter = _baseAccess.CreateAdapter()
			Using cmd = _baseAccess.CreateCommand()
				Dim sql As New System.Text.StringBuilder()
				sql.AppendLine("SELECT")
				sql.AppendLine("    *")
				sql.AppendLine("FROM")
				sql.AppendLine("    sqlite_master")
				sql.AppendLine("WHERE")
				sql.AppendLine("     type = 'table'")
				sql.AppendLine(";")
				cmd.CommandText = sql.ToString()

				adapter.SelectCommand = CType(cmd, System.Data.IDbCommand)
				Dim ds As New System.Data.DataSet
				adapter.Fill(ds)
				' Guards against a fill that produced no DataTable, returning 0 instead of
				' indexing an empty collection.
				If ds.Tables.Count = 0 Then
					Return 0
				Else
					Return ds.Tables(0).Rows.Count
				End If
			End Using
		End Using
	End Function


	''' <summary>
	''' 空き領域を取得する.
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetFreeListCount() As Long
		Using adapter = _baseAccess.CreateAdapter()
			Using cmd = _baseAccess.CreateCommand("PRAGMA freelist_count;")
				adapter.SelectCommand = CType(cmd, System.Data.IDbCommand)
				Dim ds As New System.Data.DataSet
				adapter.Fill(ds)
				If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then
					Return 0
				Else
					' The cell is converted to Long; a missing table or row returns 0 above.
					Return Convert.ToInt64(ds.Tables(0).Rows(0)(0))
				End If
			End Using
		End Using
	End Function

	''' <summary>
	''' データベースの最適整理を行う.
	''' </summary>
	''' <remarks></remarks>
	Public Sub Maintenance()
		' VACUUM rebuilds the file and releases the free pages counted by GetFreeListCount. The
		' command takes no transaction argument, and SQLite rejects VACUUM inside an open
		' transaction.
		Using cmd = _baseAccess.CreateCommand()
			cmd.CommandText = "VACUUM;"
			cmd.ExecuteNonQuery()
		End Using
	End Sub

End Class
End Namespace
