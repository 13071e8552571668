' Holds pipe entities and can filter them by the unit in which their added refrigerant is
' expressed.
Imports VALRIVIA.Framework
Imports VALRIVIA.Framework.Collections
Imports Midarel.DynaDoctor.Common.Util
Namespace Entity
''' <summary>
''' 配管コレクションクラス
''' </summary>
Public Class PipeCollection
    Inherits GenericCollection(Of PipeEntity)

#Region "Public Method"
    Public Function GetCollectionOfRefrigerantUnit(refrigerantUnit As ConvertUtils.GravityUnits) As PipeCollection
        ' The result is always a new collection, empty when nothing matches. It holds the same
        ' entity references, in the same order as the source.
        Dim result As New PipeCollection()
        For Each item As PipeEntity In Me
            If item.RefrigerantUnit = refrigerantUnit Then
                result.Add(item)
            End If
        Next
        Return result
    End Function
#End Region
End Class
End Namespace
