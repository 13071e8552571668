' Rotates the named object by Angle on each animator tick, reading the angle, enabled flag and
' interval from a comma-separated motion value.
Imports Midarel.DynaDoctor.Entity

Namespace Graphics
Public Class RotationAnimator
	Inherits AbstractAnimator

	Public Sub New(name As String, graphics As IGraphics)
		MyBase.New(name, graphics)
	End Sub

	Public Property Angle As Single

	Protected Overrides Sub Animate()
		Me.Graphics.RotateObject(Name, Angle)
	End Sub

	Public Overrides Sub SetParameter(motion As MotionEntity)
		' "15,True,100" gives Angle 15, Enabled True, Interval 100; Interval is set before
		' Enabled.
		Dim parameter As String() = motion.Value.Split(","c)
		Me.Angle = Single.Parse(parameter(0))
		Me.Interval = Integer.Parse(parameter(2))
		Me.Enabled = Boolean.Parse(parameter(1))
	End Sub
End Class
End Namespace
