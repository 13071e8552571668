' Holds animation entities that can be looked up by identifier and copied entity by entity; the
' XmlInclude attribute lets XmlSerializer handle AnimationEntity items.
Option Strict On

Imports VALRIVIA.Framework.Collections
Imports System.Xml.Serialization

Namespace Entity
    <XmlInclude(GetType(AnimationEntity))>
    Public Class AnimationCollection
        Inherits GenericCollection(Of AnimationEntity)
        Implements ICloneable
        Public Sub New()
            MyBase.New()
        End Sub

        Public Function GetEntity(identifier As String) As AnimationEntity
            ' Searches with a probe entity built from the identifier, so the result holds only
            ' when items are kept in the order the probe compares by; a negative index means no
            ' match and returns Nothing.
            Dim index As Integer = BinarySearch(New AnimationEntity(identifier))
            If index < 0 Then Return Nothing
            Return Me(index)
        End Function

        Public Overloads Function Clone() As AnimationCollection
            Return CType(Me.CloneableClone(), AnimationCollection)
        End Function

        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Dim collection As New AnimationCollection
            For Each entity As AnimationEntity In Me
                collection.Add(entity.Clone)
            Next
            Return collection
        End Function
    End Class
End Namespace
