Imports VALRIVIA.Framework.Collections

Namespace Table
    ''' <summary>
    ''' 设备参数显示选择记录集合类。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayImportCollection
        Inherits GenericCollection(Of DisplayImport)
        Implements ICloneable, IEquatable(Of DisplayImportCollection)

        ''' <summary>
        ''' 构造函数。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 构造函数。
        ''' </summary>
        ''' <param name="collection">设备参数显示选择记录集合。</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal collection As IEnumerable(Of DisplayImport))
            MyBase.New(collection)
        End Sub

#Region "方法"

        ''' <summary>
        ''' 获取符合条件的设备参数显示选择记录。
        ''' </summary>
        ''' <param name="displayType">设备参数显示类型。</param>
        ''' <returns>设备参数显示选择记录。</returns>
        ''' <remarks></remarks>
        Public Function GetEntity(ByVal displayType As Integer) As DisplayImport
            ' Scans in order and returns the first record whose DisplayType matches, so later
            ' records of the same type are never returned.
            For Each item As DisplayImport In Me
                If item.DisplayType = displayType Then
                    Return item
                End If
            Next
            ' No match yields Nothing, so callers must test the result before use.
            Return Nothing
        End Function

        ''' <summary>
        ''' 克隆设备参数显示选择记录集合。
        ''' </summary>
        ''' <returns>设备参数显示选择记录集合。</returns>
        ''' <remarks></remarks>
        Public Shadows Function Clone() As DisplayImportCollection
            Return CloneableClone()
        End Function

        ''' <summary>
        ''' 克隆设备参数显示选择记录集合。
        ''' </summary>
        ''' <returns>设备参数显示选择记录集合。</returns>
        ''' <remarks></remarks>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Fills the copy with item.Clone of each record rather than the records themselves,
            ' keeping the source order.
            Dim results As New DisplayImportCollection
            For Each item As DisplayImport In Me
                results.Add(item.Clone)
            Next
            Return results
        End Function

        ''' <summary>
        ''' 判定是否相等。
        ''' </summary>
        ''' <param name="obj">内存对象引用。</param>
        ''' <returns>相等返回True，不相等返回False。</returns>
        ''' <remarks></remarks>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If Not TypeOf obj Is DisplayImportCollection Then
                Return False
            End If
            Return Equals(DirectCast(obj, DisplayImportCollection))
        End Function

        ''' <summary>
        ''' 判定是否相等。
        ''' </summary>
        ''' <param name="other">设备参数显示选择记录集合。</param>
        ''' <returns>相等返回True，不相等返回False。</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal other As DisplayImportCollection) _
            As Boolean Implements IEquatable(Of DisplayImportCollection).Equals
            If other Is Nothing Then
                Return False
            End If
            ' Equality is decided by how often each record occurs in both collections, so the same
            ' records in a different order count as equal.
            Return Me.HasSameItems(other)
        End Function

        ''' <summary>
        ''' 返回Hash值。如果两个实体属性一致，Hash值相等，但引用不一定相同。
        ''' </summary>
        ''' <returns>Hash值。</returns>
        ''' <remarks></remarks>
        Public Overrides Function GetHashCode() As Integer
            ' Starts at 0, so an empty collection hashes to 0. Xor ignores order: item hashes 6
            ' and 3 give 5 either way.
            Dim hashcode As Integer = 0
            For Each item As DisplayImport In Me
                hashcode = hashcode Xor item.GetHashCode
            Next
            Return hashcode
        End Function

#End Region

    End Class
End Namespace
