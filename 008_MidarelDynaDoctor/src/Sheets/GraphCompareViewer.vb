' Shows a sheet whose cells are bound to indication items and displays live values and bar graphs
' for them. SetItem comes first: it looks up each graph series item, stores it in the Tag of its
' cell, puts a BarSeriesEditor scaled to the left axis where the layout has a ProgressBarEditor,
' and puts an AxisEditor at the axis cell. SetValue later reads the tagged cells, asks the
' analyzer for each value and writes the sheet one column at a time. SetRange (IFlexible) rescales
' the axis editor and every bar editor together. Changable scans the same tags and caches its
' answer until the next SetItem.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports GrapeCity.Win.ElTabelleSheet.Editors
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Common
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace Sheets
    Public Class GraphCompareViewer
        Inherits AbstractSheets
        Implements IFlexible

        ''' <summary>
        ''' Column holding the data item names; SetItem auto-fits its width after placing the items.
        ''' </summary>
        Private Const DataItemColumnIndex As Integer = 0

        ''' <summary>
        ''' Turns an item's Address, Type and SubParameter into the value that SetValue displays.
        ''' </summary>
        Private _analyzer As IProtocolAnalyzer

        ''' <summary>
        ''' Cached result of Changable; Nothing means not yet computed, so the next read rescans the
        ''' sheet.
        ''' </summary>
        Private _isRangeChangable As Boolean?

        Protected ReadOnly Property Analyzer As IProtocolAnalyzer
            Get
                Return _analyzer
            End Get
        End Property

        ''' <summary>
        ''' SetAxisCell and SetRange find the AxisEditor cell through this column and AxisCellRow;
        ''' both default to -1.
        ''' </summary>
        Public Property AxisCellColumn As Integer = -1

        Public Property AxisCellRow As Integer = -1

        ''' <summary>
        ''' True when any tagged cell's item has the Changable flag in its GraphAttribute. The scan
        ''' goes column by column, stops at the first match and stores the result in
        ''' _isRangeChangable.
        ''' </summary>
        Public Property Changable As Boolean Implements IFlexible.Changable
            Get
                If _isRangeChangable.HasValue Then
                    Return _isRangeChangable.Value
                End If
                For columnIndex As Integer = 0 To BaseSheets.MaxColumns - 1
                    For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                        Dim item = GetCellItem(columnIndex, rowIndex)
                        If item Is Nothing Then
                            Continue For
                        End If
                        ' Masking with And tests only this flag, so an attribute that combines
                        ' Changable with other flags still matches.
                        If (item.GraphAttribute And GraphAttribute.Changable) = GraphAttribute.Changable Then
                            _isRangeChangable = True
                            Return True
                        End If
                    Next
                Next
                _isRangeChangable = False
                Return False
            End Get
            Set(ByVal value As Boolean)

            End Set
        End Property

        Public Sub New(ByVal baseSheets As BaseSheet, ByVal analyzer As IProtocolAnalyzer)
            MyBase.New(baseSheets)
            _analyzer = analyzer
        End Sub

        ''' <summary>
        ''' TypeOf on a Nothing tag is False, so empty cells and cells tagged with other objects
        ''' both return Nothing.
        ''' </summary>
        Protected Function GetCellItem(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As IndicationItem
            If TypeOf (BaseSheets(columnIndex, rowIndex).Tag) IsNot IndicationItem Then
                Return Nothing
            End If
            Return DirectCast(BaseSheets(columnIndex, rowIndex).Tag, IndicationItem)
        End Function

        ''' <summary>
        ''' SetDataCell runs first because it may enlarge MaxColumns and MaxRows, and SetAxisCell
        ''' checks its bounds against the new size. The Finally block auto-fits the name column and
        ''' ends the batch update even if the setup throws.
        ''' </summary>
        Public Sub SetItem(ByVal indicationCollection As IndicationCollection, ByVal setting As GraphSettingItem)
            Try
                BaseSheets.BeginUpdate()
                SetDataCell(indicationCollection, setting)
                SetAxisCell(setting.LeftAxis)
                ' The items have changed, so the cached Changable answer is dropped.
                _isRangeChangable = Nothing
            Finally
                BaseSheets.AutofitColumnWidth(DataItemColumnIndex)
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' Builds one string per row for each column and writes the column in a single block.
        ''' Untagged cells and label items (no Address or Type) keep their current text, so the
        ''' block write does not blank them. Measured items show the analyzer result run through the
        ''' item's Format: a Format of "{0:F1}" with a numeric result of 23.46 gives "23.5".
        ''' </summary>
        Public Overrides Sub SetValue()
            Try
                InvokeMethod(New MethodInvoker(AddressOf BaseSheets.BeginUpdate))
                For columnIndex As Integer = 0 To BaseSheets.MaxColumns - 1
                    Dim values As New List(Of String)
                    For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                        If BaseSheets(columnIndex, rowIndex).Tag Is Nothing Then
                            values.Add(BaseSheets(columnIndex, rowIndex).Text)
                            Continue For
                        End If
                        '测量值
                        Dim itemInfo = DirectCast(BaseSheets(columnIndex, rowIndex).Tag, IndicationItem)
                        If String.IsNullOrEmpty(itemInfo.Address) OrElse String.IsNullOrEmpty(itemInfo.Type) Then
                            values.Add(BaseSheets(columnIndex, rowIndex).Text)
                        Else
                            Dim value = _analyzer.Analyze(itemInfo.Address, itemInfo.Type, itemInfo.SubParameter)
                            values.Add(String.Format(itemInfo.Format, value))
                        End If
                        '设置单元格对齐方式
                        Me.BaseSheets(columnIndex, rowIndex).AlignHorizontal = itemInfo.TextAlign
                    Next
                    ' The values are in row order 0 to MaxRows - 1, so the array lines up with the
                    ' rows of the column.
                    SetColumnBlock(columnIndex, values.ToArray())
                Next
            Finally
                InvokeMethod(New MethodInvoker(AddressOf BaseSheets.EndUpdate))
            End Try
        End Sub

        ''' <summary>
        ''' Looks up each series entry in the Temperature group by Section and No, then binds each
        ''' item to the cell at its ColumnIndex and RowIndex. Items with empty Column or Row text,
        ''' or with an index of -1, get no cell.
        ''' </summary>
        Private Sub SetDataCell(ByVal indicationCollection As IndicationCollection, ByVal setting As GraphSettingItem)
            '数值
            Dim items As New List(Of IndicationItem)
            For Each seriesItem In setting.Series
                ' The lookup always uses the Temperature group, whatever the series holds.
                Dim dataItem = indicationCollection.GetItem(IndicationGroup.Temperature, seriesItem.Section, seriesItem.No)
                items.Add(dataItem)
            Next
            For Each dataItem In items
                If String.IsNullOrEmpty(dataItem.Column) OrElse String.IsNullOrEmpty(dataItem.Row) Then
                    Continue For
                End If
                Dim columnIndex = dataItem.ColumnIndex
                Dim rowIndex = dataItem.RowIndex
                If columnIndex = -1 OrElse rowIndex = -1 Then
                    Continue For
                End If

                '调整MaxColumns和MaxRows
                If columnIndex > BaseSheets.MaxColumns - 1 Then
                    BaseSheets.MaxColumns = columnIndex + 1
                End If
                If rowIndex > BaseSheets.MaxRows - 1 Then
                    BaseSheets.MaxRows = rowIndex + 1
                End If

                Dim cell = BaseSheets(columnIndex, rowIndex)
                ' SetValue, GetCellItem and Changable all read the bound item back from this tag.
                cell.Tag = dataItem

                '设置单元格对齐方式
                If Not String.IsNullOrEmpty(dataItem.Address) AndAlso Not String.IsNullOrEmpty(dataItem.Type) Then
                    cell.AlignHorizontal = dataItem.TextAlign
                ElseIf Not String.IsNullOrEmpty(dataItem.Name) Then
                    cell.Text = dataItem.Name.Replace(ControlChars.Lf, ControlChars.CrLf)
                    cell.AlignHorizontal = dataItem.TextAlign
                End If

                ' Only cells whose loaded layout uses a ProgressBarEditor get a bar graph.
                If TypeOf (cell.Editor) Is ProgressBarEditor Then
                    SetEditor(columnIndex, rowIndex, setting, dataItem)
                End If

                ' Items placed in the same row overwrite each other's row header caption, so the
                ' last title wins.
                If Not String.IsNullOrEmpty(dataItem.Title) Then
                    BaseSheets.RowHeaders(0, rowIndex).Caption = dataItem.Title
                End If
            Next
        End Sub

        ''' <summary>
        ''' The bounds check uses the sheet size that SetDataCell has already adjusted. The axis
        ''' takes its range and division count from the left axis setting.
        ''' </summary>
        Private Sub SetAxisCell(ByVal axisSetting As AxisEntity)
            If Me.AxisCellColumn <= BaseSheets.MaxColumns - 1 AndAlso Me.AxisCellRow <= BaseSheets.MaxRows - 1 Then
                Dim aeditor = New AxisEditor()
                aeditor.Maximum = axisSetting.Maximum
                aeditor.Minimum = axisSetting.Minimum
                aeditor.DivideCount = axisSetting.DivideCount
                BaseSheets(Me.AxisCellColumn, Me.AxisCellRow).Editor = aeditor
            End If
        End Sub

        ''' <summary>
        ''' The bar uses the left axis minimum and maximum, so bars and axis share one scale. The
        ''' color string goes through ColorTranslator.FromHtml, which accepts forms such as
        ''' "#FF0000" or a named color. An empty color keeps the editor's default fill.
        ''' </summary>
        Private Sub SetEditor(ByVal column As Integer, ByVal row As Integer, ByVal setting As GraphSettingItem, ByVal item As IndicationItem)
            Dim bsEditor = New BarSeriesEditor()
            bsEditor.Minimum = setting.LeftAxis.Minimum
            bsEditor.Maximum = setting.LeftAxis.Maximum
            If Not String.IsNullOrEmpty(item.Color) Then
                bsEditor.FillColor = System.Drawing.ColorTranslator.FromHtml(item.Color)
            End If
            BaseSheets(column, row).Editor = bsEditor
        End Sub

        ''' <summary>
        ''' Applies one minimum and maximum to the axis editor and to every BarSeriesEditor on the
        ''' sheet, so the bars stay in step with the axis. The axis cell must already hold an
        ''' AxisEditor, which SetItem installs.
        ''' </summary>
        Public Sub SetRange(ByVal minimum As Integer, ByVal maximum As Integer) Implements IFlexible.SetRange
            Dim axisCellEditor = DirectCast(BaseSheets(Me.AxisCellColumn, Me.AxisCellRow).Editor, AxisEditor)
            axisCellEditor.Minimum = minimum
            axisCellEditor.Maximum = maximum
            BaseSheets(Me.AxisCellColumn, Me.AxisCellRow).Editor = axisCellEditor
            For columnIndex As Integer = 0 To BaseSheets.MaxColumns - 1
                For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                    If Not TypeOf (BaseSheets(columnIndex, rowIndex).Editor) Is BarSeriesEditor Then
                        Continue For
                    End If
                    Dim bsEditor = DirectCast(BaseSheets(columnIndex, rowIndex).Editor, BarSeriesEditor)
                    bsEditor.Minimum = minimum
                    bsEditor.Maximum = maximum
                    BaseSheets(columnIndex, rowIndex).Editor = bsEditor
                Next
            Next
        End Sub

    End Class
End Namespace
