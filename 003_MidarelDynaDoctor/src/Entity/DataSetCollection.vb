' Holds DataSetEntity items as a typed collection that can be deep-copied and searched by a type
' string. GetTemplate builds a probe entity from the type and binary-searches for it, so the items
' must already be in the order that search expects.
Option Strict On
Imports VALRIVIA.Framework.Collections
Imports System.Xml.Serialization

Namespace Entity
    <XmlInclude(GetType(DataSetEntity))>
    Public Class DataSetCollection
        Inherits GenericCollection(Of DataSetEntity)
        Implements ICloneable

        Public Function GetTemplate(ByVal type As String) As DataSetEntity
            ' BinarySearch returns a negative index on a miss, and that becomes Nothing instead of
            ' an exception.
            Dim i As Integer = Me.BinarySearch(New DataSetEntity(type))
            If i < 0 Then
                Return Nothing
            Else
                Return Me(i)
            End If
        End Function


        Public Overloads Function Clone() As DataSetCollection
            Return DirectCast(CloneableClone(), DataSetCollection)
        End Function
        Private Function Clone1() As Object Implements ICloneable.Clone
            Dim newColl = New DataSetCollection
            For Each item As DataSetEntity In Me
                newColl.Add(item.Clone)
            Next

            Return newColl
        End Function
    End Class

End Namespace
