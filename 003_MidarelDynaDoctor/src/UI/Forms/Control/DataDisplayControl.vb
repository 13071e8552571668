' Shows one row per indication item with the value decoded from a chosen recorded frame, and marks
' each row with the symbol of a chart series. Chart, Recorder and Analyzer are set from outside.
' Initialize then builds the symbol images and keeps the item list. After that, UpdateDataList can
' be called for any frame position, and until all of these are in place it does nothing.
Imports System
Imports System.ComponentModel

Imports Microsoft.VisualBasic

Imports Steema.TeeChart
Imports Steema.TeeChart.Styles

Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Graphics

Namespace UI.Forms.Control
    Public Class DataDisplayControl

        Private _chart As TChart
        Private _seriesList As IList(Of IndicationItem)
        Private _Recorder As RecordController
        Private _Analyzer As IProtocolAnalyzer

        Public Sub New()

            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

        End Sub

        <DefaultValue(GetType(TChart), "Nothing")>
        Public Property Chart() As TChart
            Get
                Return _chart
            End Get
            Set(ByVal value As TChart)
                _chart = value
            End Set
        End Property

        <DefaultValue(GetType(RecordController), "Nothing")>
        Public Property Recorder As RecordController
            Get
                Return _Recorder
            End Get
            Set(ByVal value As RecordController)
                _Recorder = value
            End Set
        End Property

        <DefaultValue(GetType(IProtocolAnalyzer), "Nothing")>
        Public Property Analyzer As IProtocolAnalyzer
            Get
                Return _Analyzer
            End Get
            Set(ByVal value As IProtocolAnalyzer)
                _Analyzer = value
            End Set
        End Property

        ''' <summary>
        ''' Any selection is undone at once, so the list only shows values and never holds a
        ''' selected row.
        ''' </summary>
        Private Sub DataListView_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles DataListView.ItemSelectionChanged

            ' 選択されたらすぐはずす
            If e.IsSelected Then
                e.Item.Selected = False
            End If

        End Sub


        ''' <summary>
        ''' Images are added in the order of the chart's series, and each row later uses its row
        ''' number as its image index, so the i-th indication is drawn with the i-th series' symbol.
        ''' If the current view has no image list, this returns without storing the items, which
        ''' keeps UpdateDataList disabled.
        ''' </summary>
        Public Sub Initialize(ByVal indications As IEnumerable(Of IndicationItem))

            Dim imageList As ImageList = GetImageList()

            Dim symbol As SeriesSymbol

            If imageList Is Nothing Then Return

            Try
                Me.DataListView.BeginUpdate()
                imageList.Images.Clear()

                symbol = New SeriesSymbol
                For Each series As Series In _chart.Series
                    Dim image As Bitmap = symbol.CreateBitmap(series, imageList.ImageSize.Width, imageList.ImageSize.Height)
                    imageList.Images.Add(series.Title, image)
                Next

                _seriesList = New List(Of IndicationItem)(indications)

            Finally
                Me.DataListView.EndUpdate()
            End Try
        End Sub


        ''' <summary>
        ''' LargeImageList is used for the LargeIcon view and SmallImageList for every other view.
        ''' </summary>
        Private Function GetImageList() As ImageList
            If Me.DataListView.View <> View.LargeIcon Then
                Return Me.DataListView.SmallImageList
            Else
                Return Me.DataListView.LargeImageList
            End If
        End Function


        ''' <summary>
        ''' Rebuilds every row on each call. The frame at position is read from the recorder's view
        ''' buffer and fed into the analyzer's drawing buffer, then each indication's address and
        ''' type are decoded and the first returned value is shown as text.
        ''' </summary>
        Public Sub UpdateDataList(ByVal position As Integer)

            If Not CanUpdate() Then
                Return
            End If

            Try
                Me.DataListView.BeginUpdate()
                Me.DataListView.Items.Clear()
                Dim items As New List(Of ListViewItem)

                Dim frame As Entity.Buffer.FrameBuffer = Recorder.ViewBuffer.GetFrame(position)

                'フレームバッファ表示部分を更新
                Analyzer.DrawingBuffer.Accumulate(frame, True)

                For i As Integer = 0 To _seriesList.Count - 1
                    Dim indication As IndicationItem = _seriesList(i)
                    Dim data As String = Analyzer.Analyze(indication.Address, indication.Type)(0).ToString
                    Dim item As New ListViewItem(data, i)
                    items.Add(item)

                Next

                Me.DataListView.Items.AddRange(items.ToArray)
                Me.DataListView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            Finally
                Me.DataListView.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' True only when Chart, Analyzer and Recorder are set and Initialize has stored the item
        ''' list.
        ''' </summary>
        Private Function CanUpdate() As Boolean
            Return _chart IsNot Nothing AndAlso _seriesList IsNot Nothing AndAlso Analyzer IsNot Nothing AndAlso Recorder IsNot Nothing
        End Function

    End Class
End Namespace
