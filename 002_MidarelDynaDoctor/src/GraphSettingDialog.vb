' A dialog for editing the graph setup: a list of graphs, each with a left-axis range and a set of
' series picked from indication items shown on tab pages. Initialize reads the indication
' definitions and works on a clone of Parameter.GraphSettingCollection, so nothing outside changes
' while the user edits. UpdateSetting rebuilds the tab pages and SeriesListBox from the selected
' graph, and buttons, double-clicks and drag-and-drop move indications between them. IsEdited
' records unsaved changes for the closing prompt. OK (or Yes at that prompt) runs Check and then
' Execute, which hands the clone to Parameter and refreshes a visible graph window.
Imports VALRIVIA.Framework.UI.Forms
Imports VALRIVIA.Framework.UI.Forms.Control
Imports VALRIVIA.Framework.Globalization
Imports VALRIVIA.Framework.Collections
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager

Public Class GraphSettingDialog
    Inherits BaseWindow

    ''' <summary>
    ''' Most series with UseCustomAxis that one graph may hold. CanAppendCustomAxis allows a count
    ''' equal to this value, and message 804 is filled with it.
    ''' </summary>
    Private Const CustomAxisSeriesLimit As Integer = 6

    ''' <summary>
    ''' Single dialog handed out by Instance. It is replaced only after it has been disposed.
    ''' </summary>
    Private Shared _instance As GraphSettingDialog

    ''' <summary>
    ''' The edited copy of the graph settings. Only CloneGraphSetting replaces it, and only Execute
    ''' publishes it.
    ''' </summary>
    Private _graphSettingCollection As GraphSettingCollection
    Private _indicationCollection As IndicationCollection

    ''' <summary>
    ''' Point.Empty means no drag is armed. MouseDown arms it, and MouseMove clears it after
    ''' starting a drag.
    ''' </summary>
    Private _mouseDownPoint As Point = Point.Empty
    ''' <summary>
    ''' Set by every edit path. UpdateSetting keeps it unchanged while it refreshes controls, and
    ''' Initialize clears it at the end of loading.
    ''' </summary>
    Private _isEdited As Boolean = False

    Public Property GraphSettingCollection() As GraphSettingCollection
        Get
            Return _graphSettingCollection
        End Get
        Private Set(ByVal value As GraphSettingCollection)
            _graphSettingCollection = value
        End Set
    End Property
    
    Public Property IndicationCollection() As IndicationCollection
        Get
            Return _indicationCollection
        End Get
        Set(ByVal value As IndicationCollection)
            _indicationCollection = value
        End Set
    End Property

    Public Property IsEdited() As Boolean
        Get
            Return _isEdited
        End Get
        Set(ByVal value As Boolean)
            _isEdited = value
        End Set
    End Property
    
    ''' <summary>
    ''' Protected, so outside code gets the dialog through Instance.
    ''' </summary>
    Protected Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub GraphSettingDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' An OK result means the settings were already checked and committed, so closing after
            ' OK skips the prompt.
            If IsEdited AndAlso DialogResult <> System.Windows.Forms.DialogResult.OK Then
                Dim ret As System.Windows.Forms.DialogResult = MessageManager.Show(801, System.Windows.Forms.MessageBoxButtons.YesNoCancel, System.Windows.Forms.MessageBoxIcon.Question)
                If ret = System.Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                ElseIf ret = System.Windows.Forms.DialogResult.Yes Then
                    ' A failed Check keeps the dialog open with its edits.
                    e.Cancel = True
                    Check()
                    ' Reached only when Check did not throw, so the close may now go ahead.
                    e.Cancel = False
                    ' Commits the edits the same way the OK button does.
                    Execute()
                    DialogResult = System.Windows.Forms.DialogResult.OK
                End If
            End If
        Catch ex As ApplicationException
            ShowApplicationException(ex)

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub

    Private Sub GraphComboBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GraphComboBox.KeyDown
        Try
            ' Pressing Enter acts like the Add button. It also respects the graph limit, because
            ' AddButton is disabled at eight graphs.
            If e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso AddButton.Enabled Then
                AppendGraph()
                UpdateSetting()
            End If

        Catch ex As ApplicationException
            ShowApplicationException(ex)

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub

    Private Sub GraphComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GraphComboBox.SelectedIndexChanged
        Try
            ' Any change of the selected graph redraws the axis fields and series lists for that
            ' graph.
            UpdateSetting()

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub

    Private Sub AddButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddButton.Click
        Try
            AppendGraph()
            UpdateSetting()

        Catch ex As ApplicationException
            ShowApplicationException(ex)

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub


    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click
        Try
            RemoveGraph()
            UpdateSetting()

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub


    Private Sub MaxNumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MaxNumericUpDown.ValueChanged
        If TypeOf (GraphComboBox.SelectedItem) Is GraphSettingItem Then
            ' Writes straight into the selected graph. Decimal.ToInt32 drops any fraction toward
            ' zero, so 12.7 is stored as 12.
            DirectCast(GraphComboBox.SelectedItem, GraphSettingItem).LeftAxis.Maximum = Decimal.ToInt32(MaxNumericUpDown.Value)
            Me.IsEdited = True
        End If
    End Sub

    Private Sub MinNumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MinNumericUpDown.ValueChanged
        If TypeOf (GraphComboBox.SelectedItem) Is GraphSettingItem Then
            ' Same as the maximum handler. When no graph is selected, the edit is ignored and
            ' IsEdited is left unchanged.
            DirectCast(GraphComboBox.SelectedItem, GraphSettingItem).LeftAxis.Minimum = Decimal.ToInt32(MinNumericUpDown.Value)
            Me.IsEdited = True
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause: Initialize attaches it to each SeriesPage it creates. A double-click
    ''' there adds that page's selected indications to the graph.
    ''' </summary>
    Private Sub SeriesPage_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Not CanAppendCustomAxis() Then
                ShowCustomAxisLimit()
                Return
            End If
            AppendSeries()

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Handles drops on the form and, through AddHandler in Initialize, on every SeriesPage.
    ''' Indications dragged out of SeriesListBox are dropped here to take them out of the graph.
    ''' </summary>
    Private Sub SeriesPage_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Try
            If e.Data.GetDataPresent(GetType(List(Of IndicationItem))) Then
                Dim obj As Object = e.Data.GetData(GetType(List(Of IndicationItem)))
                RemoveSeries(DirectCast(obj, List(Of IndicationItem)))
            End If

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub

    Private Sub AppendButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AppendButton.Click
        Try
            If Not CanAppendCustomAxis() Then
                ShowCustomAxisLimit()
                Return
            End If
            AppendSeries()

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub

    Private Sub RemoveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveButton.Click
        Try
            RemoveSeries()

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub

    Private Sub SeriesListBox_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles SeriesListBox.DoubleClick
        Try
            RemoveSeries()

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub


    Private Sub SeriesListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SeriesListBox.MouseDown
        ' A drag is armed only for a left press while list items are selected.
        If e.Button = System.Windows.Forms.MouseButtons.Left AndAlso SeriesListBox.SelectedItems.Count <> 0 Then
            _mouseDownPoint = New Point(e.X, e.Y)
        Else
            _mouseDownPoint = Point.Empty
        End If
    End Sub

    Private Sub SeriesListBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SeriesListBox.MouseMove
        Try
            If _mouseDownPoint.IsEmpty Then
                Return
            End If

            ' Centres the system drag rectangle on the press point. For example, with a DragSize
            ' of 4×4 and a press at (10,10), the rectangle covers x and y from 8 to 11, and moving
            ' inside it starts nothing.
            Dim dragLeft As Integer = CInt(_mouseDownPoint.X - SystemInformation.DragSize.Width / 2)
            Dim dragTop As Integer = CInt(_mouseDownPoint.Y - SystemInformation.DragSize.Height / 2)

            If New Rectangle(dragLeft, dragTop, SystemInformation.DragSize.Width, SystemInformation.DragSize.Height).Contains(e.X, e.Y) Then
                Return
            End If

            ''マウスの位置が、ListBox コントロールの外であるか調べる
            If SeriesListBox.ClientRectangle.Contains(e.X, e.Y) Then
                Return
            End If

            ' DoDragDrop returns after the drop finishes. Clearing the point afterwards allows
            ' only one drag per press.
            If e.Button = MouseButtons.Left Then
                ' Only IndicationItem entries go into the payload. The drop handlers test for this
                ' exact List(Of IndicationItem) type.
                Dim indications As New List(Of IndicationItem)
                For Each obj As Object In SeriesListBox.SelectedItems
                    If TypeOf obj Is IndicationItem Then
                        indications.Add(DirectCast(obj, IndicationItem))
                    End If
                Next
                SeriesListBox.DoDragDrop(indications, DragDropEffects.Move)
                _mouseDownPoint = Point.Empty
            End If
        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub

    Private Sub SeriesListBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SeriesListBox.DragEnter
        Try
            If e.Data.GetDataPresent(GetType(List(Of IndicationItem))) Then
                ' Any other payload leaves the effect unchanged, so the list refuses the drop.
                e.Effect = DragDropEffects.Move
            End If

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub

    Private Sub lstSeries_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SeriesListBox.DragDrop
        Try
            ' Series belong to a graph, so a drop with no graph selected is ignored.
            If GraphComboBox.SelectedIndex < 0 Then
                Return
            End If
            If e.Data.GetDataPresent(GetType(List(Of IndicationItem))) Then
                Dim obj As Object
                obj = e.Data.GetData(GetType(List(Of IndicationItem)))
                Dim collection As New List(Of IndicationItem)
                For Each indication As IndicationItem In DirectCast(obj, List(Of IndicationItem))
                    ' Items already in the list are skipped, so dragging the list's own items back
                    ' onto it does nothing.
                    If Not SeriesListBox.Items.Contains(indication) Then
                        collection.Add(indication)
                    End If
                Next
                If collection.Count = 0 Then
                    Return
                End If
                ' Uses the same custom-axis count as the button path: the current tab's selection
                ' plus the items already in the list.
                If Not CanAppendCustomAxis() Then
                    ShowCustomAxisLimit()
                    Return
                End If
                AppendSeries(collection)
            End If

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKActionButton.Click
        Try
            ' Check throws an ApplicationException for a bad axis range. The catch below shows it,
            ' and the dialog stays open.
            Check()
            Execute()
            ' Setting OK first makes FormClosing skip its unsaved-changes prompt.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As ApplicationException
            ShowApplicationException(ex)

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub

    Private Sub CancelActionButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelActionButton.Click
        Try
            ' Closing goes through FormClosing, which asks what to do with unsaved edits.
            Me.Close()

        Catch ex As Exception
            ShowException(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Shadows the base member, so callers reuse one dialog until it is disposed.
    ''' </summary>
    Public Shared Shadows Function Instance() As GraphSettingDialog
        If _instance Is Nothing OrElse _instance.IsDisposed Then
            _instance = New GraphSettingDialog
        End If

        Return _instance
    End Function


    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' Takes the indication file named by the first TCUD unit's equipment entry, so at least
        ' one such unit is expected. The file path is the application folder joined with that
        ' name.
        Dim units As SystemUnitCollection = Parameter.ProjectSetting.SystemUnitCollection.GetSystemUnitCollection(EquipmentType.TCUD)
        Dim ud As ConnectableEquipmentEntity = DirectCast(Parameter.EquipmentCollection.GetEquipment(EquipmentType.TCUD, units(0).No), ConnectableEquipmentEntity)

        Dim fileName As String = String.Format("{0}\{1}", AppUtils.GetAppPath(), ud.Indication)

        Dim manager As New IndicationManager
        IndicationCollection = manager.Read(fileName, Parameter.GetEquipmentTags())

        ' Must run after IndicationCollection is set, because CloneGraphSetting throws without it
        ' and uses it to prune series.
        Me.CloneGraphSetting()

        SeriesTabControl.TabPages.Clear()

        For Each entity As IndicationEntity In IndicationCollection
            Dim items As List(Of IndicationItem) = entity.GetIndicationCollection(IndicationGroup.Data)
            ' Only entities that have items in the Data group get a tab page.
            If items.Count <> 0 Then
                Dim page As New UI.Forms.Control.SeriesPage(entity.Name)
                AddHandler page.DoubleClick, AddressOf SeriesPage_DoubleClick
                AddHandler page.DragDrop, AddressOf SeriesPage_DragDrop

                page.IndicationEntity = entity
                SeriesTabControl.TabPages.Add(page)
            End If
        Next

        For Each item As GraphSettingItem In GraphSettingCollection.CurrentSetting.Items
            GraphComboBox.Items.Add(item)
        Next

        ' Eight graphs is the limit. AppendGraph enforces the same limit, and RemoveGraph lifts it
        ' again.
        If GraphSettingCollection.CurrentSetting.Items.Count >= 8 Then
            AddButton.Enabled = False
        End If

        ' Loading itself counts as no edit.
        IsEdited = False
    End Sub

    Private Sub CloneGraphSetting()
        If IndicationCollection Is Nothing Then
            Throw New InvalidOperationException("表示定義が読み込まれていません。")
        End If

        ' From here on, edits go to the collection returned by Clone. Parameter gets it only in
        ' Execute.
        Me.GraphSettingCollection = Parameter.GraphSettingCollection.Clone()

        ' Walks the graphs of every setting, not just the current one. It drops series whose
        ' Section and No have no Data-group item in the loaded definitions.
        For Each item As GraphSettingItem In Me.GraphSettingCollection.Settings.SelectMany(Of GraphSettingItem)(Function(s) s.Items)
            item.Series.RemoveIf(Function(s) IndicationCollection.GetItem(IndicationGroup.Data, s.Section, s.No) Is Nothing)
        Next
    End Sub

    Private Sub AppendGraph()
        If String.IsNullOrEmpty(GraphComboBox.Text) Then
            ' A graph needs a name. The message is raised as an ApplicationException, which the
            ' callers show to the user.
            Throw New ApplicationException(MessageManager.GetMessage(803))
        End If

        Dim item As New GraphSettingItem(GraphComboBox.Text)

        ''項目名がある場合
        For Each existing As GraphSettingItem In GraphSettingCollection.CurrentSetting.Items
            ' String.Equals is ordinal and case-sensitive, so "Temp" and "temp" count as two
            ' graphs. A name that already exists selects that graph instead of adding a new one.
            If String.Equals(item.Name, existing.Name) Then
                GraphComboBox.SelectedItem = existing
                Return
            End If
        Next

        ' The settings list and the combo box are kept in step, item for item.
        GraphSettingCollection.CurrentSetting.Items.Add(item)
        GraphComboBox.Items.Add(item)
        ' Selecting the new graph fires SelectedIndexChanged, which already refreshes the view.
        ' The callers then call UpdateSetting once more.
        GraphComboBox.SelectedItem = item
        GraphComboBox.SelectAll()

        If GraphSettingCollection.CurrentSetting.Items.Count >= 8 Then
            AddButton.Enabled = False
        End If

        Me.IsEdited = True
    End Sub
    
    Private Sub RemoveGraph()
        If TypeOf GraphComboBox.SelectedItem Is GraphSettingItem Then
            Dim item As GraphSettingItem = DirectCast(GraphComboBox.SelectedItem, GraphSettingItem)
            GraphSettingCollection.CurrentSetting.Items.Remove(item)
            GraphComboBox.Items.Remove(item)
            ' Clearing the text leaves no graph selected, so the axis fields and the series list
            ' empty out.
            GraphComboBox.Text = String.Empty

            ' Removing any graph re-enables Add.
            If AddButton.Enabled = False Then
                AddButton.Enabled = True
            End If

            Me.IsEdited = True
        End If
    End Sub
    
    Public Sub UpdateSetting()
        ' Setting the NumericUpDown text can fire ValueChanged, which marks the dialog as edited.
        ' Saving the flag here and restoring it at the end keeps a plain refresh from counting as
        ' an edit.
        Dim edited As Boolean = Me.IsEdited

        Dim item As GraphSettingItem = Nothing
        If TypeOf GraphComboBox.SelectedItem Is GraphSettingItem Then
            item = DirectCast(GraphComboBox.SelectedItem, GraphSettingItem)
        End If

        If item IsNot Nothing Then
            MaxNumericUpDown.Text = item.LeftAxis.Maximum.ToString()
            MinNumericUpDown.Text = item.LeftAxis.Minimum.ToString()
        Else
            MaxNumericUpDown.Text = String.Empty
            MinNumericUpDown.Text = String.Empty
        End If

        ' Rebuilds both sides from scratch. Each Data-group indication goes either to its page or
        ' to SeriesListBox, and never to both.
        SeriesListBox.Items.Clear()
        For i As Integer = 0 To SeriesTabControl.TabCount - 1
            Dim page As UI.Forms.Control.SeriesPage = DirectCast(SeriesTabControl.TabPages(i), UI.Forms.Control.SeriesPage)
            page.Items.Clear()
            For Each indication As IndicationItem In page.IndicationEntity.Items
                ' Group is tested as a bit flag, so an item in Data plus other groups still
                ' counts.
                If (indication.Group And IndicationGroup.Data) = IndicationGroup.Data Then
                    page.Items.Add(indication)
                    If item IsNot Nothing Then
                        For Each setting As SeriesSetting In item.Series
                            ' A series matches an indication by No together with the Section of
                            ' the page that owns the indication. The list order follows the tab
                            ' and item order, not the order of item.Series.
                            If setting.No = indication.No AndAlso setting.Section = page.IndicationEntity.Section Then
                                SeriesListBox.Items.Add(indication)
                                page.Items.Remove(indication)
                            End If
                        Next
                    End If
                End If
            Next
        Next

        Me.IsEdited = edited
    End Sub

    Private Function CanAppendCustomAxis() As Boolean
        ' Assumes a SeriesPage tab is selected.
        Dim page As UI.Forms.Control.SeriesPage = DirectCast(SeriesTabControl.SelectedTab, UI.Forms.Control.SeriesPage)
        Dim indications As New List(Of IndicationItem)(page.SelectedSeriesCollection)

        For Each obj As Object In SeriesListBox.Items
            If TypeOf obj Is IndicationItem Then
                indications.Add(DirectCast(obj, IndicationItem))
            End If
        Next

        Dim count As Integer = 0
        For Each indication As IndicationItem In indications
            If indication.SeriesAppearance.UseCustomAxis Then
                count += 1
            End If
        Next

        ' For example, five custom-axis series already in the list plus one selected gives six,
        ' which is allowed; two selected gives seven, which is refused.
        Return count <= CustomAxisSeriesLimit
    End Function

    Private Sub ShowCustomAxisLimit()
        ' Uses the dialog's own title as the caption.
        MessageBox.Show(MessageManager.GetMessage(804, CustomAxisSeriesLimit), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Private Sub AppendSeries()
        ' With no graph selected, nothing is added.
        If GraphComboBox.SelectedIndex >= 0 Then
            Dim page As UI.Forms.Control.SeriesPage = DirectCast(SeriesTabControl.SelectedTab, UI.Forms.Control.SeriesPage)
            AppendSeries(page.SelectedSeriesCollection)
        End If
    End Sub

    Private Sub AppendSeries(ByVal collection As List(Of IndicationItem))
        Dim page As UI.Forms.Control.SeriesPage = DirectCast(SeriesTabControl.SelectedTab, UI.Forms.Control.SeriesPage)
        Dim item As GraphSettingItem = DirectCast(GraphComboBox.SelectedItem, GraphSettingItem)

        For Each indication As IndicationItem In collection
            ' The new series takes its Section from the tab that is selected now.
            item.Series.Add(New SeriesSetting(indication.Name, indication.No, page.IndicationEntity.Section))
            SeriesListBox.Items.Add(indication)
            ' The indication moves from the page to the list, which is the same split
            ' UpdateSetting would produce.
            page.Items.Remove(indication)
        Next

        Me.IsEdited = True
    End Sub

    Private Sub RemoveSeries()
        If GraphComboBox.SelectedIndex >= 0 Then
            ' The selection is copied first, because removing list items while looping over
            ' SelectedItems would change the collection being enumerated.
            Dim collection As New List(Of IndicationItem)
            For Each obj As Object In SeriesListBox.SelectedItems
                If TypeOf obj Is IndicationItem Then
                    collection.Add(DirectCast(obj, IndicationItem))
                End If
            Next
            RemoveSeries(collection)
        End If
    End Sub


    Private Sub RemoveSeries(ByVal collection As List(Of IndicationItem))
        ' Assumes a graph is selected. The parameterless overload checks this, while the drop
        ' handler calls this overload directly.
        Dim item As GraphSettingItem = DirectCast(GraphComboBox.SelectedItem, GraphSettingItem)
        Dim page As UI.Forms.Control.SeriesPage = DirectCast(SeriesTabControl.SelectedTab, UI.Forms.Control.SeriesPage)

        For Each indication As IndicationItem In collection
            Dim col As Integer = 0
            Dim sectionName As String = Nothing
            ' Uses the section of the page that owns the indication, not the currently selected
            ' tab, because the series may have been added from another page.
            Dim indicationSection As String = FindSection(indication)
            For i As Integer = 0 To item.Series.Count - 1
                ' The upper bound of this For loop is read once, so i - col moves back past
                ' entries already removed. For example, with series [A, B, A2] where A and A2
                ' match: i=0 removes index 0 (col becomes 1), i=1 reads B at index 0, and i=2
                ' reads A2 at index 1 and removes it.
                Dim s As SeriesSetting = item.Series(i - col)
                ' Matching is by No and by the Section of the page that holds the indication.
                If s.No = indication.No AndAlso s.Section = indicationSection Then
                    item.Series.Remove(s)
                    sectionName = s.Section
                    col += 1
                End If
            Next

            For Each p In SeriesTabControl.TabPages
                Dim sp As UI.Forms.Control.SeriesPage = DirectCast(p, UI.Forms.Control.SeriesPage)
                ' The indication goes back to each page whose Section equals that of the removed
                ' setting, and it leaves the list.
                If sp.IndicationEntity.Section = sectionName Then
                    sp.Items.Add(indication)
                    SeriesListBox.Items.Remove(indication)
                End If
            Next
        Next

        Me.IsEdited = True
    End Sub


    Private Function FindSection(ByVal indication As IndicationItem) As String
        For Each p In SeriesTabControl.TabPages
            Dim sp As UI.Forms.Control.SeriesPage = DirectCast(p, UI.Forms.Control.SeriesPage)
            ' Searches the entity's full item list, not the page's displayed Items, so an
            ' indication that sits in SeriesListBox is still found. The match is by reference, and
            ' Nothing is returned when no page owns the indication.
            For Each candidate As IndicationItem In sp.IndicationEntity.Items
                If candidate Is indication Then
                    Return sp.IndicationEntity.Section
                End If
            Next
        Next
        Return Nothing
    End Function

    Private Sub Check()
        For Each item In GraphSettingCollection.CurrentSetting.Items
            ' An equal maximum and minimum also fails. For example, 100 and 100 is rejected.
            If item.LeftAxis.Maximum <= item.LeftAxis.Minimum Then
                ' Selecting the failing graph refreshes the view through SelectedIndexChanged, so
                ' the user sees the bad values with focus on the maximum field.
                GraphComboBox.SelectedItem = item
                MaxNumericUpDown.Focus()
                Throw New ApplicationException(MessageManager.GetMessage(802))
            End If
        Next
    End Sub

    Private Sub Execute()
        ' Publishes the edited collection. Any open graph window is then redrawn from it, and a
        ' hidden one is left alone.
        Parameter.GraphSettingCollection = Me.GraphSettingCollection

        Dim controller As GraphController = GraphController.Instance()
        If controller.Visible Then
            controller.Update()
        End If
    End Sub
End Class
