Imports System.Drawing

Namespace Entity
    ''' <summary>
    ''' 線図の画像要素を表します。
    ''' </summary>
    Public Class ImageEntity
        Implements ICloneable

        Public Sub New()
            ' Key, Path and Type start empty rather than Nothing; Rectangle and Order keep zero
            ' defaults and Visible stays Nothing.
            Me.Key = String.Empty
            Me.Path = String.Empty
            Me.Type = String.Empty
        End Sub

        Public Property Key As String
        ''' <summary>画像ファイルのパス（アプリケーションフォルダからの相対）</summary>
        Public Property Path As String
        Public Property Rectangle As Rectangle
        ''' <summary>画像の区分（Communication, Cycle, SystemData など）</summary>
        Public Property Type As String
        ''' <summary>アニメーションでの順番</summary>
        Public Property Order As Integer
        ''' <summary>表示状態（指定なしは描画のまま）</summary>
        Public Property Visible As Boolean?

        Public Function Clone() As ImageEntity
            Return DirectCast(Me.CloneableClone, ImageEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' A flat copy is enough because the members are strings, an Integer, the Rectangle
            ' structure and a nullable Boolean.
            Return Me.MemberwiseClone()
        End Function
    End Class
End Namespace
