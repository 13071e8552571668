' Ordered list of IndoorRefrigerant rows whose only addition is copying. Both the typed Clone and
' the ICloneable one build a new collection from each row's Clone.
Imports VALRIVIA.Framework.Collections

Namespace Table
    ''' <summary>
    ''' 室内机制冷剂记录集合类。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class IndoorRefrigerantCollection
        Inherits GenericCollection(Of IndoorRefrigerant)
        Implements ICloneable

        ''' <summary>
        ''' 构造函数。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 构造函数。
        ''' </summary>
        ''' <param name="collection">室内机制冷剂记录集合。</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal collection As IEnumerable(Of IndoorRefrigerant))
            MyBase.New(collection)
        End Sub

#Region "方法"

        ''' <summary>
        ''' 克隆室内机制冷剂记录集合。
        ''' </summary>
        ''' <returns>室内机制冷剂记录集合。</returns>
        ''' <remarks></remarks>
        Public Shadows Function Clone() As IndoorRefrigerantCollection
            ' Rows are added in the order they are enumerated, so the copy keeps the original
            ' order. An empty collection yields a new empty one.
            Dim results As New IndoorRefrigerantCollection
            For Each item As IndoorRefrigerant In Me
                results.Add(item.Clone)
            Next
            Return results
        End Function

        ''' <summary>
        ''' 克隆室内机制冷剂记录集合。
        ''' </summary>
        ''' <returns>室内机制冷剂记录集合。</returns>
        ''' <remarks></remarks>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            ' Delegates to the typed Clone so both clone paths share one implementation.
            Return Clone()
        End Function

#End Region

    End Class
End Namespace
