''' <summary>
''' カラムの表示状態のコレクションです。
''' </summary>
''' <remarks></remarks>
Public Class ColumnVisibilityCollection
    Inherits List(Of ColumnVisibilityEntity)

#Region "Methods"

    ''' <summary>
    ''' インスタンスを複製します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As ColumnVisibilityCollection
        Dim collection As New ColumnVisibilityCollection
        For Each item As ColumnVisibilityEntity In Me
            ' Each entry is added as its own Clone, in the same order, into a new list; a Nothing
            ' entry throws here.
            collection.Add(item.Clone)
        Next
        Return collection
    End Function

#End Region

End Class
