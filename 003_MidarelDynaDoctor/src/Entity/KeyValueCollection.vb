' Holds KeyValueEntity items, finds one by its key, and copies the whole list through each item's
' own Clone.
Imports System.Xml.Serialization

Namespace Entity
    Public Class KeyValueCollection
        Inherits VALRIVIA.Framework.Collections.GenericCollection(Of KeyValueEntity)
        Implements ICloneable

        ''' <summary>
        ''' Sorts the list in place on every call so that BinarySearch can work, then searches with
        ''' a probe whose value is empty. A negative index means no match and returns Nothing.
        ''' </summary>
        Public Function GetKeyValueEntity(ByVal key As String) As KeyValueEntity
            Me.Sort()
            Dim index As Integer = Me.BinarySearch(New KeyValueEntity(key, String.Empty))
            Return If(index >= 0, Me.Item(index), Nothing)
        End Function

        Public Function Clone() As KeyValueCollection
            Return DirectCast(Me.CloneableClone, KeyValueCollection)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            Dim ret As KeyValueCollection = New KeyValueCollection
            For Each item As KeyValueEntity In Me
                ret.Add(item.Clone)
            Next
            Return ret
        End Function

    End Class
End Namespace
