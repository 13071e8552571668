' Holds TemplateEntity items and finds the template for a source type by scanning the list in
' order.
Imports System.Xml.Serialization

Namespace Entity
    <XmlInclude(GetType(TemplateEntity))>
    Public Class TemplateCollection
        Inherits VALRIVIA.Framework.Collections.GenericCollection(Of TemplateEntity)

        ''' <summary>
        ''' String.Equals here is ordinal and case-sensitive. The first match has its Items sorted
        ''' in place before it is returned, and no match gives Nothing.
        ''' </summary>
        Public Function GetTemplate(ByVal sourceType As String) As TemplateEntity
            For Each entity As TemplateEntity In Me
                If String.Equals(entity.SourceType, sourceType) Then
                    entity.Items.Sort()
                    Return entity
                End If
            Next
            Return Nothing
        End Function

    End Class
End Namespace
