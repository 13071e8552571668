' Loads a TemplateCollection from a localized template file and offers helpers that convert and
' transform template parameter text. The constructor only resolves the path, so Templates is
' Nothing until Load runs, and each Load replaces the whole collection. A path ending in .xml is
' parsed as plain XML; any other path is read as bytes, decrypted and then parsed. ConvertValue
' turns text into a typed object by a type name. ManufactureParameter rewrites a value in place
' with arithmetic or formatting, and its reverse mode undoes the arithmetic operations.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Security.Cryptography
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager

    Public MustInherit Class AbstractTemplateManager

        Private _path As String
        Private _templates As TemplateCollection
        Protected ReadOnly Property Templates As TemplateCollection
            Get
                Return _templates
            End Get
        End Property

        Public Sub New()
            _path = LocalizeUtil.GetLocalizedPath("Template", True)
        End Sub

        Public Sub Load()
            If _path.EndsWith(".xml", StringComparison.InvariantCultureIgnoreCase) Then
                LoadXml(_path)
            Else
                Using fs As New FileStream(_path, FileMode.Open, FileAccess.Read)
                    Using ms As New MemoryStream
                        ' The array's upper bound is Length − 1 because VB array bounds are
                        ' inclusive, which gives exactly one slot per byte in the file.
                        Dim buffer As Byte() = New Byte(fs.Length() - 1) {}
                        fs.Read(buffer, 0, buffer.Length)

                        Dim cryptography As New RijndaelManager
                        ' Decrypt receives ms as its output stream, and the bytes in ms are then
                        ' parsed as XML.
                        cryptography.Decrypt(ms, buffer, "<decryption-key>")

                        Using xms As New MemoryStream(ms.ToArray)
                            LoadXml(xms)
                        End Using
                    End Using
                End Using
            End If
        End Sub

        Protected Sub LoadXml(filePath As String)
            Using fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
                LoadXml(fs)
            End Using
        End Sub

        Protected Sub LoadXml(ByVal stream As Stream)
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(TemplateCollection))
            ' Keeps whitespace-only text nodes, so string values with leading or trailing spaces
            ' reach the deserialized templates intact. Deserialization then reads from the loaded
            ' document through an XmlNodeReader.
            Dim doc As New XmlDocument() With {
                .PreserveWhitespace = True
            }
            doc.Load(stream)
            Using rtf As XmlNodeReader = New XmlNodeReader(doc.DocumentElement)
                _templates = CType(serializer.Deserialize(rtf), TemplateCollection)
            End Using
        End Sub

        ''' <summary>
        ''' A type may carry a condition after a comma: "integer,hex" gives type "integer" and
        ''' condition "hex". Parts after the second are ignored, and "integer, hex" yields " hex",
        ''' which does not match the hex check later.
        ''' </summary>
        Protected Function ConvertValue(parameter As String, type As String) As Object
            Dim condition As String = String.Empty
            If type.IndexOf(","c) >= 0 Then
                Dim paras As String() = type.Split(","c)
                type = paras(0)
                condition = paras(1)
            End If
            Return ConvertValue(parameter, type, condition)
        End Function

        Protected Function ConvertValue(parameter As String, type As String, condition As String) As Object
            Dim result As Object = Nothing
            ' Unrecognised type names return Nothing instead of throwing. The CType string
            ' conversions follow VB rules, so for boolean "0" gives False and any other number
            ' gives True.
            Select Case type.ToLower()
                Case "boolean"
                    result = CType(parameter, Boolean)
                Case "integer"
                    ' The condition matters only for the integer type; the other types never read
                    ' it.
                    If condition.ToLower.Equals("hex") Then
                        result = VALRIVIA.Framework.Util.NumberUtils.HexStringToInteger(parameter)
                    Else
                        result = CType(parameter, Integer)
                    End If
                Case "long"
                    result = CType(parameter, Long)
                Case "double"
                    result = CType(parameter, Double)
                Case "datetime"
                    result = Date.Parse(parameter)
                Case "time"
                    result = Time.Parse(parameter)
                Case "string"
                    result = parameter
            End Select
            Return result
        End Function

        ''' <summary>
        ''' value is ByRef and rewritten in place, and subValue holds the operation's arguments.
        ''' reverse inverts the arithmetic operations: add with "5" turns "10" into "15", and
        ''' reverse turns "15" back into "10". In reverse mode, format, select, length and nullable
        ''' leave value unchanged, and unknown keys never change it.
        ''' </summary>
        Protected Sub ManufactureParameter(ByVal key As String, ByRef value As String, subValue As List(Of String), ByVal reverse As Boolean)
            Select Case key.ToLower()
                Case "add"
                    If Not reverse Then
                        value = CType(Double.Parse(value) + Double.Parse(subValue(0)), String)
                    Else
                        value = CType(Double.Parse(value) - Double.Parse(subValue(0)), String)
                    End If
                Case "sub"
                    If Not reverse Then
                        value = CType(Double.Parse(value) - Double.Parse(subValue(0)), String)
                    Else
                        value = CType(Double.Parse(value) + Double.Parse(subValue(0)), String)
                    End If
                Case "mul"
                    If Not reverse Then
                        value = CType(Double.Parse(value) * Double.Parse(subValue(0)), String)
                    Else
                        value = CType(Double.Parse(value) / Double.Parse(subValue(0)), String)
                    End If
                Case "div"
                    If Not reverse Then
                        value = CType(Double.Parse(value) / Double.Parse(subValue(0)), String)
                    Else
                        value = CType(Double.Parse(value) * Double.Parse(subValue(0)), String)
                    End If
                Case "format"
                    If Not reverse Then
                        Dim parsedDate As Date
                        ' Text that parses as a date is formatted with subValue(0) as a date
                        ' pattern, such as "yyyy/MM/dd". Other text is inserted into subValue(0)
                        ' as a composite format, such as "{0,5}".
                        If Date.TryParse(value, parsedDate) Then
                            value = Date.Parse(value).ToString(subValue(0))
                        Else
                            value = String.Format(subValue(0), value)
                        End If
                    End If
                Case "select"
                    If Not reverse Then
                        If Not String.IsNullOrEmpty(value) Then
                            ' value is a zero-based index into subValue, so "2" selects the third
                            ' entry. Empty or Nothing text is left as it is.
                            value = subValue(CType(value, Integer))
                        End If
                    End If
                Case "length"
                    If Not reverse Then
                        ' Cuts value to at most subValue(0) characters. With a limit of "4",
                        ' "ABCDEF" becomes "ABCD", and shorter text is kept whole.
                        If value.Length > Integer.Parse(subValue(0)) Then
                            value = value.Substring(0, Integer.Parse(subValue(0)))
                        End If
                    End If
                Case "nullable"
                    If Not reverse Then
                        ' Replaces value with subValue(1) only when it equals subValue(0) exactly
                        ' and case-sensitively.
                        If String.Equals(value, subValue(0)) Then
                            value = subValue(1)
                        End If
                    End If
            End Select
        End Sub
    End Class
End Namespace
