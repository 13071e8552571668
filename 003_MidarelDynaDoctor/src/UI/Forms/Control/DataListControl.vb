' Shows the data points of one chart series as rows of a list view. Each row gives the point's
' label and value next to an icon of the series symbol. The chart is set through the Chart
' property, and UpdateDataList rebuilds the rows for an inclusive index range. It leaves the list
' untouched when there is no chart or no image list for the current view. Any item the user
' selects is deselected at once, so the list is display-only.
Imports Midarel.DynaDoctor.Graphics
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports VALRIVIA.Framework.UI.Forms.Control


Namespace UI.Forms.Control
Public Class DataListControl

    Private _chart As TChart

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

    Private Sub DataListView_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles DataListView.ItemSelectionChanged
        If e.IsSelected Then
            e.Item.Selected = False
        End If
    End Sub

    ''' <summary>
    ''' データリストの更新処理を行う
    ''' </summary>
    ''' <param name="seriesIndex"></param>
    ''' <param name="start"></param>
    ''' <param name="final"></param>
    ''' <remarks></remarks>
    Public Sub UpdateDataList(seriesIndex As Integer, start As Integer, final As Integer)
        If (_chart Is Nothing) Then Return

        Dim images As ImageList = CType(IIf(DataListView.View = View.LargeIcon, DataListView.LargeImageList, DataListView.SmallImageList), ImageList)
        If images Is Nothing Then Return


        images.Images.Clear()
        Try
            DataListView.BeginUpdate()
            DataListView.Items.Clear()

            Dim bmp As New SeriesSymbol
            Dim chartSeries As Series = _chart.Series(seriesIndex)
            ' Only one image is stored, at index 0, and every row added below points to it.
            images.Images.Add(chartSeries.Title, CType(bmp.CreateBitmap(chartSeries, images.ImageSize.Width, images.ImageSize.Height), Image))

            Dim items As New List(Of ListViewItem)()
            ' Reversed bounds are swapped, so (7, 3) lists points 3 through 7, with both ends
            ' included.
            If (start > final) Then
                Dim temp = start
                start = final
                final = temp
            End If
            For i As Integer = start To final
                Dim valueText = chartSeries.GetLabelText(i)
                ' A point whose label text is empty shows its raw Y value instead.
                If String.IsNullOrEmpty(valueText) Then
                    valueText = chartSeries.YValues(i).ToString()
                End If
                Dim labelText = String.Format("{0}    {1}", chartSeries.Labels(i), valueText)
                items.Add(New ListViewItem(labelText, 0))
            Next
            DataListView.Items.AddRange(items.ToArray())
            DataListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        Finally
            ' EndUpdate sits in Finally so redrawing resumes even when a bad series or point index
            ' throws.
            DataListView.EndUpdate()
        End Try
    End Sub
End Class
End Namespace
