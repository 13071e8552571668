' Describes one table: a name, type, item length, bit setting, address and raw data bytes. A table
' can be built from a four-byte header and saved either as binary bytes or as a Shift-JIS text
' dictionary. It can also be deep-cloned, ordered by Address, and compared field by field.
Namespace Entity

    ''' <summary>
    ''' テーブル情報を表します
    ''' </summary>
    Public Class TableEntity
        Implements ICloneable
        Implements IComparable
        Implements IComparable(Of TableEntity)
        Implements IEquatable(Of TableEntity)

        ''' <summary>
        ''' 表示名
        ''' </summary>
        Public Property Name As String = String.Empty

        ''' <summary>
        ''' タイプ
        ''' </summary>
        Public Property Type As String = String.Empty

        ''' <summary>
        ''' 項目長
        ''' </summary>
        Public Property Length As Byte = 0

        ''' <summary>
        ''' ビット長
        ''' </summary>
        Public Property Bit As Byte = 0

        ''' <summary>
        ''' アドレス
        ''' </summary>
        Public Property Address As Integer = 0

        ''' <summary>
        ''' データ
        ''' </summary>
        Public Property Data As New List(Of Byte)

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="buffer">バッファー</param>
        Public Sub New(ByVal buffer() As Byte)
            ' Reads a header laid out like ToBinary's output: the length, the bit flag byte, then
            ' the address as a little-endian value offset by 256. For example, bytes 10 and 1 give
            ' 1*256+10-256 = 10. The buffer must hold at least four bytes, and Data is not filled
            ' from it.
            Me._Length = buffer(0)
            Me._Bit = buffer(1)
            Me._Address = ((buffer(3) * 256) + buffer(2)) - 256
        End Sub

        ''' <summary>
        ''' 保存データよ変換します
        ''' </summary>
        ''' <param name="type">ファイルタイプ</param>
        ''' <returns>保存データ</returns>
        Public Function ToSaveContents(ByVal type As FileType) As Object
            ' Returns Nothing for any FileType other than Binary and Text.
            Dim _contents As Object = Nothing

            Select Case type
                Case FileType.Binary
                    _contents = ToBinary()
                Case FileType.Text
                    _contents = ToTable()
            End Select

            Return _contents
        End Function

        Private Function ToBinary() As Byte()

            Dim _buffers As New List(Of Byte)
            Dim _properties(0 To 3) As Byte

            _properties(0) = Me._Length

            ' The second header byte holds only a flag: 1 when Bit is 8 or 5, otherwise 0.
            If Me._Bit = 8 OrElse Me._Bit = 5 Then
                _properties(1) = 1

            Else
                _properties(1) = 0

            End If

            ' Address is shifted by 256 before it is split into low and high bytes. For example,
            ' Address 10 gives 266, which becomes bytes 10 and 1. Convert.ToByte throws
            ' OverflowException unless Address is between -256 and 65279.
            _properties(2) = Convert.ToByte((Me._Address + 256) Mod 256)
            _properties(3) = Convert.ToByte((Me._Address + 256) \ 256)

            _buffers.AddRange(_properties)
            _buffers.AddRange(Me._Data)

            Return _buffers.ToArray()
        End Function

        Private Function ToTable() As Dictionary(Of String, String)

            Dim _contents As New Dictionary(Of String, String)
            Dim _index = 0
            Dim _items As New List(Of String)
            Dim _dataItem As New List(Of Byte)

            ' Splits Data into chunks of Length bytes and decodes each chunk as Shift-JIS. With
            ' Length 2 and five bytes, two items are made and the fifth byte is dropped. A Length
            ' of 0 makes Mod throw DivideByZeroException, and empty Data gives an empty value.
            For i = 0 To Me._Data.Count - 1
                _dataItem.Add(Me._Data(i))

                If (i + 1) Mod Me._Length = 0 Then
                    _items.Add(System.Text.Encoding.GetEncoding("Shift-JIS").GetString(_dataItem.ToArray()))
                    _dataItem.Clear()
                End If
            Next

            ' _index is still 0 here, so the one key is, for example, "T800" for Bit 8. The items
            ' are joined with commas.
            _contents.Add(String.Format("T{0}{1:D2}", Me._Bit, _index), String.Join(",", _items.ToArray()))
            _index += 1

            Return _contents
        End Function

#Region "クローン"
        ''' <summary>
        ''' インスタンスのクローンを作成します。
        ''' </summary>
        ''' <returns>インスタンス</returns>
        Public Function Clone() As TableEntity
            Return CType(CloneableClone(), TableEntity)
        End Function

        ''' <summary>
        ''' クローンを作成します
        ''' </summary>
        Private Function CloneableClone() As Object Implements System.ICloneable.Clone
            ' Data receives a new list holding copies of the bytes, so changing the clone's list
            ' does not affect this instance.
            Dim _result As New TableEntity()
            _result.Name = _Name
            _result.Type = _Type
            _result.Length = _Length
            _result.Bit = _Bit
            _result.Address = _Address
            _result.Data.AddRange(Data.ToArray())

            Return _result
        End Function
#End Region

#Region "比較"

        Public Overloads Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' An argument that is not a TableEntity makes CType throw InvalidCastException.
            Return Me.CompareTo(CType(obj, TableEntity))
        End Function

        Public Overloads Function CompareTo(ByVal other As TableEntity) As Integer Implements IComparable(Of TableEntity).CompareTo
            ' Orders by Address only, and the sign of the difference gives the order. For example,
            ' 5 against 12 returns -7. A Nothing argument throws NullReferenceException.
            Return Me._Address - other._Address
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean

            If Not (TypeOf obj Is TableEntity) Then Return False
            Return Equals(CType(obj, TableEntity))
        End Function

        Public Overloads Function Equals(ByVal other As TableEntity) As Boolean Implements IEquatable(Of TableEntity).Equals
            If (other Is Nothing) Then Return False
            ' And, unlike AndAlso, evaluates every field comparison even after one fails.
            Return _Name.Equals(other._Name) And
           _Type.Equals(other._Type) And
           _Length.Equals(other._Length) And
           _Bit.Equals(other._Bit) And
           _Address.Equals(other._Address) And
           _Data.Equals(other._Data)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return _Name.GetHashCode() Xor _Type.GetHashCode() Xor _Length.GetHashCode() Xor _Bit.GetHashCode() Xor _Address.GetHashCode() Xor _Data.GetHashCode()
        End Function

        Public Shared Operator =(ByVal x As TableEntity, ByVal y As TableEntity) As Boolean
            ' Two Nothing operands are equal. Nothing on the right alone gives False through
            ' Equals.
            If (ReferenceEquals(x, Nothing)) Then Return ReferenceEquals(y, Nothing)
            Return x.Equals(y)
        End Operator

        Public Shared Operator <>(ByVal x As TableEntity, ByVal y As TableEntity) As Boolean
            Return Not (x = y)
        End Operator
#End Region
    End Class
End Namespace
