' Reads rows of the ReportInformation table into SearchResultEntity objects over a shared
' SQLiteAccess connection. GetCollection puts the condition's query text into a fixed SELECT, runs
' it, and passes each row to Read. Read maps the columns through the entity's builder. Dates are
' decoded from Int64 values.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports VALRIVIA.Framework.Dao.SQLite
Imports Midarel.DynaDoctor.Table

Namespace Database

  ''' <summary>
  ''' 作成日：2016/09/01
  ''' </summary>
  Public Class ReportInformationAccess
    Implements IReader(Of SearchResultEntity)

    ''' <summary>
    ''' Shared connection passed in by the caller; this class only borrows it and never disposes it.
    ''' </summary>
    Private _baseAccess As SQLiteAccess

#Region " コンストラクタ "

    Public Sub New(ByVal baseAccess As SQLiteAccess)
      Me._baseAccess = baseAccess
    End Sub

#End Region

    Public Function GetCollection(condition As IQueryable) As IEnumerable(Of SearchResultEntity)

      Dim collection = New List(Of SearchResultEntity)

      Using command = _baseAccess.CreateCommand

        Dim sqlBase As New StringBuilder
        sqlBase.AppendLine("SELECT")
        sqlBase.AppendLine("    *")
        sqlBase.AppendLine("FROM")
        sqlBase.AppendLine("    ReportInformation")
        sqlBase.AppendLine("{0}")
        sqlBase.AppendLine(";")
        ' The ToQuery text replaces {0} as is, so it must bring its own WHERE or ORDER BY
        ' keywords.
        command.CommandText = String.Format(sqlBase.ToString(), condition.ToQuery)

        Using reader = New DataReader(command.ExecuteReader)

          While reader.Read
            collection.Add(Read(reader))
          End While

        End Using

      End Using

      Return collection

    End Function

    Public Function Read(ByVal reader As DataReader) As SearchResultEntity Implements IReader(Of SearchResultEntity).Read

      ' The date columns hold Int64 values read back with Date.FromBinary, so whatever writes them
      ' must store Date.ToBinary values for the round trip to match.
      Return New SearchResultEntity.Builder With _
          {.No = reader.GetInt32("No"), .Type = reader.GetInt32("Type"), .System = reader.GetString("System"), .Project = reader.GetString("Project"), _
           .Customer = reader.GetString("Customer"), .TestStartDate = Date.FromBinary(reader.GetInt64("TestStartDate")), .TestFinalDate = Date.FromBinary(reader.GetInt64("TestFinalDate")), .FilePath = reader.GetString("FilePath"), _
           .VersionNo = reader.GetInt32("VersionNo"), .OutdoorQuantity = reader.GetInt32("OutdoorQuantity"), .IndoorQuantity = reader.GetInt32("IndoorQuantity")}.Build

    End Function

  End Class

End Namespace
