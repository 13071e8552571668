' Holds equipment pattern entities in a generic collection that XML serialization can handle.
' Cloning builds a new collection and adds each item's own Clone result rather than the original
' reference.
Imports VALRIVIA.Framework.Collections


Namespace Entity
<Xml.Serialization.XmlInclude(GetType(EquipmentPatternEntity))> Public Class EquipmentPatternCollection
    Inherits GenericCollection(Of EquipmentPatternEntity)
    Implements ICloneable
#Region " Constructor "

#End Region

#Region " Operations "

    ''' <summary>
    ''' 克隆一个新实例
    ''' </summary>
    Public Function Clone() As EquipmentPatternCollection
        Return CloneableClone()
    End Function

    ''' <summary>
    ''' 克隆一个新实例
    ''' </summary>
    Private Function CloneableClone() As Object Implements System.ICloneable.Clone
        Dim o As New EquipmentPatternCollection
        For Each item As EquipmentPatternEntity In Me
            ' The copy gets the item's Clone result, so the two collections do not share entries.
            o.Add(item.Clone())
        Next
        Return o
    End Function

#End Region

End Class
End Namespace
