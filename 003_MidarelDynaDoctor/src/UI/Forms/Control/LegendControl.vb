' Lists every series of the assigned chart as a list view row, titled and iconed with its symbol,
' and reports which row is selected. UpdateLegendItem rebuilds the rows in the chart's series
' order, so a row index equals the series index. SelectedLegendIndex reads or sets the selection.
' Every selection change in the inner list is raised again as SelectedLegendIndexChanged, with
' this control as the sender.
Imports Midarel.DynaDoctor.Graphics
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports System.ComponentModel

Namespace UI.Forms.Control
Public Class LegendControl

    ' フィールド定義
    Private _chart As TChart
    ''' <summary>
    ''' Backing delegate for the custom SelectedLegendIndexChanged event; it is Nothing while no
    ''' handler is attached.
    ''' </summary>
    Private _selectedLegendIndexChanged As SelectedLegendIndexChangedEventHandler

    'Windowsフォーム デザイナでの設定項目にTChartを追加できるようプロパティ定義。
    <System.ComponentModel.DefaultValue(GetType(TChart), "Nothing")> _
    Public Property Chart() As TChart
        Get
            Return _chart
        End Get
        Set(ByVal value As TChart)
            _chart = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer's property grid and from XML serialization.
    ''' </summary>
    <Browsable(False)>
    <Xml.Serialization.XmlIgnore()>
    Public Property SelectedLegendIndex() As Integer
        Get
            ' Returns -1 when nothing is selected; with several rows selected, the first selected
            ' index is returned.
            If LegendListView.SelectedIndices.Count = 0 Then
                Return -1
            Else
                Return LegendListView.SelectedIndices(0)
            End If
        End Get
        Set(value As Integer)
            ' A value of -1, or an index at or past the item count, is ignored and the selection
            ' stays as it was. A valid index replaces any existing selection.
            If value <> -1 AndAlso LegendListView.Items.Count > value Then
                LegendListView.SelectedIndices.Clear()
                LegendListView.SelectedIndices.Add(value)
            End If
        End Set
    End Property
    Public Custom Event SelectedLegendIndexChanged As SelectedLegendIndexChangedEventHandler
        AddHandler(value As SelectedLegendIndexChangedEventHandler)
            _selectedLegendIndexChanged = CType([Delegate].Combine(_selectedLegendIndexChanged, value), SelectedLegendIndexChangedEventHandler)
        End AddHandler
        RemoveHandler(value As SelectedLegendIndexChangedEventHandler)
            _selectedLegendIndexChanged = CType([Delegate].Remove(_selectedLegendIndexChanged, value), SelectedLegendIndexChangedEventHandler)
        End RemoveHandler
        RaiseEvent(sender As Object, e As EventArgs)
            ' With no handler attached, raising the event does nothing.
            If _selectedLegendIndexChanged IsNot Nothing Then
                _selectedLegendIndexChanged.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event
    Public Delegate Sub SelectedLegendIndexChangedEventHandler(sender As Object, e As EventArgs)

    '選択されているシリーズのインデックスが変わったときの処理
    Private Sub LegendListView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LegendListView.SelectedIndexChanged
        RaiseEvent SelectedLegendIndexChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' 凡例の更新処理を行う
    ''' </summary>
    Public Sub UpdateLegendItem()
        If (_chart Is Nothing) Then Return

        Dim images As ImageList = CType(IIf(LegendListView.View = View.LargeIcon, LegendListView.LargeImageList, LegendListView.SmallImageList), ImageList)
        If images Is Nothing Then Return


        images.Images.Clear()
        Try
            LegendListView.BeginUpdate()
            LegendListView.Items.Clear()

            Dim bmp As New SeriesSymbol
            For Each chartSeries As Series In _chart.Series
                ' The image is stored under the series title and the row finds it through
                ' ImageKey, so series that share a title also share one image key.
                images.Images.Add(chartSeries.Title, CType(bmp.CreateBitmap(chartSeries, images.ImageSize.Width, images.ImageSize.Height), Image))
                Dim item = New ListViewItem()
                item.Text = chartSeries.Title
                item.ImageKey = chartSeries.Title
                LegendListView.Items.Add(item)
            Next
            LegendListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        Finally
            LegendListView.EndUpdate()
        End Try
    End Sub
End Class
End Namespace
