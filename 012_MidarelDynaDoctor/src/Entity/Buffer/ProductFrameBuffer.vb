' Reads the fields of one product frame from its bytes. The first two bytes of the received frame
' are dropped, so every index below is relative to that point. Bit &H800 of the 16-bit value in
' bytes 1 and 2 decides indoor versus outdoor. That type then picks which byte holds the address
' and where the frame lands in the collected buffer.
Imports System.Collections.ObjectModel

Namespace Entity.Buffer
''' <summary>
''' 製品から受信したフレームのプロパティを返すクラス。
''' </summary>
Public Class ProductFrameBuffer

    ''' <summary>
    ''' 受信したフレームの値。
    ''' </summary>
    Private ReadOnly _value As ReadOnlyCollection(Of Byte)

    Public Sub New(frame As FrameBuffer)

        Me._value = frame.Value.Skip(2).ToList.AsReadOnly

    End Sub

    ''' <summary>
    ''' 受信したフレームの値を取得する。
    ''' </summary>
    Public ReadOnly Property Value As ReadOnlyCollection(Of Byte)
        Get
            Return Me._value
        End Get
    End Property

    ''' <summary>
    ''' 製品種別を返す。
    ''' </summary>
    Public ReadOnly Property ProductType As ProductType
        Get
            If (Me.LineData And &H800S) <> 0 Then
                Return Buffer.ProductType.Indoor

            Else
                Return Buffer.ProductType.Outdoor

            End If
        End Get
    End Property

    ''' <summary>
    ''' 製品アドレスを返す。
    ''' </summary>
    Public ReadOnly Property Address As Integer
        Get
            If Me.IsOutdoor Then
                Return Me._value(3)

            Else
                Return Me._value(10)

            End If
        End Get
    End Property

    ''' <summary>
    ''' 製品から送られていた値。
    ''' </summary>
    Private ReadOnly Property LineData As Integer
        Get
            ' The value is big-endian: bytes &H08 and &H00 give 2048, which has the &H800 bit set,
            ' so the frame is Indoor.
            Return Me._value(1) * 256 + Me._value(2)
        End Get
    End Property

    Public ReadOnly Property IsCenterFrame As Boolean
        Get
            ' The center frame is the outdoor frame at address 1.
            Return Me.IsOutdoor AndAlso (Me.Address = 1)
        End Get
    End Property

    Public ReadOnly Property Offset As Integer
        Get
            ' Each address owns a 128-byte slot, and indoor slots start after four outdoor ones.
            ' Outdoor address 1 maps to 0, and indoor address 2 maps to (1+4)*128 = 640.
            Dim index = Me.Address - 1

            If Not Me.IsOutdoor Then
                index += 4

            End If

            Return index * 128
        End Get
    End Property


    ''' <summary>
    ''' 取得するフレーム数。
    ''' </summary>
    Public ReadOnly Property MaxFrameCount As Integer
        Get
            ' Bytes 4 and 5 hold the outdoor and indoor counts, which are also exposed separately
            ' below. Their sum is the number of frames the collection expects.
            Dim ocount = Me._value(4)
            Dim icount = Me._value(5)

            Return ocount + icount
        End Get
    End Property

    ''' <summary>
    ''' 製品が中継基板ならTrueを返す。
    ''' </summary>
    Private ReadOnly Property IsOutdoor As Boolean
        Get
            Return (Me.ProductType = ProductType.Outdoor)
        End Get
    End Property

    Public ReadOnly Property OutdoorCount As Integer
        Get
            Return Me._value(4)
        End Get
    End Property

    Public ReadOnly Property IndoorCount As Integer
        Get
            Return Me._value(5)
        End Get
    End Property

End Class
End Namespace
