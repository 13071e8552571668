' Shows the Y value of the chart point under the mouse in a shared ToolTip, placed beside the
' cursor. Draw takes the first series whose Clicked hit test returns an index within its points.
' The series and index shown last are remembered, so repeated moves over the same point don't
' re-show the tooltip. When nothing is hit, Reset hides the tooltip and clears that memory, so the
' next hit always shows again.
Namespace Graphics
Public Class ChartToolTip
    Private _owner As IWin32Window
    Private _hintToolTip As ToolTip
    Private _dataChart As UI.Forms.Control.BaseChart
    Private _activeToolTipSeries As Steema.TeeChart.Styles.Series = Nothing
    ''' <summary>
    ''' -1 marks that no point is shown, and it can't match a real index.
    ''' </summary>
    Private _activeToolTipIndex As Integer = -1

    Public Sub New(ByVal owner As IWin32Window, ByVal hintToolTip As ToolTip, ByVal dataChart As UI.Forms.Control.BaseChart)
        _owner = owner
        _hintToolTip = hintToolTip
        _dataChart = dataChart
    End Sub

    Public Sub Draw(ByVal mouseLocation As Point)
        Dim targetIndex As Integer = -1
        Dim targetSeries As Steema.TeeChart.Styles.Series = Nothing

        If FetchDataUnderLocation(mouseLocation, targetSeries, targetIndex) Then
            ' Returning here keeps the tooltip steady instead of hiding and re-showing it on every
            ' mouse move over one point.
            If IsPreviousData(targetSeries, targetIndex) Then Return
            DisplayToolTip(mouseLocation, targetSeries, targetIndex)
            StoreDrawInformation(targetSeries, targetIndex)
        Else
            Reset()
        End If
    End Sub

    Private Function FetchDataUnderLocation(ByVal location As Point, ByRef targetSeries As Steema.TeeChart.Styles.Series, ByRef targetIndex As Integer) As Boolean
        For Each currentSeries As Steema.TeeChart.Styles.Series In _dataChart.Series
            Dim currentIndex As Integer

            currentIndex = currentSeries.Clicked(location)

            ' Clicked returns an index that isn't a valid point, such as -1, when the location
            ' misses the series, so only indexes from 0 to the last X value count as hits.
            If OrderRange.Within(currentIndex, 0, currentSeries.XValues.Count - 1) Then
                targetSeries = currentSeries
                targetIndex = currentIndex
                Return True
            End If
        Next

        Return False
    End Function

    Private Function IsPreviousData(ByVal targetSeries As Steema.TeeChart.Styles.Series, ByVal targetIndex As Integer) As Boolean
        Return targetIndex = _activeToolTipIndex AndAlso
            targetSeries Is _activeToolTipSeries
    End Function

    Private Sub DisplayToolTip(ByVal location As Point, ByVal targetSeries As Steema.TeeChart.Styles.Series, ByVal targetIndex As Integer)
        Dim displayString As String
        Dim targetLocation As Point

        targetLocation = location
        ' Offsetting by the cursor size places the tip below and right of the pointer, so the
        ' pointer doesn't cover it.
        targetLocation.Offset(Cursor.Current.Size.Width, Cursor.Current.Size.Height)
        displayString = targetSeries.YValues(targetIndex).ToString

        ' Hiding first makes Show redraw at the new location and with the new text.
        _hintToolTip.Hide(_owner)
        _hintToolTip.Show(displayString, _owner, targetLocation)
    End Sub

    Private Sub StoreDrawInformation(ByVal targetSeries As Steema.TeeChart.Styles.Series, ByVal targetIndex As Integer)
        _activeToolTipSeries = targetSeries
        _activeToolTipIndex = targetIndex
    End Sub

    Public Sub Reset()
        _hintToolTip.Hide(_owner)
        _activeToolTipSeries = Nothing
        _activeToolTipIndex = -1
    End Sub
End Class
End Namespace
