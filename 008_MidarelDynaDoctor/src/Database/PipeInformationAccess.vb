' Persists PipeInformation rows, where each report stores one Length per pipe Size, so ReportNo
' plus Size form the key. The shared SQLiteAccess creates every command. Reads run without a
' transaction, and writes use the caller's. Regist checks Exists with ReportNo and Size to choose
' between Insert and Update, and GetCollection maps each row through Read.
Imports System.Text
Imports VALRIVIA.Framework.Dao
Imports Midarel.DynaDoctor.Table

Namespace Database
    Public Class PipeInformationAccess
        Implements IReader(Of PipeInformation)

        ''' <summary>
        ''' Connection helper given to the constructor and used for every command below.
        ''' </summary>
        Private _baseAccess As SQLiteAccess

        Public Sub New(baseAccess As SQLiteAccess)
            _baseAccess = baseAccess
        End Sub

        ''' <summary>
        ''' Size is a Double compared with SQL equality, so only an exactly equal stored value
        ''' counts, e.g. 12.7 matches 12.7 but not 12.70001.
        ''' </summary>
        Public Function Exists(reportNo As Integer, size As Double) As Boolean
            Dim exst As Boolean

            Using cmd = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    PipeInformation")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND Size = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(reportNo)
                cmd.AddParameter(size)
                exst = _baseAccess.GetDataTable(cmd).Rows.Count > 0
            End Using

            Return exst
        End Function

        ''' <summary>
        ''' Returns the report's pipe rows in ascending Size order; a report with no rows yields an
        ''' empty collection.
        ''' </summary>
        Public Function GetCollection(reportNo As Integer) As IEnumerable(Of PipeInformation)
            Dim collection As New PipeInformationCollection

            Using cmd = _baseAccess.CreateCommand()

                Dim sql As New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("    *")
                sql.AppendLine("FROM")
                sql.AppendLine("    PipeInformation")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("ORDER BY")
                sql.AppendLine("    ReportNo, Size")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(reportNo)
                ' Each row is mapped through Read while the reader is positioned on it.
                Using reader = New DataReader(cmd.ExecuteReader())
                    While reader.Read
                        collection.Add(Read(reader))
                    End While
                End Using
            End Using

            Return collection
        End Function

        ''' <summary>
        ''' Inserts ReportNo, Size and Length by position into the table's columns and returns the
        ''' affected row count.
        ''' </summary>
        Public Function Insert(trn As SQLite.DbTransaction, entity As PipeInformation) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("INSERT INTO")
                sql.AppendLine("    PipeInformation")
                sql.AppendLine("VALUES(")
                sql.AppendLine("    ?")
                sql.AppendLine("  , ?")
                sql.AppendLine("  , ?")
                sql.AppendLine(");")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(entity.ReportNo)
                cmd.AddParameter(entity.Size)
                cmd.AddParameter(entity.Length)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret
        End Function

        ''' <summary>
        ''' Changes only Length, for the row whose ReportNo and Size both match; a Size not stored
        ''' exactly gives 0 rows.
        ''' </summary>
        Public Function Update(trn As SQLite.DbTransaction, entity As PipeInformation) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("UPDATE")
                sql.AppendLine("    PipeInformation")
                sql.AppendLine("SET")
                sql.AppendLine("    Length = ?")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine("    AND Size = ?")
                sql.AppendLine(";")

                ' Length goes first to fill the SET placeholder, followed by the two WHERE keys in
                ' order.
                cmd.CommandText = sql.ToString()
                cmd.AddParameter(entity.Length)
                cmd.AddParameter(entity.ReportNo)
                cmd.AddParameter(entity.Size)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret
        End Function

        ''' <summary>
        ''' Clears every pipe size of the report in one statement; the return value is the count
        ''' removed, or 0 if there were none.
        ''' </summary>
        Public Function Delete(trn As SQLite.DbTransaction, reportNo As Integer) As Integer
            Dim ret As Integer = 0

            Using cmd = _baseAccess.CreateCommand(trn)

                Dim sql As New StringBuilder
                sql.AppendLine("DELETE FROM")
                sql.AppendLine("    PipeInformation")
                sql.AppendLine("WHERE")
                sql.AppendLine("    ReportNo = ?")
                sql.AppendLine(";")

                cmd.CommandText = sql.ToString()
                cmd.AddParameter(reportNo)
                ret += cmd.ExecuteNonQuery()
            End Using

            Return ret
        End Function

        ''' <summary>
        ''' Upsert keyed on ReportNo and Size: an unseen size becomes a new row, and a known one has
        ''' its Length replaced. Exists runs on a command not bound to trn.
        ''' </summary>
        Public Function Regist(trn As SQLite.DbTransaction, entity As PipeInformation) As Integer
            If Not Exists(entity.ReportNo, entity.Size) Then
                Return Insert(trn, entity)
            Else
                Return Update(trn, entity)
            End If
        End Function

        ''' <summary>
        ''' Size and Length are both read as Double, and ReportNo as Int32.
        ''' </summary>
        Public Function Read(reader As DataReader) As PipeInformation Implements IReader(Of PipeInformation).Read
            Dim entity As New PipeInformation()
            entity.ReportNo = reader.GetInt32("ReportNo")
            entity.Size = reader.GetDouble("Size")
            entity.Length = reader.GetDouble("Length")
            Return entity
        End Function
    End Class
End Namespace
