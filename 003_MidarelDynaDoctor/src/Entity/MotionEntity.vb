Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' トリガに一致したときの動作一つ分を表します。
    ''' </summary>
    Public Class MotionEntity
        Implements ICloneable

        ''' <summary>
        ''' Created with the motion and never replaced; the properties below hand out these same
        ''' lists.
        ''' </summary>
        Private ReadOnly _designs As New DesignCollection
        Private ReadOnly _images As New ImageCollection

        Public Sub New()
            ' Key and Value start empty; Motion keeps the default value of its enum.
            Me.Key = String.Empty
            Me.Value = String.Empty
        End Sub

        Public Property Motion As Motion
        ''' <summary>対象のキー（空の場合は表示項目）</summary>
        Public Property Key As String
        ''' <summary>動作のパラメータ</summary>
        Public Property Value As String

        <XmlArrayItem(GetType(DesignEntity))>
        Public ReadOnly Property Designs As DesignCollection
            Get
                Return _designs
            End Get
        End Property

        <XmlArrayItem(GetType(ImageEntity))>
        Public ReadOnly Property Images As ImageCollection
            Get
                Return _images
            End Get
        End Property

        ''' <summary>
        ''' 画像の順番の範囲を取得します。画像がない場合は 0 から 0 です。
        ''' </summary>
        Public Function GetOrderRange() As OrderRange
            ' Min and Max would throw on an empty sequence, so a motion with no images is answered
            ' as 0 to 0 first.
            If _images.Count = 0 Then Return New OrderRange(0, 0)
            ' Example: images with orders 3, 1 and 5 give the range 1 to 5.
            Return New OrderRange(_images.Min(Function(x) x.Order), _images.Max(Function(x) x.Order))
        End Function

        Public Function Clone() As MotionEntity
            Return DirectCast(Me.CloneableClone, MotionEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' The copy gets its own Designs and Images lists, holding each item's Clone in the
            ' same order instead of the items themselves.
            Dim ret As New MotionEntity With {.Motion = Me.Motion, .Key = Me.Key, .Value = Me.Value}
            For Each item As DesignEntity In _designs
                ret.Designs.Add(item.Clone)
            Next
            For Each item As ImageEntity In _images
                ret.Images.Add(item.Clone)
            Next
            Return ret
        End Function
    End Class
End Namespace
