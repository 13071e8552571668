' Holds HistoryEntity records for used files and makes deep copies of them. AddFileHistory records
' a file use: any existing entry that matches is taken out and added again at the end with a fresh
' Updated time.
Imports System.IO
Imports VALRIVIA.Framework.Collections

Namespace Entity
    ''' <summary>
    ''' ヒストリコレクションを表します
    ''' </summary>
    Public Class HistoryCollection
        Inherits GenericCollection(Of HistoryEntity)
        Implements ICloneable

#Region "クローン"
        Public Shadows Function Clone() As HistoryCollection
            Return CType(CloneableClone(), HistoryCollection)
        End Function

        Protected Function CloneableClone() As Object

            Dim _richItems As New HistoryCollection()

            ' Adds the Clone() result of each entry to the new collection, not the entry itself.
            For Each item As HistoryEntity In Me
                _richItems.Add(item.Clone())
            Next

            Return _richItems
        End Function

        Function CloneIClone() As Object Implements System.ICloneable.Clone
            Return CloneableClone()
        End Function
#End Region

#Region "ファイルパスの追加"
        ''' <summary>
        ''' ファイルパスを追加します
        ''' </summary>
        ''' <param name="filePath">ファイルパス</param>
        Public Sub AddFileHistory(ByVal filePath As String, ByVal systemType As SystemType)

            Dim _history As New HistoryEntity()
            _history.FilePath = filePath
            _history.SystemType = systemType

            ' BinarySearch needs sorted input, so a sorted copy is searched and this list keeps
            ' its own order.
            Dim _historys As New HistoryCollection()
            _historys.AddRange(Me)
            _historys.Sort()

            Dim _index As Integer = _historys.BinarySearch(_history)

            If _index > -1 Then

                ' A matching entry keeps its earlier Created time. It is removed here and added
                ' back at the end below.
                _history = _historys(_index)
                Remove(_history)

            Else
                ' Only a new entry reads the file's creation time.
                _history.Created = IO.File.GetCreationTime(filePath)
            End If

            _history.Updated = IO.File.GetLastWriteTime(filePath)
            Add(_history)

        End Sub
#End Region

    End Class
End Namespace
