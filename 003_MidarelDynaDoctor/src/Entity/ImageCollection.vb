' Holds image entities and finds one by linear scan, either by Order or by Key, returning the
' first match or Nothing. Cloning builds a new collection from each item's own Clone result.
Imports VALRIVIA.Framework.Collections
Namespace Entity
Public Class ImageCollection
    Inherits GenericCollection(Of ImageEntity)
    Implements ICloneable

    Public Function GetImageEntity(order As Integer) As ImageEntity
        For Each item As ImageEntity In Me
            If item.Order = order Then Return item
        Next
        Return Nothing
    End Function

    Public Function GetImageEntity(key As String) As ImageEntity
        For Each item As ImageEntity In Me
            ' The shared String.Equals is ordinal and case-sensitive; a Nothing key matches only
            ' an item whose Key is also Nothing.
            If String.Equals(item.Key, key) Then Return item
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 深层克隆
    ''' </summary>
    Public Function Clone() As ImageCollection
        Return CloneableClone()
    End Function

    Private Function CloneableClone() As Object Implements ICloneable.Clone

        Dim o As New ImageCollection

        For Each item As ImageEntity In Me
            o.Add(item.Clone())
        Next

        Return o
    End Function

End Class
End Namespace
