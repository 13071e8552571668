' Keeps an ordered list of axis labels that can be copied label by label and compared by value,
' where equality depends on order and the hash code does not.
Option Strict On

Imports VALRIVIA.Framework.Collections

Namespace Entity
    ''' <summary>
    ''' 坐标轴集名
    ''' </summary>
    Public Class AxisLabelCollection
        Inherits GenericCollection(Of AxisLabelEntity)
        Implements ICloneable, IEquatable(Of AxisLabelCollection)
        ''' <summary>
        ''' 初始化
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Overloads Function Clone() As AxisLabelCollection
            Return CType(Me.CloneableClone(), AxisLabelCollection)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Dim obj As New AxisLabelCollection
            For Each item As AxisLabelEntity In Me
                obj.Add(item.Clone())
            Next
            Return obj
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            ' TryCast turns any other type, or Nothing, into Nothing, and the typed overload
            ' answers that with False.
            Return Equals(TryCast(obj, AxisLabelCollection))
        End Function

        Public Overloads Function Equals(other As AxisLabelCollection) As Boolean Implements IEquatable(Of AxisLabelCollection).Equals
            If other Is Nothing Then Return False
            If Me.Count <> other.Count Then Return False
            ' Compares position by position, so the same labels in a different order are not
            ' equal.
            For index As Integer = 0 To Me.Count - 1
                If Not Me(index).Equals(other(index)) Then Return False
            Next
            Return True
        End Function

        Public Overrides Function GetHashCode() As Integer
            Dim hash As Integer = 0
            For index As Integer = 0 To Me.Count - 1
                ' XOR ignores order and gives 0 for an empty collection; two labels with the same
                ' hash cancel each other out.
                hash = hash Xor Me(index).GetHashCode
            Next
            Return hash
        End Function
    End Class
End Namespace
