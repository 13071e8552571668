Imports VALRIVIA.Framework.Collections

Namespace Entity
    ''' <summary>
    ''' 取込データのテーブル定義のコレクションです。
    ''' </summary>
    <Xml.Serialization.XmlInclude(GetType(DataTableEntity))>
    Public Class DataTableCollection
        Inherits GenericCollection(Of DataTableEntity)

        ''' <summary>
        ''' Binary search by No, so the collection must be sorted first; Nothing when absent.
        ''' </summary>
        Public Function GetFormat(no As Integer) As DataTableEntity
            Dim index As Integer = Me.BinarySearch(New DataTableEntity(no))
            Return If(index >= 0, Me.Item(index), Nothing)
        End Function

        Public Function Clone() As DataTableCollection
            Dim ret As New DataTableCollection
            For Each item As DataTableEntity In Me
                ret.Add(item.Clone)
            Next
            Return ret
        End Function
    End Class
End Namespace
