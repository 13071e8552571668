Namespace Entity
    ''' <summary>
    ''' 記録中に付けたマーク一件を表します。
    ''' </summary>
    Public Class MarkEntity
        Implements ICloneable

        ''' <summary>
        ''' Leaves No at 0 and ReceivedTime at DateTime.MinValue until the properties are set.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(no As Integer, receivedTime As DateTime)
            Me.No = no
            Me.ReceivedTime = receivedTime
        End Sub

        ''' <summary>マークしたレコードの番号（1 から）</summary>
        Public Property No As Integer
        ''' <summary>マークしたレコードの受信時刻</summary>
        Public Property ReceivedTime As DateTime

        Public Function Clone() As MarkEntity
            Return DirectCast(Me.CloneableClone, MarkEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' Both values are value types and are copied whole, including the DateTime's Kind, so
            ' the copy shares no state with this mark.
            Return New MarkEntity(Me.No, Me.ReceivedTime)
        End Function
    End Class
End Namespace
