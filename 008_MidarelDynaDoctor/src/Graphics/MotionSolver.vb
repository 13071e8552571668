' Applies motion entities to a graphics surface in enumeration order. Each entity is dispatched by
' its motion kind, and kinds not listed are ignored. Layout, visibility, position and colour
' motions act at once. Animation motions create or reuse an animator stored in a table keyed by
' name, and only refresh that animator's parameters. Stop halts every stored animator, and Dispose
' stops and disposes them.
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Entity

Namespace Graphics

Public Class MotionSolver
	Implements IDisposable

	Public Sub Solve(item As IndicationItem, graphic As IGraphics, motions As IEnumerable(Of MotionEntity))
		For Each entity As MotionEntity In motions
			Solve(item, graphic, entity)
		Next
	End Sub

	Private Sub Solve(item As IndicationItem, graphic As IGraphics, entity As MotionEntity)
		If entity.Motion = Motion.ChangeLayout Then
			ChangeLayout(graphic, entity)
		ElseIf entity.Motion = Motion.Animate OrElse entity.Motion = Motion.MoveAnimate Then
			SetAnimation(item, graphic, entity)
		ElseIf entity.Motion = Motion.ChangeVisible Then
			ChangeVisible(item, graphic, entity)
		ElseIf entity.Motion = Motion.MoveObject Then
			MoveObject(item, graphic, entity)
		ElseIf entity.Motion = Motion.ChangeForeColor Then
			ChangeForeColor(item, graphic, entity)
		ElseIf entity.Motion = Motion.ChangeBackColor Then
			ChangeBackColor(item, graphic, entity)
		ElseIf entity.Motion = Motion.ChangeFillColor Then
			ChangeFillColor(item, graphic, entity)
		ElseIf entity.Motion = Motion.ChangeLineColor Then
			ChangeLineColor(item, graphic, entity)
		End If
	End Sub

	Private Sub ChangeLayout(graphic As IGraphics, entity As MotionEntity)
		' Only images whose key already exists on the surface are redrawn, with the path resolved
		' against the application path; designs are drawn unconditionally.
		For Each layoutImage As ImageEntity In entity.Images
			If graphic.Exists(layoutImage.Key) Then
				graphic.DrawImage(layoutImage.Key, layoutImage.Rectangle, IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), layoutImage.Path))
			End If
		Next
		For Each design As DesignEntity In entity.Designs
			graphic.DrawDesign(design)
		Next
	End Sub

	Private Sub SetAnimation(item As IndicationItem, graphic As IGraphics, entity As MotionEntity)
		' The key falls back to item.Name here, while the other handlers fall back to item.Key.
		Dim key As String = If(String.IsNullOrEmpty(entity.Key), item.Name, entity.Key)
		Dim animator As AbstractAnimator = Nothing
		' A key seen before reuses its existing animator, so a later Animate or MoveAnimate motion
		' with the same key keeps the first animator's type and only updates its parameters.
		If Not _animatorTable.TryGetValue(key, animator) Then
			animator = AnimatorFactory.Create(entity.Motion, key, graphic)
			_animatorTable.Add(key, animator)
		End If
		animator.SetParameter(entity)
	End Sub

	Private Sub ChangeVisible(item As IndicationItem, graphic As IGraphics, entity As MotionEntity)
		' Value must parse as a Boolean such as "True" or "False"; an empty entity key targets the
		' item's own key.
		If String.IsNullOrEmpty(entity.Key) Then
			graphic.ChangeObjectVisible(item.Key, Boolean.Parse(entity.Value))
		Else
			graphic.ChangeObjectVisible(entity.Key, Boolean.Parse(entity.Value))
		End If
	End Sub

	Private Sub MoveObject(item As IndicationItem, graphic As IGraphics, entity As MotionEntity)
		' Value is "x,y", e.g. "10,20" moves the object to 10 and 20; a missing second part
		' throws.
		If String.IsNullOrEmpty(entity.Key) Then
			graphic.MoveObject(item.Key, Integer.Parse(entity.Value.Split(","c)(0)), Integer.Parse(entity.Value.Split(","c)(1)))
		Else
			graphic.MoveObject(entity.Key, Integer.Parse(entity.Value.Split(","c)(0)), Integer.Parse(entity.Value.Split(","c)(1)))
		End If
	End Sub

	Private Sub ChangeForeColor(item As IndicationItem, graphic As IGraphics, entity As MotionEntity)
		' FromHtml accepts forms like "#FF0000" or a colour name; the same key fallback as the
		' other handlers applies to all four colour methods.
		If String.IsNullOrEmpty(entity.Key) Then
			graphic.ChangeObjectForeColor(item.Key, System.Drawing.ColorTranslator.FromHtml(entity.Value))
		Else
			graphic.ChangeObjectForeColor(entity.Key, System.Drawing.ColorTranslator.FromHtml(entity.Value))
		End If
	End Sub

	Private Sub ChangeBackColor(item As IndicationItem, graphic As IGraphics, entity As MotionEntity)
		If String.IsNullOrEmpty(entity.Key) Then
			graphic.ChangeObjectBackColor(item.Key, System.Drawing.ColorTranslator.FromHtml(entity.Value))
		Else
			graphic.ChangeObjectBackColor(entity.Key, System.Drawing.ColorTranslator.FromHtml(entity.Value))
		End If
	End Sub

	Private Sub ChangeFillColor(item As IndicationItem, graphic As IGraphics, entity As MotionEntity)
		If String.IsNullOrEmpty(entity.Key) Then
			graphic.ChangeObjectFillColor(item.Key, System.Drawing.ColorTranslator.FromHtml(entity.Value))
		Else
			graphic.ChangeObjectFillColor(entity.Key, System.Drawing.ColorTranslator.FromHtml(entity.Value))
		End If
	End Sub

	Private Sub ChangeLineColor(item As IndicationItem, graphic As IGraphics, entity As MotionEntity)
		If String.IsNullOrEmpty(entity.Key) Then
			graphic.ChangeObjectLineColor(item.Key, System.Drawing.ColorTranslator.FromHtml(entity.Value))
		Else
			graphic.ChangeObjectLineColor(entity.Key, System.Drawing.ColorTranslator.FromHtml(entity.Value))
		End If
	End Sub

	Public Sub [Stop]()
		' Stopped animators stay in the table, so a later animation motion with the same key
		' reuses and can re-enable them.
		For Each animator As AbstractAnimator In _animatorTable.Values
			animator.Stop()
		Next
	End Sub

	Private _animatorTable As New Dictionary(Of String, AbstractAnimator)

	Private disposedValue As Boolean

	Protected Overridable Sub Dispose(disposing As Boolean)
		' disposedValue is set even when disposing is False, so any later Dispose call does
		' nothing.
		If Not Me.disposedValue Then
			If disposing Then
				For Each animator As AbstractAnimator In _animatorTable.Values
					animator.Stop()
					animator.Dispose()
				Next
			End If
		End If
		Me.disposedValue = True
	End Sub

	' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
	Public Sub Dispose() Implements IDisposable.Dispose
		' このコードを変更しないでください。クリーンアップ コードを上の Dispose(disposing As Boolean) に記述します。
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

End Class
End Namespace
