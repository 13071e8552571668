Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 機器の組み合わせパターン（システムユニットの並び）を表します。
    ''' </summary>
    Public Class EquipmentPatternEntity
        Implements ICloneable

        ''' <summary>
        ''' Created once and exposed through the read-only Items, so the serializer and Clone add
        ''' units to this same collection.
        ''' </summary>
        Private ReadOnly _items As New SystemUnitCollection

        <XmlArrayItem(GetType(SystemUnitEntity))>
        Public ReadOnly Property Items As SystemUnitCollection
            Get
                Return _items
            End Get
        End Property

        Public Function Clone() As EquipmentPatternEntity
            Return DirectCast(Me.CloneableClone, EquipmentPatternEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' A new pattern starts with its own empty collection.
            Dim ret As New EquipmentPatternEntity
            For Each item As SystemUnitEntity In _items
                ' Each unit goes through its own Clone, so the copy does not share unit entries
                ' with this pattern.
                ret.Items.Add(item.Clone)
            Next
            Return ret
        End Function
    End Class
End Namespace
