' Holds received EEPROM bytes as a flat list read in 64-byte blocks. The list is copied from the
' source at construction and enumerated in received order.
Namespace Entity
''' <summary>
''' EEPROM情報データ
''' </summary>
Public Class EepromData
    Implements IEnumerable(Of Byte)

    ''' <summary>
    ''' EEPROM情報データの１ブロックの長さは64
    ''' </summary>
    Private Const BlockLength As Int32 = 64

    ''' <summary>
    ''' 受信データ
    ''' </summary>
    Private ReadOnly _baseData As IList(Of Byte)

    Public Sub New(source As IEnumerable(Of Byte))

        Me._baseData = New List(Of Byte)(source)

    End Sub

    ''' <summary>
    ''' ブロックNo.とブロック内の位置からEEPROM情報データを取得
    ''' </summary>
    ''' <param name="blockNo">ブロック番号</param>
    ''' <param name="address">ブロック内のアドレス</param>
    ''' <returns>EEPROM情報データ</returns>
    Public Function GetField(blockNo As Byte, address As Byte) As Byte

        ' The index is blockNo * 64 + address, so block 2, address 5 reads index 133. The Byte
        ' operands widen to Integer against the Int32 constant, so the product does not overflow a
        ' Byte.
        Return Me._baseData(blockNo * BlockLength + address)

    End Function

    Public Function GetEnumerator() As IEnumerator(Of Byte) Implements IEnumerable(Of Byte).GetEnumerator

        Return Me._baseData.GetEnumerator

    End Function

    Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator

        Return Me.GetEnumerator

    End Function
End Class

End Namespace
