' Holds MotionEntity items and copies the list by adding the Clone of each item to a new
' collection, so the copy keeps the same order and count.
Imports System.Xml.Serialization

Namespace Entity
    Public Class MotionCollection
        Inherits VALRIVIA.Framework.Collections.GenericCollection(Of MotionEntity)
        Implements ICloneable

        Public Function Clone() As MotionCollection
            Return DirectCast(Me.CloneableClone, MotionCollection)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            Dim ret As MotionCollection = New MotionCollection
            For Each item As MotionEntity In Me
                ret.Add(item.Clone)
            Next
            Return ret
        End Function

    End Class
End Namespace
