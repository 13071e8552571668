' Converts tables between a text file and TableEntity objects. A line containing T followed by a
' digit starts a table, and the lines after it hold comma-separated values up to the next such
' line. Commas inside double quotes belong to the value. Read joins each table's values into one
' byte string and gives it a four-byte descriptor: value width, the digit after T, and an address
' that starts at 256 and grows by each table's byte length. Write does the reverse, splitting Data
' into Length-byte values under a heading numbered by _count.
Imports System.Text
Imports System.Text.RegularExpressions
Imports Midarel.DynaDoctor.Entity

Namespace File

    ''' <summary>
    ''' 文本类型表文件流
    ''' </summary>
    Public Class TextTableFileStream
        Inherits MasterFileStream

#Region "字段"

        ''' <summary>
        ''' 计数器
        ''' </summary>
        Private _count As Integer

#End Region

#Region "构造"

        ''' <summary>
        ''' 实例化表文件流
        ''' </summary>
        ''' <param name="path">文件路径</param>
        Public Sub New(path As String)
            Me.New(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 8, IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' 实例化表文件流
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        Public Sub New(path As String, mode As IO.FileMode)
            Me.New(path, mode, IO.FileAccess.Read, IO.FileShare.Read, 8, IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' 实例化表文件流
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        ''' <param name="access">访问模式</param>
        Public Sub New(path As String, mode As IO.FileMode, access As IO.FileAccess)
            Me.New(path, mode, access, IO.FileShare.Read, 8, IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' 实例化表文件流
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        ''' <param name="access">访问模式</param>
        ''' <param name="share">共享模式</param>
        Public Sub New(path As String, mode As IO.FileMode, access As IO.FileAccess, share As IO.FileShare)
            Me.New(path, mode, access, share, 8, IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' 实例化表文件流
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        ''' <param name="access">访问模式</param>
        ''' <param name="share">共享模式</param>
        ''' <param name="bufferSize">缓冲区大小</param>
        Public Sub New(path As String, mode As IO.FileMode, access As IO.FileAccess, share As IO.FileShare, bufferSize As Integer)
            Me.New(path, mode, access, share, bufferSize, IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' 实例化表文件流
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        ''' <param name="access">访问模式</param>
        ''' <param name="share">共享模式</param>
        ''' <param name="bufferSize">缓冲区大小</param>
        ''' <param name="options">选项</param>
        Public Sub New(path As String, mode As IO.FileMode, access As IO.FileAccess, share As IO.FileShare, bufferSize As Integer, options As IO.FileOptions)
            MyBase.New(path, mode, access, share, bufferSize, options)
        End Sub

        ''' <summary>
        ''' 实例化表文件流
        ''' </summary>
        ''' <param name="stream">数据流</param>
        Public Sub New(stream As IO.Stream)
            MyBase.New(stream)
        End Sub

#End Region

#Region "读取"

        ''' <summary>
        ''' 读取表
        ''' </summary>
        ''' <param name="collection">条目集合</param>
        ''' <returns>读取的字节数</returns>
        Public Overrides Function Read(collection As List(Of TableEntity)) As Integer
            ' result counts the bytes consumed. Entities are appended to collection, which is not
            ' cleared first.
            Dim result As Integer = 0

            Dim tables = New Dictionary(Of String, TableEntity)

            ' The pattern is unanchored, so any line with an uppercase T followed by a digit
            ' anywhere in it is taken as a heading.
            Dim pattern As String = "T(?<BIT>\d{1}).*"
            ' The first table's address is 256, and each later table starts where the previous
            ' table's bytes end.
            Dim address = 256
            Dim bit As Byte = 0
            Dim tableName As String = String.Empty
            Dim tableType As String = String.Empty
            Dim resolution = New Byte(3) {}

            Dim dataLine = New StringBuilder

            Dim lineBuffer = New List(Of Byte)

            ' Bytes are read one at a time. A line ends at LF and a trailing CR is trimmed, so
            ' files with LF and with CRLF endings both parse.
            Do While Me.Length > Me.Position
                Dim readByte = New Byte(0) {}
                result += MyBase.Read(readByte, 0, readByte.Length)

                If Chr(readByte(0)) <> vbLf Then ' 以回车换行结尾
                    lineBuffer.Add(readByte(0))
                Else
                    ' 将缓冲区内容转化为字符串
                    Dim tableLine As String = Encoding.GetString(lineBuffer.ToArray()).TrimEnd(ControlChars.Cr)

                    ' 正则匹配
                    Dim lineRegex = New Regex(pattern, RegexOptions.Compiled)
                    Dim lineMatch = lineRegex.Match(tableLine)

                    ' Blank lines and lines that are not headings are collected as data for the
                    ' current table.
                    If String.IsNullOrEmpty(tableLine) OrElse Not lineMatch.Success Then
                        dataLine.AppendLine(tableLine)
                    Else
                        ' 累加为完整数据集合
                        Dim collect = New List(Of String)
                        ' A heading closes the previous table. AppendLine adds
                        ' Environment.NewLine, and replacing CRLF with commas turns the collected
                        ' lines into one comma list.
                        collect.AddRange(SplitTableData(dataLine.Replace(vbCrLf, ",").ToString()))

                        ' At the first heading dataLine is normally empty, so no entity is made.
                        ' Data lines that come before any heading would be stored under an empty
                        ' name and type.
                        If collect.Count > 0 Then
                            Dim dataString = String.Join(String.Empty, collect.ToArray())
                            Dim tableData = Encoding.GetBytes(dataString)

                            ' 分解基本字节
                            resolution(0) = Convert.ToByte(collect(0).Length)
                            resolution(1) = bit
                            resolution(2) = Convert.ToByte(address Mod 256)
                            resolution(3) = Convert.ToByte(address \ 256)

                            address += tableData.Length

                            Dim newEntity = New TableEntity(resolution)
                            newEntity.Name = tableName
                            newEntity.Type = tableType
                            newEntity.Data.AddRange(tableData)

                            ' tableType is the dictionary key, so two headings with the same first
                            ' four characters make Add throw.
                            tables.Add(tableType, newEntity)

                            ' 清空缓冲区
                            dataLine = New StringBuilder()
                        End If

                        ' 获取BIT,NAME,TYPE
                        bit = Byte.Parse(lineMatch.Result("${BIT}"))
                        tableName = tableLine
                        ' A heading shorter than four characters makes Substring throw.
                        tableType = tableLine.Substring(0, 4)

                        ' The descriptor is cleared for the next table; the same array is passed
                        ' to every entity.
                        resolution(0) = 0
                        resolution(1) = 0
                        resolution(2) = 0
                        resolution(3) = 0
                    End If
                    lineBuffer.Clear()
                End If
            Loop

            ' A final line with no LF is kept as data. A heading in that position is dropped,
            ' since no data follows it.
            If lineBuffer.Count > 0 Then
                Dim lastLine As String = Encoding.GetString(lineBuffer.ToArray()).TrimEnd(ControlChars.Cr)
                If Not Regex.IsMatch(lastLine, pattern) Then
                    dataLine.AppendLine(lastLine)
                End If
            End If

            ' 处理最后一个表格数据
            If Not String.IsNullOrEmpty(dataLine.ToString()) Then
                Dim collect = New List(Of String)
                collect.AddRange(SplitTableData(dataLine.Replace(vbCrLf, ",").ToString()))

                If collect.Count > 0 Then

                    Dim dataString = String.Join(String.Empty, collect.ToArray())
                    Dim tableData = Encoding.GetBytes(dataString)

                    ' 分解基本字节
                    resolution(0) = Convert.ToByte(collect(0).Length)
                    resolution(1) = bit
                    resolution(2) = Convert.ToByte(address Mod 256)
                    resolution(3) = Convert.ToByte(address \ 256)

                    Dim newEntity = New TableEntity(resolution)
                    newEntity.Name = tableName
                    newEntity.Type = tableType

                    newEntity.Data.AddRange(tableData)

                    tables.Add(tableType, newEntity)
                End If
            End If

            For Each item In tables.Values
                collection.Add(item)
            Next

            Return result
        End Function

#End Region

#Region "写入"

        ''' <summary>
        ''' 写入表项
        ''' </summary>
        ''' <param name="entity">表项</param>
        Public Overrides Sub Write(entity As TableEntity)
            Dim collection = New List(Of String)

            Dim temp = New List(Of Byte)

            ' Every Length bytes become one value; leftover bytes at the end, fewer than Length,
            ' are not written.
            For i As Integer = 0 To entity.Data.Count - 1
                temp.Add(entity.Data(i))

                If temp.Count = entity.Length Then
                    collection.Add(Encoding.GetString(temp.ToArray()))
                    temp.Clear()

                    ' After every 16th value the line breaks instead of taking a comma; Read later
                    ' turns those breaks back into commas.
                    If collection.Count Mod 16 = 0 Then
                        collection(collection.Count - 1) = collection(collection.Count - 1) & vbCrLf
                    Else
                        collection(collection.Count - 1) = collection(collection.Count - 1) & ","
                    End If
                End If
            Next

            ' The heading uses the write count twice. Bit 8 with _count 3 gives "T803_<03>", which
            ' Read keys as "T803" and the SWRT pattern in BinaryTableFileStream maps to slot 3.
            Write(Encoding.GetBytes(String.Format("T{0}{1:D2}_<{1:D2}>", entity.Bit, _count)))
            Write(Encoding.GetBytes(vbCrLf))
            Dim line As String = String.Join(String.Empty, collection.ToArray())

            ' When the value count is a multiple of 16, the line ends with CRLF instead of a
            ' comma. The CRLF written below then leaves a blank line, which Read treats as empty
            ' data.
            If line.EndsWith(",") Then
                line = line.Substring(0, line.Length - 1)
            End If

            Write(Encoding.GetBytes(line))
            Write(Encoding.GetBytes(vbCrLf))

            _count += 1
        End Sub

#End Region

#Region "分解数据行"

        ''' <summary>
        ''' 按逗号分隔，考虑字符串内存在逗号，不能予以分割
        ''' </summary>
        ''' <param name="line">数据行</param>
        ''' <returns>分割后的字符串</returns>
        Private Function SplitTableData(line As String) As String()
            Dim collection As New List(Of String)

            Dim part As String = String.Empty
            ' stringPart is true between double quotes, and the quote marks themselves are
            ' dropped.
            Dim stringPart As Boolean = False

            Do While Not String.IsNullOrEmpty(line)
                Dim character As String = line.Substring(0, 1)

                Select Case character
                    Case ","
                        If stringPart Then
                            part &= character
                        Else
                            ' Empty fields are skipped. For example, 1,"a,b",,2 gives three parts:
                            ' 1, then a,b, then 2.
                            If Not String.IsNullOrEmpty(part) Then
                                collection.Add(part)
                                part = String.Empty
                            End If
                        End If
                    Case """"
                        stringPart = Not stringPart
                    Case Else
                        part &= character
                End Select

                line = line.Remove(0, 1)
            Loop

            If Not String.IsNullOrEmpty(part) Then
                collection.Add(part)
            End If

            Return collection.ToArray()
        End Function

#End Region

    End Class

End Namespace
