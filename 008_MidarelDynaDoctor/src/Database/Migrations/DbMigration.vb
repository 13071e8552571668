Imports VALRIVIA.Framework

Namespace Database.Migrations
Public MustInherit Class DbMigration
    Const NameColumnIndex As Integer = 1
    Private _baseAccess As SQLiteAccess
    Private _transaction As Dao.SQLite.DbTransaction

    Public MustOverride Sub Up()

    Protected Sub New(baseAccess As SQLiteAccess, transaction As Dao.SQLite.DbTransaction)
        Me._baseAccess = baseAccess
        Me._transaction = transaction
    End Sub

    ''' <summary>
    ''' カラムが存在しない場合、【追加】する。
    ''' </summary>
    ''' <param name="tableName">対象テーブル</param>
    ''' <param name="columnName">対象カラム</param>
    ''' <param name="columnType">カラムの型</param>
    Protected Sub AlterColumn(tableName As String, columnName As String, columnType As String)
        If CanAlterColumm(tableName, columnName) Then
            AddColumn(tableName, columnName, columnType)
        End If
    End Sub

    ''' <summary>
    ''' カラムが存在しない場合、【追加】する。
    ''' </summary>
    ''' <param name="tableName">対象テーブル</param>
    ''' <param name="columnName">対象カラム</param>
    ''' <param name="columnType">カラムの型</param>
    Protected Sub AlterColumn(tableName As String, columnName As String, columnType As String, defaultValue As String)
        If CanAlterColumm(tableName, columnName) Then
            AddColumn(tableName, columnName, columnType, defaultValue)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when no column of the table matches columnName, compared ignoring case as
    ''' SQLite does for identifiers. A table that does not exist yields no rows and so also returns
    ''' True.
    ''' </summary>
    Private Function CanAlterColumm(tableName As String, columnName As String) As Boolean
        Using cmd = _baseAccess.CreateCommand()
            Dim sql As New System.Text.StringBuilder
            sql.AppendFormat("PRAGMA table_info('{0}');", tableName)
            cmd.CommandText = sql.ToString()

            Using reader As IDataReader = cmd.ExecuteReader()
                While (reader.Read())
                    Dim name = reader.GetString(NameColumnIndex)
                    If String.Equals(columnName, name, StringComparison.InvariantCultureIgnoreCase) Then
                        Return False
                    End If
                End While
            End Using
        End Using
        ' 存在していないなら操作の必要がある
        Return True
    End Function

    ''' <summary>
    ''' Builds ALTER TABLE ... ADD COLUMN name type and appends DEFAULT only for a non-blank value,
    ''' so an empty default adds none. For example OutdoorCapacity, AddtionalRefrigerantPower, REAL,
    ''' 0.0 yields ADD COLUMN AddtionalRefrigerantPower REAL DEFAULT 0.0.
    ''' </summary>
    Private Sub AddColumn(tableName As String, columnName As String, columnType As String, Optional defaultValue As String = "")
        Using cmd = _baseAccess.CreateCommand(_transaction)
            Dim sql As New System.Text.StringBuilder
            sql.AppendLine("ALTER TABLE")
            sql.AppendLine("    " & tableName)
            sql.AppendLine("ADD COLUMN")
            sql.AppendLine("    " & columnName & " " & columnType)
            If String.IsNullOrWhiteSpace(defaultValue) = False Then
                sql.AppendLine("DEFAULT")
                sql.AppendLine("    " & defaultValue)
            End If
            cmd.CommandText = sql.ToString()

            cmd.ExecuteNonQuery()
        End Using
    End Sub


    ''' <summary>
    ''' テーブルを作成する
    ''' </summary>
    ''' <param name="tableName">テーブル名称</param>
    ''' <param name="columns">カラムリスト</param>
    Protected Sub CreateTable(tableName As String, columns As IDictionary(Of String, String), keys As IEnumerable(Of String))
        Using cmd = _baseAccess.CreateCommand(_transaction)
            ' Aggregate without a seed joins the parts with commas and throws on an empty
            ' sequence, so columns and keys each need at least one entry. For IndoorRefrigerant
            ' this gives ReportNo INTEGER, Kind INTEGER, Quantity INTEGER with keys ReportNo,
            ' Kind.
            Dim columnsSql = columns.Select(Function(p) p.Key & " " & p.Value).Aggregate(Function(acc, s) acc & ", " & s)

            Dim keysSql = keys.Aggregate(Function(acc, s) acc & ", " & s)

            Dim sql As New System.Text.StringBuilder()
            sql.AppendLine("Create TABLE")
            sql.AppendLine("    " & tableName)
            sql.AppendFormat("({0}, PRIMARY KEY({1}))", columnsSql, keysSql)

            cmd.CommandText = sql.ToString()

            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
End Namespace
