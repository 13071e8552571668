' Wraps a TeeChart-based chart control so callers can add, fill, clear, recolor and remove series
' by title or by an indication item's Name. Text values are parsed to nullable doubles, and values
' that don't parse are still added as transparent points, so the gap keeps its slot on the axis.
' Adding a labeled point goes through a stored delegate, which lets callers on a worker thread
' hand the work to the chart's UI thread. PutValue trims a series to the manual bottom-axis
' window, making it scroll after each new point.
Namespace Graphics
Public Class ChartGraphics

    Private _baseChart As UI.Forms.Control.BaseChart
    ''' <summary>
    ''' This delegate is created once in the constructor and passed to Control.Invoke whenever
    ''' DrawValue runs off the UI thread.
    ''' </summary>
    Private _addValueAction As Action(Of Steema.TeeChart.Styles.Series, Nullable(Of Double), String)

    Protected ReadOnly Property BaseChart() As UI.Forms.Control.BaseChart
        Get
            Return _baseChart
        End Get
    End Property

    Public Sub New(ByVal chart As UI.Forms.Control.BaseChart)
        _baseChart = chart
        _addValueAction = New Action(Of Steema.TeeChart.Styles.Series, Nullable(Of Double), String)(AddressOf AddSeriesValue)
    End Sub

    Public Sub BeginUpdate()
        _baseChart.BeginUpdate()
    End Sub

    Public Sub EndUpdate()
        _baseChart.EndUpdate()
    End Sub

    Public Function AddSeries(ByVal item As Entity.IndicationItem) As Steema.TeeChart.Styles.Series
        Return AddSeries(item.Name, item.SeriesAppearance.Type)
    End Function

    ''' <summary>
    ''' FastLine skips drawing points that fall on the same pixel and leaves null points unpainted,
    ''' and Area also leaves nulls unpainted. Other series types get no case here.
    ''' </summary>
    Public Function AddSeries(ByVal title As String, ByVal type As SeriesType) As Steema.TeeChart.Styles.Series
        Dim actual As Steema.TeeChart.Styles.Series = Nothing

        Select Case type
            Case SeriesType.FastLine
                actual = New Steema.TeeChart.Styles.FastLine With {.DrawAllPoints = False, .TreatNulls = Steema.TeeChart.Styles.TreatNullsStyle.DoNotPaint}
            Case SeriesType.Bar
                actual = New Steema.TeeChart.Styles.Bar
            Case SeriesType.Area
                actual = New Steema.TeeChart.Styles.Area With {.TreatNulls = Steema.TeeChart.Styles.TreatNullsStyle.DoNotPaint}
        End Select
        actual.Title = title

        Return AddSeries(actual)
    End Function

    Public Function AddSeries(ByVal series As Steema.TeeChart.Styles.Series) As Steema.TeeChart.Styles.Series
        Return _baseChart.Series.Add(series)
    End Function

    ''' <summary>
    ''' Copies the points from start to final, inclusive, into a series with the same title on this
    ''' chart. An existing target is emptied first; otherwise a new target of the same style is
    ''' created.
    ''' </summary>
    Public Sub CopySeries(ByVal source As Steema.TeeChart.Styles.Series, ByVal start As Integer, ByVal final As Integer)
        ' An existing series with the same title is reused and emptied. Otherwise a new one is
        ' created for FastLine, Bar and Area sources.
        Dim target As Steema.TeeChart.Styles.Series = _baseChart.Series.WithTitle(source.Title)

        If target Is Nothing Then
            If TypeOf source Is Steema.TeeChart.Styles.FastLine Then
                target = New Steema.TeeChart.Styles.FastLine(_baseChart.Chart)
                target.Title = source.Title
            ElseIf TypeOf source Is Steema.TeeChart.Styles.Bar Then
                target = New Steema.TeeChart.Styles.Bar(_baseChart.Chart)
                target.Title = source.Title
            ElseIf TypeOf source Is Steema.TeeChart.Styles.Area Then
                target = New Steema.TeeChart.Styles.Area(_baseChart.Chart)
                target.Title = source.Title
            End If
        Else
            target.Clear()
        End If

        ' The bounds are swapped so the loop always runs upward; for example, start 10 and final 3
        ' copy indexes 3 to 10.
        If start > final Then
            Dim temp As Integer
            temp = start
            start = final
            final = temp
        End If

        ' EndUpdate sits in Finally so the target leaves update mode even if an index past the
        ' source's end throws.
        Try
            target.BeginUpdate()
            For index As Integer = start To final
                target.Add(source.YValues(index), source.Labels(index))
            Next
        Finally
            target.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Empties every series but keeps each one on the chart, along with its title and style.
    ''' </summary>
    Public Sub ClearValue()
        For Each series As Steema.TeeChart.Styles.Series In _baseChart.Series
            ClearValue(series)
        Next
    End Sub

    ''' <summary>
    ''' A Nothing series is ignored, so clearing by an unknown title does nothing.
    ''' </summary>
    Public Sub ClearValue(ByVal series As Steema.TeeChart.Styles.Series)
        If series Is Nothing Then Return
        series.Clear()
    End Sub

    Public Sub ClearValue(ByVal item As Entity.IndicationItem)
        ClearValue(item.Name)
    End Sub

    Public Sub ClearValue(ByVal title As String)
        ClearValue(GetSeries(title))
    End Sub

    Public Sub DrawValue(ByVal item As Entity.IndicationItem, ByVal valueString As String)
        DrawValue(item.Name, valueString)
    End Sub

    Public Sub DrawValue(ByVal title As String, ByVal valueString As String)
        Dim series As Steema.TeeChart.Styles.Series = _baseChart.Series.WithTitle(title)
        Dim value As Nullable(Of Double) = Nothing

        ' TryParse only tests the text, because the literal 0 receives the result. Parse then
        ' converts it, so "12.5" gives 12.5 and "abc" leaves value as Nothing.
        If Double.TryParse(valueString, 0) Then
            value = Double.Parse(valueString)
        End If

        If value.HasValue Then
            series.Add(value)
        Else
            ' An unparsed value is still added, but in Transparent, so the point count and X
            ' positions stay in step with the other series.
            series.Add(value, Color.Transparent)
        End If
    End Sub

    Public Sub DrawValue(ByVal item As Entity.IndicationItem, ByVal datetime As DateTime, ByVal valueString As String)
        DrawValue(item.Name, datetime, valueString)
    End Sub

    Public Sub DrawValue(ByVal item As Entity.IndicationItem, ByVal label As String, ByVal valueString As String)
        DrawValue(item.Name, label, valueString)
    End Sub

    ''' <summary>
    ''' The label follows the bottom axis's DateTimeFormat when one is set; for example, "HH:mm:ss"
    ''' gives "13:05:09". Otherwise the long date string is used, which carries no time of day.
    ''' </summary>
    Public Sub DrawValue(ByVal title As String, ByVal datetime As DateTime, ByVal valueString As String)
        If String.IsNullOrEmpty(_baseChart.Axes.Bottom.Labels.DateTimeFormat) Then
            DrawValue(title, datetime.ToLongDateString, valueString)
        Else
            DrawValue(title, datetime.ToString(_baseChart.Axes.Bottom.Labels.DateTimeFormat), valueString)
        End If
    End Sub

    Public Sub DrawValue(ByVal title As String, ByVal label As String, ByVal valueString As String)
        Dim value As Nullable(Of Double) = Nothing

        If Double.TryParse(valueString, 0) Then
            value = Double.Parse(valueString)
        End If

        DrawValue(title, label, value)
    End Sub

    Public Sub DrawValue(ByVal title As String, ByVal label As String, ByVal value As Nullable(Of Double))
        Dim series As Steema.TeeChart.Styles.Series = GetSeries(title)

        ' Invoke blocks until the UI thread has run AddSeriesValue, so the point is present when
        ' this method returns.
        If _baseChart.InvokeRequired Then
            _baseChart.Invoke(_addValueAction, series, value, label)
            Return
        End If

        AddSeriesValue(series, value, label)
    End Sub

    Private Sub AddSeriesValue(ByVal series As Steema.TeeChart.Styles.Series, ByVal value As Nullable(Of Double), ByVal label As String)
        If value.HasValue Then
            series.Add(value, label)
        Else
            series.Add(value, label, Color.Transparent)
        End If
    End Sub

    Public Sub DrawValueRange(ByVal title As String, ByVal datetime As DateTime(), ByVal value As String())
        _baseChart.Series.WithTitle(title).Add(value, datetime)
    End Sub

    Public Function GetSeries(ByVal item As Entity.IndicationItem) As Steema.TeeChart.Styles.Series
        Return GetSeries(item.Name)
    End Function

    Public Function GetSeries(ByVal title As String) As Steema.TeeChart.Styles.Series
        Return _baseChart.Series.WithTitle(title)
    End Function

    Public Sub PutValue(ByVal item As Entity.IndicationItem)
        PutValue(item.Name)
    End Sub

    ''' <summary>
    ''' Only applies when the bottom axis has a fixed Minimum and Maximum, and then trims the series
    ''' to that window. With Minimum 0 and Maximum 99 the window holds 100 points. At 101 points,
    ''' each point takes its predecessor's X, and point 0 is deleted, leaving 100 points at X 0 to
    ''' 99.
    ''' </summary>
    Public Sub PutValue(ByVal title As String)
        Dim series As Steema.TeeChart.Styles.Series = GetSeries(title)

        If series Is Nothing Then Return
        If _baseChart.Axes.Bottom.Automatic Then Return

        ' Each call removes at most one point, so callers should call this after each single added
        ' point to keep the series within the window.
        If series.Count > (_baseChart.Axes.Bottom.Maximum - _baseChart.Axes.Bottom.Minimum) + 1 Then
            For index As Integer = series.Count - 1 To 1 Step -1
                series(index).X = series(index - 1).X
            Next
            series.Delete(0)
        End If
    End Sub

    Public Sub RemoveSeries(ByVal item As Entity.IndicationItem)
        RemoveSeries(item.Name)
    End Sub

    Public Sub RemoveSeries(ByVal title As String)
        ' ToList takes a snapshot, so removing series inside the loop doesn't change the
        ' collection being enumerated. String.Equals is an exact, case-sensitive match, and every
        ' series with that title is removed.
        For Each series As Steema.TeeChart.Styles.Series In _baseChart.Series.Cast(Of Steema.TeeChart.Styles.Series)().ToList()
            If String.Equals(series.Title, title) Then
                RemoveSeries(series)
            End If
        Next
    End Sub

    Public Sub RemoveSeries(ByVal series As Steema.TeeChart.Styles.Series)
        _baseChart.Series.Remove(series)
    End Sub

    Public Sub SetSeriesColor(ByVal item As Entity.IndicationItem)
        SetSeriesColor(item.Name, item.Color)
    End Sub

    ''' <summary>
    ''' FromHtml accepts forms such as "#FF0000" or a known color name; an empty or null string
    ''' leaves the current color unchanged.
    ''' </summary>
    Public Sub SetSeriesColor(ByVal title As String, ByVal htmlColor As String)
        If String.IsNullOrEmpty(htmlColor) Then Return

        SetSeriesColor(title, System.Drawing.ColorTranslator.FromHtml(htmlColor))
    End Sub

    Public Sub SetSeriesColor(ByVal title As String, ByVal color As Color)
        Dim series As Steema.TeeChart.Styles.Series = GetSeries(title)

        If series Is Nothing Then Return

        series.Color = color

        ' Bars and areas draw their fill with separate brushes, so those are set too; otherwise
        ' only the outline or line would change.
        If TypeOf series Is Steema.TeeChart.Styles.Bar Then
            CType(series, Steema.TeeChart.Styles.Bar).Brush.Color = color
        ElseIf TypeOf series Is Steema.TeeChart.Styles.Area Then
            Dim area As Steema.TeeChart.Styles.Area = series
            area.Brush.Color = color
            area.AreaBrush.Color = color
            area.AreaLines.Color = color
        End If
    End Sub
End Class
End Namespace
