' Writes each frame's raw values as one text line, with the template's header and footer written
' unchanged. Each frame's values are joined with the separator and placed into the body format as
' argument {0}. With body "{0}", separator "," and values 1, 2 and 3, the line is "1,2,3".
Imports System.IO
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer

Namespace Manager
    Public Class RawDataCsvManager
        Inherits AbstractCsvManager

        Protected Overrides ReadOnly Property TemplateKey() As String
            Get
                Return "Raw"
            End Get
        End Property

        Protected Overrides Sub OutputHeader(ByVal writer As StreamWriter, ByVal template As TemplateEntity)
            Dim result = template.Items.GetFormatValue(FormatArea.Header, "-1")
            writer.WriteLine(result)
        End Sub

        Protected Overrides Sub OutputBody(ByVal writer As StreamWriter, ByVal buffer() As FrameBuffer, ByVal template As TemplateEntity)
            Dim body = template.Items.GetFormatValue(FormatArea.Body, "-1")
            Dim separator = template.Items.GetFormatValue(FormatArea.Separator, "-1")
            Dim field = template.Items.GetFormat(FormatArea.Field, "-1")
            Dim format = field.Value.Split(",")
            For count = 0 To buffer.Length - 1
                Dim result As New List(Of String)
                For lengthCount = 0 To buffer(count).Value.Length - 1
                    ' When the field value's second comma-separated part is "FORMAT" (any case),
                    ' the first field sub-value is the format used for each value.
                    If format.Length >= 2 AndAlso String.Equals(format(1).ToUpperInvariant(), "FORMAT") Then
                        result.Add(buffer(count).Value(lengthCount).ToString(field.SubValue(0)))
                    Else
                        result.Add(buffer(count).Value(lengthCount).ToString())
                    End If
                Next
                writer.WriteLine(String.Format(body, String.Join(separator, result.ToArray())))
                ' Progress runs from 0 to 100 across the frames. A single frame reports 100 at
                ' once instead of dividing by zero.
                OnProgressChange(If(buffer.Length > 1, Convert.ToInt32((CDbl(count) / CDbl(buffer.Length - 1)) * 100), 100))
            Next
        End Sub

        Protected Overrides Sub OutputFooter(ByVal writer As StreamWriter, ByVal template As TemplateEntity)
            writer.WriteLine(template.Items.GetFormatValue(FormatArea.Footer, "-1"))
        End Sub
    End Class
End Namespace
