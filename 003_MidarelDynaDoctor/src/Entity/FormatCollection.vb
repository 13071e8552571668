' Looks up formats by area and an optional column. A probe FormatEntity is built from the
' arguments and located by binary search. The value overloads return the found entry's Value, or
' an empty string when no entry is found.
Imports VALRIVIA.Framework.Collections

Namespace Entity
''' <summary>
''' 单位集合
''' </summary>
Public Class FormatCollection
    Inherits GenericCollection(Of FormatEntity)
#Region " 构造 "

#End Region

#Region " 方法 "

    Public Function GetFormat(area As FormatArea) As FormatEntity
        Return GetFormat(area, Nothing)
    End Function

    Public Function GetFormat(area As FormatArea, column As String) As FormatEntity
        Dim key As New FormatEntity(area, column)
        ' The probe is found only if the collection is kept sorted in FormatEntity's comparison
        ' order; a negative index means no match.
        Dim i As Integer = BinarySearch(key)
        If i < 0 Then Return Nothing Else Return Me(i)
    End Function

    Public Function GetFormatValue(area As FormatArea) As String
        Return GetFormatValue(area, Nothing)
    End Function

    Public Function GetFormatValue(area As FormatArea, column As String) As String
        Dim f As FormatEntity = GetFormat(area, column)
        ' Returning an empty string instead of Nothing lets callers use the result without a null
        ' check.
        If f Is Nothing Then Return String.Empty Else Return f.Value
    End Function

#End Region

End Class
End Namespace
