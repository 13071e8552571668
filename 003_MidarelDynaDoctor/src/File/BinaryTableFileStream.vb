' Reads and writes a binary table file whose first 256 bytes hold 64 four-byte index slots, with
' each table's data stored at its Address plus 256. Read turns every slot into a TableEntity and
' keeps those with a non-negative Address. It then groups them by Address and gives each group one
' data block, sized by the gap to the next distinct address. Write puts one entity's four index
' bytes into its slot and its data at Address plus 256. The slot comes from a running count or,
' for SWRT files, from the two-digit number in the entity's name.
Imports System.Text.RegularExpressions
Imports VALRIVIA.Framework.Collections
Imports Midarel.DynaDoctor.Entity

Namespace File

    ''' <summary>
    ''' 二进制类型表文件流
    ''' </summary>
    Public Class BinaryTableFileStream
        Inherits MasterFileStream

#Region "字段"

        ''' <summary>
        ''' 计数器
        ''' </summary>
        Private _count As Integer = 0

        ''' <summary>
        ''' 临时缓冲区
        ''' </summary>
        Private _temporaryBuffer As List(Of Byte)

#End Region

#Region "构造"

        ''' <summary>
        ''' 实例化二进制类型表文件流
        ''' </summary>
        ''' <param name="path">文件路径</param>
        Public Sub New(path As String)
            ' Opens an existing file for reading with read sharing and an 8-byte buffer; the
            ' shorter overloads all fill in these same defaults.
            Me.New(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 8, IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' 实例化二进制类型表文件流
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        Public Sub New(path As String, mode As IO.FileMode)
            Me.New(path, mode, IO.FileAccess.Read, IO.FileShare.Read, 8, IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' 实例化二进制类型表文件流
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        ''' <param name="access">访问模式</param>
        Public Sub New(path As String, mode As IO.FileMode, access As IO.FileAccess)
            Me.New(path, mode, access, IO.FileShare.Read, 8, IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' 实例化二进制类型表文件流
        ''' </summary>
        ''' <param name="path">文件路径</param>
        ''' <param name="mode">打开模式</param>
        ''' <param name="access">访问模式</param>
        ''' <param name="share">共享模式</param>
        Public Sub New(path As String, mode As IO.FileMode, access As IO.FileAccess, share As IO.FileShare)
            Me.New(path, mode, access, share, 8, IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' 实例化二进制类型表文件流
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
        ''' 实例化二进制类型表文件流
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
        ''' 实例化二进制类型表文件流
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
            ' 清除原有表
            collection.Clear()

            Dim readCount As Integer = 0
            Dim count As Integer = 0

            ' 读取表信息
            Do
                ' Nothing seeks before this loop, so the stream must already be at byte 0; the 64
                ' passes read bytes 0 to 255 in slot order.
                Dim nameBytes As Byte() = New Byte(3) {}
                readCount += MyBase.Read(nameBytes, 0, nameBytes.Length)

                ' A flag byte of 1 becomes 8 and any other value becomes 4 before the bytes reach
                ' TableEntity; Write stores 1 for Bit 8 or 5 and 0 otherwise.
                nameBytes(1) = Convert.ToByte(IIf(nameBytes(1) = 1, 8, 4))
                Dim newEntity = New TableEntity(nameBytes)
                '初始化名称类型
                newEntity.Name = count.ToString()
                newEntity.Type = count.ToString()

                If newEntity.Address >= 0 Then
                    collection.Add(newEntity)
                End If

                count += 1
            Loop While count <= 63

            ' 根据明细信息读取表内容
            collection.Sort()

            ' 排序起始地址，并对相同起始地址进行分组集中处理提速
            Dim multiMap = New GenericMultiMap(Of Integer, TableEntity)
            ' Several slots can share an Address, so the multimap keeps them together and their
            ' shared block is read only once.
            For Each element As TableEntity In collection
                multiMap.Add(element.Address, element)
            Next

            Dim startAddressList = New List(Of Integer)()
            startAddressList.AddRange(multiMap.Keys)

            ' 对地址进行分批
            For index As Integer = 0 To startAddressList.Count - 2
                Dim startAddress = startAddressList(index)
                Dim dataLength = startAddressList(index + 1) - startAddress

                ' The +256 skips the 64 × 4 index bytes.
                MyBase.Seek(startAddress + 256, IO.SeekOrigin.Begin)
                Dim block = New Byte(dataLength - 1) {}
                MyBase.Read(block, 0, block.Length)

                ' 分配到TableEntity.Data中
                For Each element As TableEntity In multiMap(startAddress)
                    element.Data.AddRange(block)
                Next
            Next
            ' 读取最后一条表对应的数据
            MyBase.Seek(startAddressList(startAddressList.Count - 1) + 256, IO.SeekOrigin.Begin)
            ' The last group has no following address to bound it, so up to 60000 bytes are read.
            ' Near the end of the file fewer come back, yet the whole array, zero tail included,
            ' is added to Data.
            Dim lastData = New Byte(59999) {}
            readCount += Read(lastData, 0, lastData.Length)
            For Each element As TableEntity In multiMap(startAddressList(startAddressList.Count - 1))
                element.Data.AddRange(lastData)
            Next

            Return readCount
        End Function

#End Region

#Region "写入"

        ''' <summary>
        ''' 写入表项
        ''' </summary>
        ''' <param name="entity">表项</param>
        Public Overrides Sub Write(entity As TableEntity)
            ' For files that are not SWRT, the slot is the number of earlier writes that got
            ' through.
            Dim count As Integer = _count

            If CompliantFileType = FileType.SWRT Then
                ' Every early return in this branch leaves _count unchanged.
                If _count > 63 Then Return

                ' 获取项序号
                Dim pattern = "T(?<BIT>\d{1}).*\x3c(?<NO>\d{2})\x3e"

                Dim nameMatch = New Regex(pattern, RegexOptions.Compiled).Match(entity.Name)
                If Not nameMatch.Success Then Return

                Dim no As Integer = -1
                If Not Integer.TryParse(nameMatch.Result("${NO}"), no) OrElse no < 0 OrElse no > 63 Then
                    Return
                End If

                count = no
            End If

            Dim writeBuffer = New List(Of Byte)

            ' 写入名称区
            Dim nameBytes = New Byte(3) {}
            nameBytes(0) = entity.Length

            If entity.Bit = 8 OrElse entity.Bit = 5 Then
                nameBytes(1) = 1
            Else
                nameBytes(1) = 0
            End If

            ' Address + 256 is stored low byte first: Address 1000 gives 1256, so the bytes are
            ' 232 and 4. An Address above 65279 pushes the high byte past 255, and Convert.ToByte
            ' throws.
            nameBytes(2) = Convert.ToByte((entity.Address + 256) Mod 256)
            nameBytes(3) = Convert.ToByte((entity.Address + 256) \ 256)
            writeBuffer.AddRange(nameBytes)

            ' 数据区
            writeBuffer.AddRange(entity.Data)

            ' 写入
            MyBase.Seek(count * 4, IO.SeekOrigin.Begin)
            MyBase.Write(writeBuffer.ToArray(), 0, 4)

            MyBase.Seek(entity.Address + 256, IO.SeekOrigin.Begin)
            MyBase.Write(writeBuffer.ToArray(), 4, writeBuffer.Count - 4)

            _count += 1
        End Sub

#End Region

    End Class

End Namespace
