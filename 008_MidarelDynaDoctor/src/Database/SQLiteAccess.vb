' Owns the single SQLite connection that the table access classes share, and hands out commands,
' adapters, transactions and filled DataTables built on it. The parameterless constructor builds
' the connection string from the ConnectionString app setting and the app document path. Both
' constructors end in Open, which closes and disposes any earlier connection before creating a new
' DataSource and connecting. Dispose closes the connection and sets both fields to Nothing, so any
' later call that uses them fails.
Imports System.Data
Imports VALRIVIA.Framework.Dao
Imports VALRIVIA.Framework.Dao.SQLite


Namespace Database


  Public NotInheritable Class SQLiteAccess
    Implements IDisposable

    Private _dataSource As DataSource

    Private _connection As DbConnection

#Region " コンストラクタ "

    ''' <summary>
    ''' 標準接続でアクセスオブジェクトを生成します。
    ''' </summary>
    Public Sub New()
      ' The document path is passed to String.Format as the first argument, so any {0} in the
      ' configured setting becomes that folder.
      Me.New(String.Format(VALRIVIA.Framework.Util.AppUtils.GetAppSetting("ConnectionString"), Midarel.DynaDoctor.Common.Util.AppUtils.GetAppDocumentPath()))
    End Sub

    ''' <summary>
    ''' 指定された文字列で接続して、アクセスオブジェクトを生成します。
    ''' </summary>
    Public Sub New(ByVal connectionString As String)
      Me.Open(connectionString)
    End Sub

#End Region

#Region " ファイル操作関連 "

    Public Sub Open(ByVal connectionString As String)

      ' State is tested as flags, so a connection that is open and also busy still counts as open
      ' and gets closed.
      If Not _connection Is Nothing AndAlso (_connection.State And ConnectionState.Open) = ConnectionState.Open Then
        _connection.Close()
      End If
      If Not _connection Is Nothing Then _connection.Dispose()
      _dataSource = New DataSource()
      _dataSource.ConnectionString = connectionString
      _dataSource.Password = "YOUR_DB_PASSWORD"
      _connection = New DbConnection(_dataSource)

      ' データベースに接続します
      _connection.Open()

    End Sub

    Public Sub Close()
      If (Not _connection Is Nothing) AndAlso ((_connection.State And ConnectionState.Open) = ConnectionState.Open) Then
        _connection.Close()
      End If
    End Sub

    ''' <summary>
    ''' 生成されるアクセスに対してNewCommandは必要ありません。
    ''' </summary>
    Public Function BeginTransaction() As IDbTransaction
      ' Commands created through CreateCommand(trn) join this transaction; commit and rollback are
      ' left to the caller.
      Return _connection.BeginTransaction()
    End Function

#End Region

#Region " DataCommand生成 "

    Public Function CreateCommand() As SQLite.DbCommand
      Return New DbCommand(_connection)
    End Function


    Public Function CreateCommand(ByVal trn As DbTransaction) As SQLite.DbCommand
      Return New DbCommand(_connection, trn)
    End Function

    Public Function CreateCommand(ByVal commandText As String) As DbCommand
      Return New DbCommand(commandText, _connection)
    End Function


    Public Function CreateCommand(ByVal commandText As String, ByVal trn As DbTransaction) As DbCommand
      Return New DbCommand(commandText, _connection, trn)
    End Function

#End Region

#Region " DataAdapter生成 "

    Public Function CreateAdapter() As DataAdapter
      Return New DataAdapter(_dataSource.DbProviderFactory.CreateDataAdapter())
    End Function

#End Region

    ''' <summary>
    ''' The command built here is disposed when the Using ends, after the table has already been
    ''' filled.
    ''' </summary>
    Public Function GetDataTable(ByVal query As String) As DataTable
      Using command = New DbCommand(query, _connection)
        Return GetDataTable(command)
      End Using
    End Function

    Public Function GetDataTable(ByVal command As DbCommand) As DataTable

      Dim result As DataTable = Nothing
      Using adapter = New DataAdapter(_dataSource.DbProviderFactory.CreateDataAdapter())
        adapter.SelectCommand = command
        Dim dataset = New DataSet
        adapter.Fill(dataset)
        ' Fill yields no table when the command returns no result set, and Nothing is returned in
        ' that case.
        If dataset.Tables.Count <> 0 Then result = dataset.Tables(0)
      End Using

      Return result

    End Function

#Region " IDisposable Support "

    ''' <summary>
    ''' Guards Dispose so that a second call does nothing.
    ''' </summary>
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Sub Dispose(ByVal disposing As Boolean)
      ' The disposing flag is not consulted, so the same cleanup runs whatever value is passed.
      If Not Me.disposedValue Then

        Me.Close()
        If Not _connection Is Nothing Then _connection.Dispose()
        _connection = Nothing
        _dataSource = Nothing

      End If
      Me.disposedValue = True
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
      ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
      Dispose(True)
      GC.SuppressFinalize(Me)
    End Sub

#End Region

  End Class

End Namespace
