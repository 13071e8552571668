' Sets the range and tick labels of a chart axis on the base chart. The two integer overloads
' target the left axis. One infers the tick interval from the first two existing labels, and the
' other turns the range and interval into a step count. Both build an axis setting and pass it to
' the setting-based overload. That overload finds the axis, sets its bounds, may cap the step
' count, and rebuilds the labels. Date/time label text comes from a label creator bound to the
' view buffer given at construction.
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports VALRIVIA.Framework.Util
Imports Steema.TeeChart
Imports Steema.TeeChart.Drawing

Namespace Graphics
Public Class FlexibleChartGraphics
	Inherits ChartGraphics
	Implements IFlexible

	Public Sub New(baseChart As UI.Forms.Control.BaseChart, viewBuffer As Buffer.ViewBuffer)
		MyBase.New(baseChart)
		_viewBuffer = viewBuffer
		_creator = New ChartAxis.LabelCreator(_viewBuffer)
	End Sub

	Private _viewBuffer As Buffer.ViewBuffer
	Private _creator As ChartAxis.LabelCreator
	Public Property Changable As Boolean = False Implements IFlexible.Changable

	''' <summary>
	''' Maps the setting's location to a chart axis, using CustomIndex into the custom axis
	''' collection for Custom; any other location yields Nothing.
	''' </summary>
	Private Function GetAxis(setting As ChartAxis.Setting) As Axis
		Dim targetAxis As Axis
		Select Case setting.Location
			Case AxisLocation.Left
				targetAxis = Me.BaseChart.Axes.Left
			Case AxisLocation.Top
				targetAxis = Me.BaseChart.Axes.Top
			Case AxisLocation.Right
				targetAxis = Me.BaseChart.Axes.Right
			Case AxisLocation.Bottom
				targetAxis = Me.BaseChart.Axes.Bottom
			Case AxisLocation.Custom
				targetAxis = Me.BaseChart.Axes.Custom(setting.CustomIndex)
			Case Else
				targetAxis = Nothing
		End Select
		Return targetAxis
	End Function

	''' <summary>
	''' 左軸の範囲を設定します。(目盛り間隔は自動的に設定されます)
	''' </summary>
	Public Overloads Sub SetRange(minimum As Integer, maximum As Integer) Implements IFlexible.SetRange
		Dim interval As Integer = 5
		' Labels "0" and "10" give an interval of 10; with fewer than two labels the default of 5
		' stays, and non-integer label text makes Parse throw.
		If Me.BaseChart.Axes.Left.Labels.Items.Count >= 2 Then
			Dim p0 As Integer = Integer.Parse(CType(Me.BaseChart.Axes.Left.Labels.Items(0), TextShape).Text)
			Dim p1 As Integer = Integer.Parse(CType(Me.BaseChart.Axes.Left.Labels.Items(1), TextShape).Text)
			interval = p1 - p0
		End If
		SetRange(minimum, maximum, interval)
	End Sub

	''' <summary>
	''' 左軸の範囲を設定します。(目盛り間隔を指定します)
	''' </summary>
	Public Overloads Sub SetRange(minimum As Integer, maximum As Integer, interval As Integer)
		' Range 0..100 with interval 10 gives 10 steps; Convert.ToInt32 rounds a fractional
		' quotient to the nearest integer, and an interval of 0 makes the conversion throw.
		Dim count As Integer = Convert.ToInt32(CDbl(maximum - minimum) / CDbl(interval))
		Dim setting As New ChartAxis.Setting
		setting.Location = AxisLocation.Left
		setting.Range.Minimum = minimum
		setting.Range.Maximum = maximum
		setting.Scale.Count = count
		setting.Scale.Interval = interval
		setting.Label.IsDateTime = False
		Me.SetRange(setting)
	End Sub

	Public Overloads Sub SetRange(setting As ChartAxis.Setting)
		If setting Is Nothing Then
			Throw New ArgumentNullException("setting", "setting が null です。")
		End If
		Dim targetAxis As Axis = GetAxis(setting)
		' Lifts the maximum first when the new minimum would reach or pass it, so the minimum is
		' assigned while it is still below the maximum.
		If targetAxis.Maximum <= setting.Range.Minimum Then
			targetAxis.Maximum = Integer.MaxValue
		End If
		targetAxis.Minimum = setting.Range.Minimum
		targetAxis.Maximum = setting.Range.Maximum

		' Step count is capped when the cap is positive: by the range maximum for numeric labels,
		' or by the label created for the last buffer index for times.
		Dim bufferCount As Integer = If(setting.Label.IsDateTime, Integer.Parse(Me._creator.Create(Me._viewBuffer.Count - 1, 0, setting.Label.DateTimeStep)), setting.Range.Maximum)
		Dim count As Integer = setting.Scale.Count
		Dim interval As Integer = setting.Scale.Interval
		' A numeric range 0..20 asking for 40 steps is capped to 20 steps with interval
		' floor(20/20) = 1.
		If bufferCount > 0 AndAlso setting.Scale.Count >= bufferCount Then
			count = bufferCount
			interval = Convert.ToInt32(NumberUtils.RoundDown(CDbl(setting.Range.Maximum - setting.Range.Minimum) / CDbl(count), 0))
		End If
		targetAxis.Labels.Items.Clear()
		Dim labels As New List(Of String)
		' The loop is inclusive, so count steps yield count+1 ticks, e.g. 0,10,…,100.
		For i As Integer = 0 To count
			Dim value As Integer = If(i = 0, setting.Range.Minimum, interval * i + setting.Range.Minimum)
			Dim label As String = If(setting.Label.IsDateTime, Me._creator.Create(value, 0, setting.Label.DateTimeStep), value.ToString)
			' Labels whose text repeats are skipped, which matters when neighbouring date/time
			' values format to the same text.
			If Not labels.Contains(label) Then
				labels.Add(label)
				targetAxis.Labels.Items.Add(CDbl(value), label)
			End If
		Next
	End Sub
End Class
End Namespace
