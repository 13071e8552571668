' Builds axis label text from the time elapsed at a chart position in the view buffer.
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Utility
Imports VALRIVIA.Framework.Util

Namespace Graphics.ChartAxis

Public Class LabelCreator
    Private _viewBuffer As ViewBuffer
    Public Sub New(ByVal viewBuffer As ViewBuffer)
        _viewBuffer = viewBuffer
        Return
    End Sub

    Public Function Create(ByVal position As Integer, digit As Integer, steps As DateTimeSteps) As String
        Dim span As TimeSpan = _viewBuffer.GetPassageTimeSpan(position)
        Dim label As Double = 0
        ' Second and Minute steps show total seconds or total minutes; any other step leaves the
        ' label at 0. With digit 1, a 100-second span in minutes is 1.67, which rounds up to 1.7.
        Select Case steps
            Case DateTimeSteps.Second
                label = span.TotalSeconds
            Case DateTimeSteps.Minute
                label = span.TotalMinutes
        End Select
        Return NumberUtils.RoundUp(label, digit).ToString()
    End Function
End Class
End Namespace
