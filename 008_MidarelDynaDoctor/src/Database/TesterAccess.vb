' Reads and writes the Tester table over a shared SQLiteAccess connection, mapping each row to a
' Tester through Read. Every query passes values as positional ? parameters, so the AddParameter
' calls must follow the order of the placeholders. Reads run outside any transaction. Insert,
' Update and Delete run on commands bound to the caller's transaction and return the affected row
' count. Regist uses Exists to choose between Insert and Update.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports VALRIVIA.Framework.Dao.SQLite
Imports Midarel.DynaDoctor.Table

Namespace Database


  ''' <summary>
  ''' 作成日：2016/08/29
  ''' </summary>
  Public Class TesterAccess
    Implements IReader(Of Tester)

    ''' <summary>
    ''' Borrowed connection; this class never opens, closes or disposes it.
    ''' </summary>
    Private _baseAccess As SQLiteAccess

#Region " コンストラクタ "

    Public Sub New(ByVal baseAccess As SQLiteAccess)
      Me._baseAccess = baseAccess
    End Sub

#End Region

    ''' <summary>
    ''' 引数と同じIDを持つデータの有無
    ''' </summary>
    Public Function Exists(ByVal id As Integer) As Boolean

      ' Fills a whole DataTable only to count its rows; the result is True when at least one row
      ' has the given ID.
      Using command = _baseAccess.CreateCommand

        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("SELECT")
        sqlBase.AppendLine("    *")
        sqlBase.AppendLine("FROM")
        sqlBase.AppendLine("    Tester")
        sqlBase.AppendLine("WHERE")
        sqlBase.AppendLine("    ID = ?")
        sqlBase.AppendLine(";")
        command.CommandText = sqlBase.ToString
        ' 抽出条件
        command.AddParameter(id)

        Return _baseAccess.GetDataTable(command).Rows.Count > 0

      End Using

    End Function

    ''' <summary>
    ''' アクセス先の全データを返します。
    ''' </summary>
    Public Function GetCollection() As IEnumerable(Of Tester)

      ' Rows are added in ID order and the TesterCollection is returned as an IEnumerable.
      Dim collection = New TesterCollection

      Using command = _baseAccess.CreateCommand

        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("SELECT")
        sqlBase.AppendLine("    *")
        sqlBase.AppendLine("FROM")
        sqlBase.AppendLine("    Tester")
        sqlBase.AppendLine("ORDER BY")
        sqlBase.AppendLine("    ID")
        sqlBase.AppendLine(";")
        command.CommandText = sqlBase.ToString

        Using reader = New DataReader(command.ExecuteReader)

          While reader.Read
            collection.Add(Read(reader))
          End While

        End Using

      End Using

      Return collection

    End Function

    ''' <summary>
    ''' 引数と同じIDを持つデータを返します。
    ''' </summary>
    Public Function GetData(ByVal id As Integer) As Tester

      Using command = _baseAccess.CreateCommand

        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("SELECT")
        sqlBase.AppendLine("    *")
        sqlBase.AppendLine("FROM")
        sqlBase.AppendLine("    Tester")
        sqlBase.AppendLine("WHERE")
        sqlBase.AppendLine("    ID = ?")
        sqlBase.AppendLine(";")
        command.CommandText = sqlBase.ToString

        command.AddParameter(id)

        ' The loop returns on the first row it reads. If no row matches, control falls through to
        ' Return Nothing, so callers must check for Nothing.
        Using reader = New DataReader(command.ExecuteReader(CommandBehavior.SingleRow))

          While reader.Read
            Return Read(reader)
          End While

        End Using

      End Using

      Return Nothing

    End Function

    ''' <summary>
    ''' データを追加します。
    ''' </summary>
    Public Function Insert(ByVal trn As DbTransaction, ByVal entity As Tester) As Integer
      Dim result As Integer = 0

      Using command = _baseAccess.CreateCommand(trn)

        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("INSERT INTO")
        sqlBase.AppendLine("    Tester")
        ' No column list is given, so the eleven placeholders fill the table's columns in their
        ' declared order: ID first, then Company through Address3.
        sqlBase.AppendLine("VALUES(")
        sqlBase.AppendLine("    ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine("  , ?")
        sqlBase.AppendLine(");")
        command.CommandText = sqlBase.ToString
        ' 抽出条件
        command.AddParameter(entity.ID)
        command.AddParameter(entity.Company)
        command.AddParameter(entity.Section)
        command.AddParameter(entity.ContactName)
        command.AddParameter(entity.MailAddress)
        command.AddParameter(entity.TelephoneNo)
        command.AddParameter(entity.FacsimileNo)
        command.AddParameter(entity.PostCode)
        command.AddParameter(entity.Address1)
        command.AddParameter(entity.Address2)
        command.AddParameter(entity.Address3)

        ' result starts at 0 and takes the ExecuteNonQuery count, so one inserted row returns 1.
        result += command.ExecuteNonQuery()

      End Using

      Return result

    End Function

    ''' <summary>
    ''' データを更新します。
    ''' </summary>
    Public Function Update(ByVal trn As DbTransaction, ByVal entity As Tester) As Integer
      Dim result As Integer = 0

      Using command = _baseAccess.CreateCommand(trn)

        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("UPDATE")
        sqlBase.AppendLine("    Tester")
        sqlBase.AppendLine("SET")
        sqlBase.AppendLine("    Company = ?")
        sqlBase.AppendLine("  , Section = ?")
        sqlBase.AppendLine("  , ContactName = ?")
        sqlBase.AppendLine("  , MailAddress = ?")
        sqlBase.AppendLine("  , TelephoneNo = ?")
        sqlBase.AppendLine("  , FacsimileNo = ?")
        sqlBase.AppendLine("  , PostCode = ?")
        sqlBase.AppendLine("  , Address1 = ?")
        sqlBase.AppendLine("  , Address2 = ?")
        sqlBase.AppendLine("  , Address3 = ?")
        sqlBase.AppendLine("WHERE")
        sqlBase.AppendLine("    ID = ?")
        sqlBase.AppendLine(";")
        command.CommandText = sqlBase.ToString
        ' The ten SET values are added in SET order, and the ID for the WHERE clause must come
        ' last.
        command.AddParameter(entity.Company)
        command.AddParameter(entity.Section)
        command.AddParameter(entity.ContactName)
        command.AddParameter(entity.MailAddress)
        command.AddParameter(entity.TelephoneNo)
        command.AddParameter(entity.FacsimileNo)
        command.AddParameter(entity.PostCode)
        command.AddParameter(entity.Address1)
        command.AddParameter(entity.Address2)
        command.AddParameter(entity.Address3)
        ' 更新条件
        command.AddParameter(entity.ID)

        result += command.ExecuteNonQuery()

      End Using

      Return result

    End Function

    ''' <summary>
    ''' データを削除します。
    ''' </summary>
    Public Function Delete(ByVal trn As DbTransaction, ByVal id As Integer) As Integer

      Dim result As Integer = 0

      Using command = _baseAccess.CreateCommand(trn)

        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("DELETE FROM")
        sqlBase.AppendLine("    Tester")
        sqlBase.AppendLine("WHERE")
        sqlBase.AppendLine("    ID = ?")
        sqlBase.AppendLine(";")
        command.CommandText = sqlBase.ToString
        ' 条件
        command.AddParameter(id)

        ' Returns 0 when no row has the ID, because result only takes the count that
        ' ExecuteNonQuery reports.
        result += command.ExecuteNonQuery()

      End Using

      Return result

    End Function

    ''' <summary>
    ''' データの登録を行います。
    ''' </summary>
    Public Function Regist(ByVal trn As DbTransaction, ByVal entity As Tester) As Integer

      ' An ID already stored goes to Update and returns its count; a new ID goes to Insert.
      If Not Exists(entity.ID) Then
        Return Insert(trn, entity)
      End If

      Return Update(trn, entity)

    End Function

    Public Function Read(ByVal reader As DataReader) As Tester Implements IReader(Of Tester).Read

      ' Columns are read by name, so the reader must already be on a row, as after a True from
      ' reader.Read.
      Return New Tester With {
       .ID = reader.GetInt32("ID"), .Company = reader.GetString("Company"), .Section = reader.GetString("Section"), .ContactName = reader.GetString("ContactName"), .MailAddress = reader.GetString("MailAddress"),
       .TelephoneNo = reader.GetString("TelephoneNo"), .FacsimileNo = reader.GetString("FacsimileNo"), .PostCode = reader.GetString("PostCode"), .Address1 = reader.GetString("Address1"), .Address2 = reader.GetString("Address2"), .Address3 = reader.GetString("Address3")}

    End Function

  End Class

End Namespace
