' Holds a report's check items and treats two collections as equal when they contain the same
' items regardless of order. The hash is built to match that rule. Clone returns a new collection
' filled with each item's own Clone result.
Imports System.Xml.Serialization
Imports VALRIVIA.Framework
Imports VALRIVIA.Framework.Collections
Namespace Entity.Report
''' <summary>
''' チェック項目コレクションクラス
''' </summary>
Public Class CheckItemCollection
    Inherits GenericCollection(Of CheckItemEntity)
    Implements ICloneable, IEquatable(Of CheckItemCollection)

#Region " Object "
    Public Overrides Function Equals(obj As Object) As Boolean
        If TypeOf obj Is CheckItemCollection Then
            Return Equals(CType(obj, CheckItemCollection))
        Else
            Return False
        End If
    End Function

#Region " IEquatable "
    Public Overloads Function Equals(other As CheckItemCollection) As Boolean Implements IEquatable(Of CheckItemCollection).Equals
        If other Is Nothing Then
            Return False
        End If
        ' Two item collections count as equal when they hold the same items, in any order.
        Return Me.HasSameItems(other)
    End Function
#End Region

    Public Overrides Function GetHashCode() As Integer
        ' XOR ignores order, matching the order-free equality. Two equal items cancel each other,
        ' so [a, a] hashes the same as an empty collection.
        Dim code As Integer = 0

        For Each entity As CheckItemEntity In Me
            code = code Xor entity.GetHashCode()
        Next

        Return code
    End Function
#End Region

#Region " ICloneable "
    Public Shadows Function Clone() As CheckItemCollection
        ' Shadows hides the base Clone so callers get a typed CheckItemCollection without casting.
        Return DirectCast(ICloneable_Clone(), CheckItemCollection)
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Dim copy As New CheckItemCollection
        For Each entity As CheckItemEntity In Me
            ' Items are added as their own clones rather than as the original references.
            copy.Add(entity.Clone())
        Next

        Return copy
    End Function

#End Region

End Class
End Namespace
