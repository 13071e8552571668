' Holds command entities and offers two lookups: a search keyed by a type string and a first-match
' scan by predicate.
Option Strict On

Imports VALRIVIA.Framework.Collections
Imports System.Xml.Serialization


Namespace Entity
    <XmlInclude(GetType(CommandEntity))>
    Public Class CommandCollection
        Inherits GenericCollection(Of CommandEntity)
        Public Sub New()
            MyBase.New()
        End Sub

        Public Function GetEntity(type As String) As CommandEntity
            ' Probes with an entity built from the type string; a negative index means not found.
            Dim idx As Integer = BinarySearch(New CommandEntity(type))
            If idx >= 0 Then
                Return Me(idx)
            End If
            Return Nothing
        End Function

        Public Function GetEntity(predicate As System.Predicate(Of CommandEntity)) As CommandEntity
            ' Linear scan in list order, so the first item that satisfies the predicate wins.
            For Each item As CommandEntity In Me
                If predicate.Invoke(item) Then
                    Return item
                End If

            Next
            Return Nothing
        End Function
    End Class
End Namespace
