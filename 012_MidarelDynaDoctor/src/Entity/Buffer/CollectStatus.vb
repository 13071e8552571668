' Tracks which product frames have been accepted during a measurement collection and decides
' whether a newly received frame is taken next. Addresses are kept per product type: a caller
' checks IsCollectable, then records the frame with MarkAddress. Collection begins and ends on the
' center frame, which is outdoor address 1. The first accepted frame must be that frame. Once the
' collected count reaches the frame's MaxFrameCount, only that frame is accepted again, and its
' second receipt makes IsCompleted true.
Imports VALRIVIA.Framework.Collections

Namespace Entity.Buffer
Public Class CollectStatus

    ''' <summary>
    ''' 最低限必要な中継基板から受信したフレーム数。
    ''' </summary>
    Private Const NeededCenterReceiveCount As Integer = 2

    ''' <summary>
    ''' Key が製品種別。Value が各製品から受信したフレームのアドレス一覧。
    ''' </summary>
    Private ReadOnly _collectDataAddresses As New GenericMultiMap(Of ProductType, Integer)

    ''' <summary>
    ''' 中継基板から受信したフレーム数。
    ''' </summary>
    Private _centerReceiveCount As Integer

    ''' <summary>
    ''' 取得するフレーム数。
    ''' </summary>
    Private _maxFrameCount As Integer

    Public Function IsCollectable(frame As ProductFrameBuffer) As Boolean

        If Me.IsInitial Then
            Return frame.IsCenterFrame

        ElseIf frame.MaxFrameCount = Me.GetCollectedCount Then
            ' The collected count includes the first center frame. With 2 outdoor and 3 indoor
            ' units, MaxFrameCount is 5, and after 5 marks only the center frame is accepted.
            Return frame.IsCenterFrame

        Else
            ' Otherwise a frame is accepted if its type is the current target and its address
            ' isn't stored yet, so repeated addresses are skipped.
            Return frame.ProductType = Me.NextTarget(frame) AndAlso Not Me.AddressCollected(frame.ProductType, frame.Address)

        End If

    End Function

    Private Function IsInitial() As Boolean

        Return Me._collectDataAddresses.Count = 0

    End Function

    Private Function AddressCollected(type As ProductType, address As Integer) As Boolean

        If Not Me._collectDataAddresses.ContainsKey(type) Then
            Return False

        Else
            Return Me._collectDataAddresses(type).Contains(address)

        End If

    End Function

    Private Function NextTarget(frame As ProductFrameBuffer) As ProductType

        ' Switches to the other type once the frame's own type has as many addresses as the frame
        ' declares. With OutdoorCount 2 and two outdoor addresses stored, an outdoor frame gets
        ' Indoor as its target and is rejected.
        Select Case frame.ProductType

            Case ProductType.Outdoor
                If Me.GetCollectedCount(ProductType.Outdoor) = frame.OutdoorCount Then
                    Return ProductType.Indoor
                End If

            Case ProductType.Indoor
                If Me.GetCollectedCount(ProductType.Indoor) = frame.IndoorCount Then
                    Return ProductType.Outdoor
                End If

        End Select

        Return frame.ProductType

    End Function

    Public Sub MarkAddress(frame As ProductFrameBuffer)

        Me._collectDataAddresses.Add(frame.ProductType, frame.Address)

        If frame.IsCenterFrame Then
            Me._centerReceiveCount += 1 '中継基板からのデータ受信数＋１。
            ' MaxFrameCount is taken only from center frames, so it stays 0 until the first center
            ' frame is marked.
            Me._maxFrameCount = frame.MaxFrameCount

        End If

    End Sub

    Public ReadOnly Property MaxFrameCount As Integer
        Get
            Return Me._maxFrameCount

        End Get
    End Property

    Public ReadOnly Property IsCompleted As Boolean
        Get
            ' Exactly 2: the center frame received at the start and again at the end.
            Return _centerReceiveCount = NeededCenterReceiveCount

        End Get
    End Property

    Public Function GetCollectedCount() As Integer

        Return Me._collectDataAddresses.Values.Sum(Function(v) v.Count)

    End Function

    Private Function GetCollectedCount(type As ProductType) As Integer

        If Not Me._collectDataAddresses.ContainsKey(type) Then
            Return 0

        Else
            Return Me._collectDataAddresses(type).Count

        End If

    End Function

    Public Function GetProgressValue() As Integer

        ' Convert.ToInt32 rounds the Double to the nearest integer, with ties to even. For
        ' example, 3 of 8 frames is 37.5, which gives 38.
        Return Convert.ToInt32(GetCollectedCount() / Me.MaxFrameCount * 100)

    End Function

End Class
End Namespace
