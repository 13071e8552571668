' Tab page listing the graph items of an indication entity. The user can drag the selected items
' out of it, and lists of such items can be dropped onto it. Double clicks and drops on the inner
' list box are raised again as the page's own DoubleClick and DragDrop, so the owner handles only
' the page.
Imports VALRIVIA.Framework.UI.Forms.Control

Imports Midarel.DynaDoctor.Entity

Namespace UI.Forms.Control
    Public Class SeriesPage
        Inherits TabPage

        Private _indicationEntity As IndicationEntity

        Private WithEvents _seriesListBox As BasicListBox
        Private _mouseDownPoint As Point = Point.Empty

        ''' <summary>
        ''' Setting the entity refills the list with only those items whose Group includes the Graph
        ''' flag; items in other groups stay in the entity but are not listed.
        ''' </summary>
        Public Property IndicationEntity As IndicationEntity
            Get
                Return _indicationEntity
            End Get
            Set(value As IndicationEntity)
                _indicationEntity = value

                'セリエスリストボックスにセットしてクリアする
                If _seriesListBox IsNot Nothing Then

                    _seriesListBox.Items.Clear()

                    'グラフ用の項目のみを追加
                    For Each item As IndicationItem In _indicationEntity.Items
                        If (item.Group And IndicationGroup.Graph) = IndicationGroup.Graph Then
                            _seriesListBox.Items.Add(item)
                        End If
                    Next

                End If
            End Set
        End Property

        Public ReadOnly Property Items As ListBox.ObjectCollection
            Get
                Return _seriesListBox.Items
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing when nothing is selected or the selected object is not an
        ''' IndicationItem.
        ''' </summary>
        Public Property SelectedSeries As IndicationItem
            Get
                If Not TypeOf _seriesListBox.SelectedItem Is IndicationItem Then
                    Return Nothing
                Else
                    Return _seriesListBox.SelectedItem
                End If
            End Get
            Set(value As IndicationItem)
                _seriesListBox.SelectedItem = value
            End Set
        End Property

        ''' <summary>
        ''' A new list is built on each read, and with SelectionMode One it holds at most one item.
        ''' </summary>
        Public ReadOnly Property SelectedSeriesCollection As List(Of IndicationItem)
            Get
                Dim result As New List(Of IndicationItem)
                For Each item In _seriesListBox.SelectedItems
                    If TypeOf item Is IndicationItem Then
                        result.Add(item)
                    End If
                Next
                Return result
            End Get
        End Property

        Public Sub New()
            MyClass.New(String.Empty)
        End Sub

        Public Sub New(name As String)
            MyBase.New(name)

            Me.AllowDrop = True
            _seriesListBox = New BasicListBox
            _seriesListBox.AllowDrop = True
            _seriesListBox.SelectionMode = SelectionMode.One
            Me.Controls.Add(_seriesListBox)
            _seriesListBox.Dock = DockStyle.Fill


        End Sub

#Region "コントロールイベント"

        Private Sub SeriesListBox_DoubleClick(sender As Object, e As EventArgs) Handles _seriesListBox.DoubleClick
            'シリエスページのダブルクリックとしてイベントを渡す
            Me.OnDoubleClick(e)

        End Sub

        ''' <summary>
        ''' The press point is kept only for a left click while something is selected. Any other
        ''' press resets it to Empty, which stops MouseMove from starting a drag.
        ''' </summary>
        Private Sub SeriesListBox_MouseDown(sender As Object, e As MouseEventArgs) Handles _seriesListBox.MouseDown

            If e.Button = Windows.Forms.MouseButtons.Left AndAlso SelectedSeriesCollection.Count <> 0 Then

                'マウスダウンのポイントを記録する
                _mouseDownPoint = New Point(e.X, e.Y)

            Else
                _mouseDownPoint = Point.Empty
            End If

        End Sub

        Private Sub SeriesListBox_MouseMove(sender As Object, e As MouseEventArgs) Handles _seriesListBox.MouseMove


            If Not _mouseDownPoint.IsEmpty Then
                ' マウスダウンのポイントからズレがDragSize以上か調べる
                Dim x As Integer = CInt(_mouseDownPoint.X - SystemInformation.DragSize.Width / 2)
                Dim y As Integer = CInt(_mouseDownPoint.Y - SystemInformation.DragSize.Height / 2)
                Dim r As New Rectangle(x, y, SystemInformation.DragSize.Width, SystemInformation.DragSize.Height)
                If r.Contains(e.X, e.Y) Then
                    ' ドラッグ開始するほどマウスダウンポイントとズレがない
                    Exit Sub
                End If

                ' ドラッグスタート
                If Not _seriesListBox.ClientRectangle.Contains(e.X, e.Y) AndAlso e.Button = Windows.Forms.MouseButtons.Left Then

                    ' DoDragDrop returns only when the drag ends, after which the press point is
                    ' cleared so the same press cannot start a second drag.
                    DoDragDrop(SelectedSeriesCollection, DragDropEffects.Move)

                    _mouseDownPoint = Point.Empty
                End If


            End If

        End Sub

        Private Sub SeriesListBox_DragEnter(sender As Object, e As DragEventArgs) Handles _seriesListBox.DragEnter

            ' Only a List(Of IndicationItem) payload, the type SelectedSeriesCollection builds, is
            ' marked as accepted.
            If e.Data.GetDataPresent(GetType(List(Of IndicationItem))) Then

                e.Effect = DragDropEffects.Move
            End If

        End Sub

        ''' <summary>
        ''' The drop is passed on as the page's DragDrop with effect Move, so handlers attached to
        ''' the page see drops made on the list box.
        ''' </summary>
        Private Sub _seriesListBox_DragDrop(sender As Object, e As DragEventArgs) Handles _seriesListBox.DragDrop
            MyBase.OnDragDrop(New DragEventArgs(e.Data, e.KeyState, e.X, e.Y, e.AllowedEffect, DragDropEffects.Move))
        End Sub

#End Region




    End Class
End Namespace
