' Holds mark entries, finds the nearest mark after or before a cursor position by comparing each
' mark's No minus one with that position, and copies itself by cloning each entry.
Imports VALRIVIA.Framework.Collections

Namespace Entity
    ''' <summary>
    ''' マーク設定コレクション
    ''' </summary>
    ''' <remarks></remarks>
    Public Class MarkCollection
        Inherits GenericCollection(Of MarkEntity)
        Implements ICloneable

        ''' <summary>
        ''' 次の項目へのカーソル位置を検索する
        ''' </summary>
        ''' <param name="position">現在のカーソル位置</param>
        ''' <param name="isNext">次を検索するかを表す</param>
        ''' <returns></returns>
        Public Function SearchMark(ByVal position As Integer, ByVal isNext As Boolean) _
                        As Integer
            ' Stays -1 when no mark lies strictly beyond position in the search direction, and
            ' also for an empty collection, where neither loop direction runs.
            Dim target As Integer = -1

            Dim startIndex As Integer = 0
            Dim endIndex As Integer = Me.Count - 1
            Dim countIndex As Integer = 1

            If Not isNext Then
                startIndex = Me.Count - 1
                endIndex = 0
                countIndex = -1
            End If

            ' The scan stops at the first match in list order, so it finds the nearest mark only
            ' when entries are sorted by No ascending. Example: marks 3, 7, 10 and position 5;
            ' forward returns 6, and backward skips 10 and 7 and returns 2.
            For i As Integer = startIndex To endIndex Step countIndex
                Dim markEntity As MarkEntity = Me.Item(i)

                If isNext AndAlso markEntity.No - 1 > position Then
                    target = markEntity.No - 1

                    Exit For
                ElseIf Not isNext AndAlso markEntity.No - 1 < position Then
                    target = markEntity.No - 1

                    Exit For
                End If
            Next

            Return target
        End Function

        ''' <summary>
        ''' ディープコピーを返す
        ''' </summary>
        ''' <returns></returns>
        Public Overloads Function Clone() As MarkCollection
            Return DirectCast(CloneableClone(), MarkCollection)
        End Function
        ''' <summary>
        ''' ディープコピーを返す
        ''' </summary>
        ''' <returns></returns>
        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' Each entry is replaced by its own Clone result rather than shared.
            Dim result = New MarkCollection()
            For Each item As MarkEntity In Me
                result.Add(item.Clone())
            Next
            Return result
        End Function
    End Class
End Namespace
