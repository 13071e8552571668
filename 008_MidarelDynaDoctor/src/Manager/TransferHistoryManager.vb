' Appends TransferHistory records to a delimited text file and reads them back. The layout comes
' from the "TransferHistory" template, which the base class loads from the XML given to the
' constructor. The template supplies the encoding, the separator, the header and body formats, and
' for each field index the property name and type. Writing and reading use the same
' index-to-property mapping, so the two stay symmetric only while the template is unchanged.
Imports System.Globalization
Imports System.IO
Imports Midarel.Common.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager

    Public Class TransferHistoryManager
        Inherits AbstractTemplateManager

        Public Sub New(templateFilePath As String)
            LoadXml(templateFilePath)
        End Sub

        Public Sub Write(filePath As String, histories As IEnumerable(Of TransferHistory))
            Dim template = GetTemplate()
            ' Checked before the stream is opened, because OpenOrCreate creates the file, and
            ' afterwards the header can no longer be detected.
            Dim fileIsNotExist = Not IO.File.Exists(filePath)

            Using fs As New FileStream(filePath, FileMode.OpenOrCreate, FileAccess.Write, FileShare.Read)
                ' Seeking to the end turns OpenOrCreate into an append, so existing records are
                ' kept.
                fs.Seek(0, SeekOrigin.End)

                Using writer As New StreamWriter(fs, template.Encoding)
                    If fileIsNotExist Then
                        Dim header = template.Items.GetFormatValue(FormatArea.Header)
                        writer.Write(header)
                    End If

                    Dim format = template.Items.GetFormatValue(FormatArea.Body)
                    ' The number of fields equals the number of non-empty pieces of the body
                    ' format between separators. Each index i maps to the BodyItem format keyed
                    ' "i", whose value names the property read from the history by reflection.
                    Dim formatCount = format.Split({template.Separator}, StringSplitOptions.RemoveEmptyEntries).Length
                    Dim lines = From source In histories
                                Select args = Enumerable.Range(0, formatCount) _
                                                     .Select(Function(i) template.Items.GetFormat(FormatArea.BodyItem, i.ToString())) _
                                                     .Select(Function(fieldTemplate) VALRIVIA.Framework.Util.ReflectionUtils _
                                                                                     .GetPropertyValue(fieldTemplate.Value, source))
                                Select String.Format(CultureInfo.InvariantCulture, format, args.ToArray())

                    ' Records are joined without anything between them, so each line break must
                    ' come from the body format itself. Read relies on one record per line.
                    Dim lineText = lines.Aggregate("", Function(acc, line) acc & line)

                    writer.Write(lineText)
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' template.FileName is used as a Date format string, and the extension is appended after
        ''' it.
        ''' </summary>
        Public Function GetRecommendedFileName(sendDateTime As Date) As String
            Dim template = GetTemplate()
            Return sendDateTime.ToString(template.FileName) & template.Extension
        End Function

        Private Function GetTemplate() As TemplateEntity
            Return Templates.GetTemplate("TransferHistory")
        End Function

        ''' <summary>
        ''' An iterator, so the existence check and the file read happen only when enumeration
        ''' begins. A missing file yields an empty sequence.
        ''' </summary>
        Public Iterator Function Read(filePath As String) As IEnumerable(Of TransferHistory)
            If Not IO.File.Exists(filePath) Then Exit Function

            Dim template = GetTemplate()
            ' Skip(1) drops the header line that Write puts at the start of a new file.
            Dim lines = IO.File.ReadAllLines(filePath, template.Encoding).Skip(1)

            For Each line In lines
                Dim builder = New TransferHistory.Builder()
                Dim values = line.Split({template.Separator}, StringSplitOptions.RemoveEmptyEntries)
                For i = 0 To values.Length - 1
                    ' Field i is typed and named by the same BodyItem entry Write used for
                    ' placeholder i. The converted value is set on the matching builder property,
                    ' and each line then builds one TransferHistory.
                    Dim fieldTemplate = template.Items.GetFormat(FormatArea.BodyItem, i.ToString())

                    Dim value = ConvertValue(values(i), fieldTemplate.Type)

                    Dim pInfo = builder.GetType.GetProperty(fieldTemplate.Value)
                    pInfo.SetValue(builder, value, Nothing)
                Next
                Yield builder.Build
            Next
        End Function
    End Class

End Namespace
