' Holds TriggerEntity items and copies the list by adding each item's Clone to a new collection,
' so each copied trigger also gets its own motion list.
Imports System.Xml.Serialization

Namespace Entity
    Public Class TriggerCollection
        Inherits VALRIVIA.Framework.Collections.GenericCollection(Of TriggerEntity)
        Implements ICloneable

        Public Function Clone() As TriggerCollection
            Return DirectCast(Me.CloneableClone(), TriggerCollection)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            Dim ret As TriggerCollection = New TriggerCollection
            For Each item As TriggerEntity In Me
                ret.Add(item.Clone())
            Next
            Return ret
        End Function

    End Class
End Namespace
