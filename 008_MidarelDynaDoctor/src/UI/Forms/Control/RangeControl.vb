' Shows one radio button for each RangeItem in Items. When a button becomes checked, it passes
' that item's Minimum and Maximum to Target through SetRange. Any collection change discards every
' button and rebuilds the list from Items, so a button's text, checked state and margin are read
' from its item and from ItemMargin only at build time. Direction switches the panel between
' left-to-right and top-down flow. Target is consulted on each check change.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace UI.Forms.Control
    ''' <summary>
    ''' RangeControl
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RangeControl
        Inherits System.Windows.Forms.UserControl

        Dim _direction As Direction
        Dim _target As Common.IFlexible
        Dim _items As RangeItemCollection
        Dim _itemMargin As Windows.Forms.Padding

        Sub New()

            ' この呼び出しはデザイナーで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            _items = New RangeItemCollection
            ' Items is read-only and assigned only here, so these subscriptions tie button
            ' rebuilding to the collection's events for the control's whole life.
            AddHandler _items.CollectionChanged, AddressOf CollectionChanged
            AddHandler _items.PropertyChanged, AddressOf PropertyChanged
            ' A new Padding is zero on every side until ItemMargin is set.
            _itemMargin = New Padding
        End Sub

        ''' <summary>
        ''' ラジオボタンの配置方向
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property Direction() As Direction
            Get
                Return _direction
            End Get
            Set(ByVal value As Direction)
                _direction = value
                ' Only Horizontal, and its alias Normal, give left-to-right; Vertical and any
                ' other value flow top-down.
                If value = Midarel.DynaDoctor.Direction.Horizontal Then
                    Me.RadioFlowLayoutPanel.FlowDirection = Windows.Forms.FlowDirection.LeftToRight
                Else
                    Me.RadioFlowLayoutPanel.FlowDirection = Windows.Forms.FlowDirection.TopDown
                End If
            End Set
        End Property

        ''' <summary>
        ''' 設定された項目を処理します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property Target() As Common.IFlexible
            Get
                Return _target
            End Get
            Set(ByVal value As Common.IFlexible)
                ' Assigning a Target does not push the currently checked range to it; SetRange
                ' runs only on a later check change or during a rebuild.
                _target = value
            End Set
        End Property

        ''' <summary>
        ''' ラジオボタンに表示される範囲の一覧
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property Items() As RangeItemCollection
            Get
                ' The same instance for the control's whole lifetime; callers change the buttons
                ' by editing this collection, not by replacing it.
                Return _items
            End Get
        End Property

        ''' <summary>
        ''' ラジオボタンの余白
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ItemMargin() As Windows.Forms.Padding
            Get
                Return _itemMargin
            End Get
            Set(ByVal value As Windows.Forms.Padding)
                ' Existing buttons keep their old margin; the new value applies only to buttons
                ' built after the next collection change.
                _itemMargin = value
            End Set
        End Property

        ''' <summary>
        ''' CollectionChanged
        ''' </summary>
        ''' <param name="sender">イベント発生元オブジェクト</param>
        ''' <param name="e">NotifyCollectionChangedEventArgs</param>
        ''' <remarks>
        ''' 一覧の追加/削除が実行された場合に発生するイベント。
        ''' 画面を再構築します。
        ''' </remarks>
        Private Sub CollectionChanged(ByVal sender As Object, ByVal e As Common.Collections.NotifyCollectionChangedEventArgs)
            ' A full rebuild that ignores the event args; clearing first keeps the old buttons
            ' from staying beside the new ones.
            ClearRangeControl()
            CreateRangeControl()
        End Sub

        ''' <summary>
        ''' PropertyChanged
        ''' </summary>
        ''' <param name="sender">イベント発生元オブジェクト</param>
        ''' <param name="e">PropertyChangedEventArgs</param>
        ''' <remarks>
        ''' 一覧の内容が変更された場合に発生するイベント
        ''' </remarks>
        Private Sub PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        End Sub

        ''' <summary>
        ''' CheckedChanged
        ''' </summary>
        ''' <param name="sender">イベント発生元オブジェクト</param>
        ''' <param name="e">EventArgs</param>
        ''' <remarks>
        ''' ラジオボタンの状態が変更された場合に発生するイベント
        ''' 選択したラジオボタンに設定されたRangeItemをTargetに対して適用します。
        ''' </remarks>
        Private Sub Radio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' CheckedChanged reports unchecking as well as checking. Only a checked button whose
            ' Tag is a RangeItem gets past these guards, and nothing happens while Target is
            ' absent or its Changable is False.
            If Me.Target Is Nothing Then Exit Sub
            If Not Me.Target.Changable Then Exit Sub
            If Not TypeOf (sender) Is Windows.Forms.RadioButton Then Exit Sub
            Dim radioButton As Windows.Forms.RadioButton = DirectCast(sender, Windows.Forms.RadioButton)
            If Not radioButton.Checked Then Exit Sub
            If Not TypeOf (radioButton.Tag) Is RangeItem Then Exit Sub
            Dim rangeItem As RangeItem = DirectCast(radioButton.Tag, RangeItem)
            ' Example: an item with Minimum 500 and Maximum 2000 calls SetRange(500, 2000),
            ' passing both values through unchanged.
            Target.SetRange(rangeItem.Minimum, rangeItem.Maximum)
        End Sub

        ''' <summary>
        ''' ラジオボタン一覧をクリアします。
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ClearRangeControl()
            ' With zero controls the array is declared with upper bound -1, which makes it empty,
            ' so the loop below does nothing.
            Dim oldControls(Me.RadioFlowLayoutPanel.Controls.Count - 1) As System.Windows.Forms.Control
            ' Copied to an array first because Clear empties the live collection, yet the removed
            ' buttons still need Dispose afterwards.
            Me.RadioFlowLayoutPanel.Controls.CopyTo(oldControls, 0)
            Me.RadioFlowLayoutPanel.Controls.Clear()
            For Each oldControl As System.Windows.Forms.Control In oldControls
                oldControl.Dispose()
            Next
        End Sub

        ''' <summary>
        ''' ラジオボタン一覧を作成します。
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub CreateRangeControl()
            ' Buttons are added in collection order, and that order sets their order in the panel.
            For Each item As RangeItem In _items
                CreateRangeControl(item)
            Next
        End Sub

        ''' <summary>
        ''' ラジオボタンを作成します。
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub CreateRangeControl(ByVal item As RangeItem)
            Dim radio As New VALRIVIA.Framework.UI.Forms.Control.BasicRadioButton
            ' The handler is attached before Checked is set, so a default item fires
            ' Radio_CheckedChanged during the build and pushes its range to Target if Target is
            ' present and Changable.
            AddHandler radio.CheckedChanged, AddressOf Radio_CheckedChanged
            radio.Text = item.Contents
            ' Tag must be set before Checked, so that the handler can find the item when the
            ' default check fires.
            radio.Tag = item
            radio.Checked = item.IsDefault
            radio.AutoSize = True
            ' Text, Checked and Margin are copied now; later edits to the item or to ItemMargin
            ' show only after the next rebuild.
            radio.Margin = Me.ItemMargin
            Me.RadioFlowLayoutPanel.Controls.Add(radio)
        End Sub

    End Class
End Namespace
