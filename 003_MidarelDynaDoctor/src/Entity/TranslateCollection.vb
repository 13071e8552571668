' Holds TranslateEntity items and looks one up by key with BinarySearch.
Imports System.Xml.Serialization
Imports VALRIVIA.Framework.Collections

Namespace Entity
    <XmlInclude(GetType(TranslateEntity))> _
    Public Class TranslateCollection
        Inherits GenericCollection(Of TranslateEntity)

        ''' <summary>
        ''' The probe only needs Key because TranslateEntity orders by Key alone. The list must
        ''' already be sorted, and a negative index gives Nothing.
        ''' </summary>
        Public Function GetEntity(ByVal key As String) As TranslateEntity
            Dim entity As TranslateEntity = New TranslateEntity
            entity.Key = key
            Dim index As Integer = Me.BinarySearch(entity)
            Return If(index >= 0, Me.Item(index), Nothing)
        End Function

    End Class
End Namespace
