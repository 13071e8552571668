' Holds design entities, which can be split into filtered collections by group or copied entity by
' entity.
Option Strict On

Imports VALRIVIA.Framework.Collections

Namespace Entity
    Public Class DesignCollection
        Inherits GenericCollection(Of DesignEntity)
        Implements ICloneable
        Public Sub New()
            MyBase.new()
        End Sub
        Public Function GetCollection(group As String) As DesignCollection
            Dim collection As New DesignCollection
            For Each entity As DesignEntity In Me
                ' Ordinal, case-sensitive match; passing Nothing selects entities whose Group is
                ' Nothing. The result holds the same entity objects, not clones.
                If String.Equals(group, entity.Group) Then
                    collection.Add(entity)
                End If
            Next
            Return collection
        End Function

        Public Overloads Function Clone() As DesignCollection
            Return CType(Me.CloneableClone(), DesignCollection)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Dim collection As New DesignCollection
            For Each entity As DesignEntity In Me
                ' Unlike GetCollection, this fills the new collection with each entity's Clone
                ' result.
                collection.Add(entity.Clone)
            Next
            Return collection
        End Function
    End Class
End Namespace
