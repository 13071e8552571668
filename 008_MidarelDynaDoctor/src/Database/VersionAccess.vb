' Manages the Version table, whose rows are addressed by No together with SystemType and are
' soft-deleted by setting DeleteFlag to '1'. Lookups run outside any transaction on the shared
' SQLiteAccess connection. Insert, Update and the soft Delete run on commands bound to the
' caller's transaction. Regist drives saving: a Name already stored for the system type is updated
' in place. A new Name gets No = MAX(No)+1, the previous No is flagged deleted, and the new row is
' inserted. GetVesionNo and GetNewNo fall back to 1 when the system type has no rows.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports VALRIVIA.Framework.Dao.SQLite
Imports Midarel.DynaDoctor.Table

Namespace Database

  ''' <summary>
  ''' バージョン情報テーブルアクッセス操作クラス
  ''' 
  ''' 作成日:2012/02/14
  ''' </summary>
  Public Class VersionAccess

    ''' <summary>共通アクセス</summary>
    Private _baseAccess As SQLiteAccess

#Region " コンストラクタ "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(ByVal baseAccess As SQLiteAccess)
      Me._baseAccess = baseAccess
    End Sub

#End Region

#Region " パブリックメソッド "

    ''' <summary>
    ''' 存在チェック
    ''' </summary>
    ''' <param name="systemType">システム種類</param>
    ''' <param name="name">名称</param>
    ''' <returns>チェック結果[true:存在]</returns>
    Public Function Exists(ByVal systemType As Integer, ByVal name As String) As Boolean

      ' No DeleteFlag condition is applied, so soft-deleted rows with the same SystemType and Name
      ' also count as existing.
      Using command = _baseAccess.CreateCommand

        ' SQL生成
        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("SELECT")
        sqlBase.AppendLine("    *")
        sqlBase.AppendLine("FROM")
        sqlBase.AppendLine("    Version")
        sqlBase.AppendLine("WHERE")
        sqlBase.AppendLine("    SystemType = ?")
        sqlBase.AppendLine("    AND Name = ?")
        sqlBase.AppendLine(";")
        command.CommandText = sqlBase.ToString

        ' 検索条件
        command.AddParameter(systemType)
        command.AddParameter(name)

        ' Loads every matching row into a DataTable only to test whether the count is above zero.
        Return _baseAccess.GetDataTable(command).Rows.Count() > 0

      End Using

    End Function

    ''' <summary>
    ''' データ取得
    ''' </summary>
    ''' <param name="no">バージョンNo</param>
    ''' <returns>バージョン情報データ</returns>
    Public Function GetData(ByVal no As Integer, ByVal systemType As Integer) As DynaDoctor.Table.Version

      Using command = _baseAccess.CreateCommand

        ' SQL生成
        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("SELECT")
        sqlBase.AppendLine("    *")
        sqlBase.AppendLine("FROM")
        sqlBase.AppendLine("    Version")
        sqlBase.AppendLine("WHERE")
        sqlBase.AppendLine("    No = ?")
        sqlBase.AppendLine("    AND SystemType = ?")
        sqlBase.AppendLine(";")
        ' Unlike GetVesionName, this query does not exclude soft-deleted rows.
        command.CommandText = sqlBase.ToString

        ' 検索条件
        command.AddParameter(no)
        command.AddParameter(systemType)

        Using reader = New DataReader(command.ExecuteReader(CommandBehavior.SingleRow))
          Dim entity As New DynaDoctor.Table.Version
          reader.GetEntity(entity)
          Return entity
        End Using

      End Using

    End Function

    ''' <summary>
    ''' バージョンNo取得
    ''' </summary>
    ''' <param name="systemType">システム種類</param>
    Public Function GetVesionNo(ByVal systemType As Integer) As Integer
      Using command = _baseAccess.CreateCommand
        ' SQL生成
        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("SELECT")
        sqlBase.AppendLine("    MAX(No) AS MaxNo")
        sqlBase.AppendLine("FROM")
        sqlBase.AppendLine("    Version")
        sqlBase.AppendLine("WHERE")
        sqlBase.AppendLine("    SystemType = ?")
        sqlBase.AppendLine(";")
        command.CommandText = sqlBase.ToString

        ' 検索条件
        command.AddParameter(systemType)

        ' MAX over no rows still returns one row, holding NULL. GetValue then yields Nothing or a
        ' value whose text is not an integer, and control falls through to Return 1.
        Using reader = New DataReader(command.ExecuteReader(CommandBehavior.SingleRow))

          ' Example: rows with No 3 and 5 return 5; a system type with no rows returns 1.
          Dim value = reader.GetValue("MaxNo")

          If Not value Is Nothing Then
            Dim str As String = value.ToString()
            Dim outi As Integer = 0
            If Integer.TryParse(str, outi) Then
              ' Parses the same text that TryParse has just accepted, so the result equals outi.
              Return Integer.Parse(value.ToString())
            End If
          End If
          Return 1

        End Using
      End Using
    End Function

    ''' <summary>
    ''' バージョン名称取得
    ''' </summary>
    ''' <param name="no">バージョンNo</param>
    ''' <param name="systemType">システム種類</param>
    Public Function GetVesionName(ByVal no As Integer, ByVal systemType As Integer) As String

      Using command = _baseAccess.CreateCommand

        ' SQL生成
        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("SELECT")
        sqlBase.AppendLine("    Name")
        sqlBase.AppendLine("FROM")
        sqlBase.AppendLine("    Version")
        sqlBase.AppendLine("WHERE")
        sqlBase.AppendLine("    No = ?")
        sqlBase.AppendLine("    AND SystemType = ?")
        ' Soft-deleted versions are hidden here. When no live row matches, the loop never runs and
        ' String.Empty is returned.
        sqlBase.AppendLine("    AND DeleteFlag <> '1'")
        sqlBase.AppendLine(";")
        command.CommandText = sqlBase.ToString

        ' 検索条件
        command.AddParameter(no)
        command.AddParameter(systemType)

        Using reader = New DataReader(command.ExecuteReader(CommandBehavior.SingleRow))

          While reader.Read
            Return reader.GetString("Name")
          End While

        End Using

      End Using

      Return String.Empty

    End Function

    ''' <summary>
    ''' 新しいバージョンNoを取得する
    ''' </summary>
    Private Function GetNewNo(ByVal systemType As Integer) As Integer

      Using command = _baseAccess.CreateCommand
        ' SQL生成
        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("SELECT")
        ' In SQLite, NULL + 1 is still NULL, so an empty system type falls through to Return 1.
        ' Example: a highest No of 4 yields 5.
        sqlBase.AppendLine("    MAX(No) + 1 AS NewNo")
        sqlBase.AppendLine("FROM")
        sqlBase.AppendLine("    Version")
        sqlBase.AppendLine("WHERE")
        sqlBase.AppendLine("    SystemType = ?")
        sqlBase.AppendLine(";")
        command.CommandText = sqlBase.ToString
        ' 検索条件
        command.AddParameter(systemType)

        Using reader = New DataReader(command.ExecuteReader(CommandBehavior.SingleRow))
          Dim value = reader.GetValue("NewNo") ' SQLiteにCase文がなかった

          If Not value Is Nothing Then
            Dim str As String = value.ToString()
            Dim outi As Integer = 0
            If Integer.TryParse(str, outi) Then
              Return Integer.Parse(value.ToString())
            End If
          End If
          Return 1

        End Using
      End Using

    End Function

    ''' <summary>
    ''' データ登録
    ''' </summary>
    ''' <param name="trn">トランザクション</param>
    ''' <param name="entity">バージョン情報</param>
    Public Function Insert(ByVal trn As DbTransaction, ByVal entity As DynaDoctor.Table.Version) As Integer
      Dim result As Integer = 0
      Using command = _baseAccess.CreateCommand(trn)
        ' SQL生成
        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("INSERT INTO")
        sqlBase.AppendLine("    Version")
        ' No column list is given, so the six values fill the columns in table order: No,
        ' SystemType, Name, BackupFile, Updated, DeleteFlag.
        sqlBase.AppendLine("VALUES(")
        sqlBase.AppendLine("    ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine(");")
        command.CommandText = sqlBase.ToString

        ' パラメタ設定
        command.AddParameter(entity.No)
        command.AddParameter(entity.SystemType)
        command.AddParameter(entity.Name)
        command.AddParameter(entity.BackupFile)
        command.AddParameter(entity.Updated)
        command.AddParameter(entity.DeleteFlag)

        result += command.ExecuteNonQuery()

      End Using
      Return result
    End Function

    ''' <summary>
    ''' バージョン情報更新
    ''' </summary>
    ''' <param name="trn">トランザクション</param>
    ''' <param name="entity">バージョン情報</param>
    ''' <returns>更新件数</returns>
    Public Function Update(ByVal trn As DbTransaction, ByVal entity As DynaDoctor.Table.Version) As Integer
      Dim result As Integer = 0

      Using command = _baseAccess.CreateCommand(trn)

        ' SQL生成
        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("UPDATE")
        sqlBase.AppendLine("    Version")
        sqlBase.AppendLine("SET")
        sqlBase.AppendLine("    Name = ?")
        sqlBase.AppendLine("  , BackupFile = ?")
        sqlBase.AppendLine("  , Updated = ?")
        sqlBase.AppendLine("  , DeleteFlag = ?")
        sqlBase.AppendLine("WHERE")
        sqlBase.AppendLine("    No = ?")
        sqlBase.AppendLine("    AND SystemType = ?")
        sqlBase.AppendLine(";")
        command.CommandText = sqlBase.ToString

        ' No and SystemType are not changed here; they are added last because they identify the
        ' row in the WHERE clause.
        command.AddParameter(entity.Name)
        command.AddParameter(entity.BackupFile)
        command.AddParameter(entity.Updated)
        command.AddParameter(entity.DeleteFlag)

        ' 更新条件
        command.AddParameter(entity.No)
        command.AddParameter(entity.SystemType)

        result += command.ExecuteNonQuery()

      End Using

      Return result
    End Function

    ''' <summary>
    ''' 削除
    ''' </summary>
    ''' <param name="trn">トランザクション</param>
    ''' <param name="no">バージョンNo.</param>
    ''' <param name="systemType">システム種類</param>
    ''' <returns>更新件数</returns>
    Public Function Delete(ByVal trn As DbTransaction, ByVal no As Integer, ByVal systemType As Integer) As Integer

      Dim result As Integer = 0

      Using command = _baseAccess.CreateCommand(trn)

        ' SQL生成
        Dim sqlBase As New StringBuilder
        ' A soft delete: every row matching No and SystemType is only flagged, so Exists and
        ' GetData still see it.
        sqlBase.AppendLine("UPDATE")
        sqlBase.AppendLine("    Version")
        sqlBase.AppendLine("SET")
        sqlBase.AppendLine("    DeleteFlag = '1'")
        sqlBase.AppendLine("WHERE")
        sqlBase.AppendLine("    No = ?")
        sqlBase.AppendLine("    AND SystemType = ?")
        sqlBase.AppendLine(";")
        command.CommandText = sqlBase.ToString

        ' 削除条件
        command.AddParameter(no)
        command.AddParameter(systemType)

        result += command.ExecuteNonQuery()

      End Using

      Return result

    End Function

    ''' <summary>
    ''' データの登録を行います。
    ''' </summary>
    ''' <param name="trn">トランザクション</param>
    ''' <param name="entity">バージョンデータ</param>
    ''' <returns>登録件数</returns>
    ''' <remarks>名前が存在する場合は更新扱い、
    ''' はじめて保存した場合は、バージョンNoに1を加えた値。DELTAPROでは一つ前のバージョンを削除している</remarks>
    Public Function Regist(ByVal trn As DbTransaction, ByVal entity As DynaDoctor.Table.Version) As Integer

      ' Because Exists ignores DeleteFlag, a soft-deleted Name also takes this branch, and Update
      ' then writes the entity's own DeleteFlag back.
      If Exists(entity.SystemType, entity.Name) Then

        Return Update(trn, entity)

      Else

        ' Overwrites the caller's entity.No, so the caller sees the assigned number afterwards.
        entity.No = GetNewNo(entity.SystemType)

        ' Example: with a highest No of 4, the entity gets No 5, version 4 is flagged deleted and
        ' version 5 is inserted. The result is 1 + 1 = 2. On a first save, the Delete targets No
        ' 0, matches nothing and adds 0.
        Return 0 + Delete(trn, entity.No - 1, entity.SystemType) _
          + Insert(trn, entity)

      End If

    End Function

#End Region

  End Class

End Namespace
