' Maps a Motion value to its concrete animator, passing the name and graphics through. Any motion
' other than Rotation or Slide throws an ArgumentException naming motionType.
Namespace Graphics
''' <summary>
''' アニメーション作成クラス
''' </summary>
Public Class AnimatorFactory
    ''' <summary>
    ''' アニメーションを作成します。
    ''' </summary>
    ''' <param name="motionType"></param>
    ''' <param name="name"></param>
    ''' <param name="graphics"></param>
    ''' <returns></returns>
    Public Shared Function Create(ByVal motionType As Motion, ByVal name As String, ByVal graphics As IGraphics) As AbstractAnimator
        Select Case motionType
            Case Motion.Rotation
                Return New RotationAnimator(name, graphics)
            Case Motion.Slide
                Return New SlideAnimator(name, graphics)
            Case Else
                Throw New ArgumentException("指定されたモーションは対象外です。", "motionType")
        End Select
    End Function
End Class
End Namespace
