' Holds LayoutEntity items and looks one up by key through BinarySearch.
Imports System.Xml.Serialization

Namespace Entity
    <XmlInclude(GetType(LayoutEntity))>
    Public Class LayoutCollection
        Inherits VALRIVIA.Framework.Collections.GenericCollection(Of LayoutEntity)

        ''' <summary>
        ''' No sort happens here, so callers must keep the list ordered, and a negative index gives
        ''' Nothing.
        ''' </summary>
        Public Function GetEntity(ByVal key As String) As LayoutEntity
            Dim index As Integer = Me.BinarySearch(New LayoutEntity(key))
            Return If(index >= 0, Me.Item(index), Nothing)
        End Function

    End Class
End Namespace
