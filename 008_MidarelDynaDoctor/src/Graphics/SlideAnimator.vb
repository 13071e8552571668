' Steps the named image through the motion's ordered images, one per tick. Each tick advances the
' order and wraps to the range minimum once it leaves the range. It then shows the image for that
' order if one exists.
Imports Midarel.DynaDoctor.Entity

Namespace Graphics
Public Class SlideAnimator
	Inherits AbstractAnimator

	Public Sub New(name As String, graphics As IGraphics)
		MyBase.New(name, graphics)
	End Sub

	Protected Overrides Sub Animate()
		UpdateOrder()
		Dim slideImage As DynaDoctor.Entity.ImageEntity = _motionSetting.Images.GetImageEntity(_currentOrder)
		If slideImage IsNot Nothing Then
			Me.Graphics.ChangeImage(Name, slideImage.Rectangle, slideImage.Path)
		End If
	End Sub

	Private Sub UpdateOrder()
		_currentOrder += 1
		Dim range As OrderRange = _motionSetting.GetOrderRange()
		If Not range.Within(_currentOrder) Then
			_currentOrder = range.Minimum
		End If
	End Sub

	''' <summary>
	''' Starting at -1 makes the first tick land on 0 when 0 is within the range, otherwise on the
	''' range minimum.
	''' </summary>
	Dim _currentOrder As Integer = -1
	Dim _motionSetting As MotionEntity
	Public Overrides Sub SetParameter(motion As MotionEntity)
		_motionSetting = motion
		' Value format is "enabled,interval", e.g. "True,500".
		Dim parameter As String() = motion.Value.Split(","c)
		Me.Interval = Integer.Parse(parameter(1))
		Me.Enabled = Boolean.Parse(parameter(0))
	End Sub

End Class
End Namespace
