' Builds and runs an editable grid of indoor transfer units, where each configured input item
' occupies a block of adjacent columns under one merged header and each data row is one unit.
' SetItem rebuilds the columns from the loaded input setting. SetData writes units into the grid
' and GetData reads them back row by row; both use the first column of each block for the
' manual-use state and the remaining columns for values. Sheet events pass edits to the base
' class's SynchronizeValue and, for value changes, to configured triggers that change a cell's
' editor, enabled state or checked value. An exception type records the sheet, cell and item of an
' input problem.
Imports VALRIVIA.Framework.UI.Forms.Control
Imports GrapeCity.Win.ElTabelleSheet
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports VALRIVIA.Framework.UI.Forms

Namespace Sheets
    ''' <summary>
    ''' 室内转运单元表编辑器类
    ''' </summary>
    Public Class IndoorTransferEditor
        Inherits AbstractTransferEditor

        ''' <summary>
        ''' Reference row that SetData resynchronises every column against; GetData also starts
        ''' reading at row 1.
        ''' </summary>
        Private Const StartItemRow As Integer = 1
        ''' <summary>
        ''' True while SetItem rebuilds the columns, so ValueChanged fires no trigger for each cell
        ''' set during the rebuild; SetItem fires them all once at the end instead.
        ''' </summary>
        Private _initializing As Boolean = False

        Public Sub New(ByVal baseSheets As BaseSheet, ByVal parameter As Parameter)
            MyBase.New(baseSheets, parameter)
            AddHandler baseSheets.CellCheckedChanged, AddressOf BaseSheet_CellCheckedChanged
            AddHandler baseSheets.CellSelectedIndexChanged, AddressOf BaseSheet_CellSelectedIndexChanged
            AddHandler baseSheets.FillingData, AddressOf BaseSheet_FillingData
            AddHandler baseSheets.LeaveEdit, AddressOf BaseSheet_LeaveEdit
            AddHandler baseSheets.ValueChanged, AddressOf BaseSheet_ValueChanged
        End Sub

        ''' <summary>
        ''' A check toggle resynchronises every item column (1 through MaxColumns-1) of the toggled
        ''' row, not just the toggled cell. EndUpdate sits in Finally so the sheet leaves update
        ''' mode even if synchronisation throws.
        ''' </summary>
        Private Sub BaseSheet_CellCheckedChanged(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelleSheet.CellNotifyEventArgs)
            Try
                BaseSheets.BeginUpdate()
                For i As Integer = 1 To BaseSheets.MaxColumns - 1
                    SynchronizeValue(i, e.Position.Row)
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Private Sub BaseSheet_CellSelectedIndexChanged(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelleSheet.CellNotifyEventArgs)
            Try
                BaseSheets.BeginUpdate()
                SynchronizeValue(e.Position)
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' A drag-fill copies the value of the top-left cell of the source range into the whole
        ''' target range, then synchronises from the target range's position.
        ''' </summary>
        Private Sub BaseSheet_FillingData(ByVal sender As Object, ByVal e As FillingDataEventArgs)
            Try
                BaseSheets.BeginUpdate()
                BaseSheets.Fill(e.CurrentRange, BaseSheets.GetValue(e.OriginalRange.LeftColumn, e.OriginalRange.TopRow))
                SynchronizeValue(e.CurrentRange.Position)
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' Only cells that use a number editor are cleared and synchronised here.
        ''' </summary>
        Private Sub BaseSheet_LeaveEdit(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelleSheet.LeaveEditEventArgs)
            Try
                If TypeOf BaseSheets(BaseSheets.ActivePosition.Column, BaseSheets.ActivePosition.Row).Editor Is Editors.NumberEditor Then
                    BaseSheets.BeginUpdate()
                    BaseSheets.KeyAction(KeyAction.ClearAll)
                    SynchronizeValue(BaseSheets.ActivePosition)
                End If
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' Outside SetItem, each value change looks up and runs the trigger for the changed cell.
        ''' </summary>
        Private Sub BaseSheet_ValueChanged(ByVal sender As System.Object, ByVal e As ValueChangedEventArgs)
            If Not _initializing Then
                RaiseTriggerAction(e.Position)
            End If
        End Sub

        ''' <summary>
        ''' Visits every cell column by column, so after a rebuild the triggers match the values
        ''' then in the grid.
        ''' </summary>
        Private Sub RaiseTriggerAction()
            For Each s In Enumerable.Range(0, BaseSheets.MaxColumns).SelectMany(Function(c) Enumerable.Range(0, BaseSheets.MaxRows),
                    Function(c, r) New Position(c, r))
                RaiseTriggerAction(s)
            Next
        End Sub

        ''' <summary>
        ''' Untagged columns and checkbox cells fire no trigger. The setting is reloaded on each
        ''' call, and the trigger is chosen by the column's item key together with the cell's
        ''' current value.
        ''' </summary>
        Private Sub RaiseTriggerAction(position As Position)
            If BaseSheets.Columns(position.Column).Tag IsNot Nothing Then
                If TypeOf BaseSheets(position.Column, position.Row).Editor Is Editors.CheckBoxEditor Then
                    Return
                End If
                Dim setting = LoadInputSetting()
                Dim trigger = setting.GetTrigger(BaseSheets.Columns(position.Column).Tag.ToString, BaseSheets.GetValue(position))
                If trigger IsNot Nothing Then
                    ExecuteAction(trigger, position.Row, setting)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Runs the actions in list order on the same row, so a later action can override an
        ''' earlier one on the same cell.
        ''' </summary>
        Private Sub ExecuteAction(trigger As InputTrigger, rowIndex As Integer, inputSetting As TransferInputSetting)
            For i = 0 To trigger.Actions.Count - 1
                ExecuteAction(trigger.Actions(i), rowIndex, inputSetting)
            Next
        End Sub

        ''' <summary>
        ''' The target is the first column whose tag equals the target key, which is the leftmost
        ''' column of that item's block. ChangeItem gives the next column the first editor of the
        ''' matching item in Others and clears that cell. ChangeEnabled and ChangeChecked act on the
        ''' leftmost column itself, parsing Parameters(0) as a Boolean.
        ''' </summary>
        Private Sub ExecuteAction(action As TriggerAction, rowIndex As Integer, inputSetting As TransferInputSetting)
            Dim column = (From i As Integer In Enumerable.Range(1, BaseSheets.MaxColumns) Select BaseSheets.Columns(i)).First(Function(c) c.Tag.ToString = action.Target)
            Select Case action.Type
                Case TriggerActionType.ChangeItem
                    Dim item = inputSetting.Others.FirstOrDefault(Function(i) i.Key = action.Parameters(0))
                    Dim editor = CreateGridEditor(item.Editors.First)
                    BaseSheets(column.Index + 1, rowIndex).Editor = editor
                    BaseSheets.SetValue(column.Index + 1, rowIndex, Nothing)
                Case TriggerActionType.ChangeEnabled
                    Dim enabled = Boolean.Parse(action.Parameters(0))
                    BaseSheets(column.Index, rowIndex).Enabled = enabled
                Case TriggerActionType.ChangeChecked
                    Dim [checked] = Boolean.Parse(action.Parameters(0))
                    BaseSheets.SetValue(column.Index, rowIndex, [checked])
            End Select
        End Sub

        ''' <summary>
        ''' Builds one unit for a row by walking the merged header blocks from column 1. For blocks
        ''' 1-3 and 4-5, i takes the values 1, 4 and then 6, where the loop stops; block 1-3 gives
        ''' UseManual from column 1 and Values from columns 2 and 3.
        ''' </summary>
        Private Function GetRowData(ByVal rowIndex As Integer) As TransferUnit
            Dim unit = New TransferUnit() With {
                .No = rowIndex,
                .Type = TransferUnitType.Indoor
            }
            Dim i As Integer = 1

            While i  <= BaseSheets.MaxColumns - 1
                ' First throws if no merged block starts at column i, so every column from 1 on
                ' must belong to a block built by SetColumnItem.
                Dim mergeRange = (From r As Range In BaseSheets.ColumnHeaders.GetMergeBlocks() Where r.LeftColumn = i).First()
                ' Cells grayed out by SetEmptyCell cannot activate, so rows outside an editor's
                ' range add no item for that block.
                If BaseSheets(mergeRange.LeftColumn, rowIndex).CanActivate Then
                    Dim item = New TransferUnitItem() With {
                        .Key = BaseSheets.Columns(i).Tag.ToString(),
                        .UseManual = BaseSheets.GetValue(Of ThreeCheckedState)(i, rowIndex)
                    }

                    For j As Integer = mergeRange.LeftColumn + 1 To mergeRange.RightColumn
                        item.Values.Add(BaseSheets.GetValue(j, rowIndex))
                    Next

                    unit.Items.Add(item)
                End If
                ' Stepping by the block width lands on the next block's first column.
                i += mergeRange.ColumnCount
            End While

            Return unit
        End Function

        ''' <summary>
        ''' Yields units lazily for rows 1 through MaxRows-1; each unit's No is its row index, which
        ''' SetData uses as the row to write back to.
        ''' </summary>
        Public Iterator Function GetData() As IEnumerable(Of TransferUnit)
            For i As Integer = 1 To BaseSheets.MaxRows - 1
                Yield GetRowData(i)
            Next
        End Function

        ''' <summary>
        ''' Writes each unit into the row given by its No. An item whose key matches no column tag
        ''' is skipped. For a key whose block is columns 4-6 and that has two values, UseManual goes
        ''' to column 4 and the values go to columns 5 and 6.
        ''' </summary>
        Public Sub SetData(units As IEnumerable(Of TransferUnit))
            BaseSheets.BeginUpdate()

            For Each unit In units
                For Each item In unit.Items
                    ' Searching in ascending order finds the leftmost column of the item's block.
                    Dim column = (From j As Integer In Enumerable.Range(1, BaseSheets.MaxColumns - 1) Select BaseSheets.Columns(j)).FirstOrDefault(Function(c) Object.Equals(item.Key, c.Tag))
                    If column Is Nothing Then
                        Continue For
                    End If
                    SetInputMode(column.Index, unit.No, item.UseManual)
                    BaseSheets.SetValue(column.Index, unit.No, item.UseManual)

                    For i As Integer = 0 To item.Values.Count - 1
                        BaseSheets.SetValue(i + column.Index + 1, unit.No, item.Values.Item(i))
                    Next
                Next
            Next

            ' After all writes, every item column is resynchronised against row StartItemRow.
            For i As Integer = 1 To BaseSheets.MaxColumns - 1
                SynchronizeValue(i, StartItemRow)
            Next

            BaseSheets.EndUpdate()
        End Sub

        ''' <summary>
        ''' Rebuilds the item columns from the setting's indoor items in their listed order, then
        ''' syncs enabled states and fires every trigger once. Setting MaxColumns to 1 first drops
        ''' all earlier item columns, so the blocks start again at column 1.
        ''' </summary>
        Public Sub SetItem()
            Dim inputSetting = LoadInputSetting()

            Try
                _initializing = True
                BaseSheets.BeginUpdate()
                BaseSheets.MaxColumns = 1

                For Each item As TransferInputItem In inputSetting.Indoors
                    SetColumnItem(item)
                Next
                SynchronizeEnabled()
                RaiseTriggerAction()
            Finally
                BaseSheets.EndUpdate()
                _initializing = False
            End Try
        End Sub

        ''' <summary>
        ''' Appends one block holding one column per editor, starting at the current column count.
        ''' With MaxColumns at 1 and three editors, the block covers columns 1 to 3 and MaxColumns
        ''' becomes 4, so the next item starts at 4. Every column of the block is tagged with the
        ''' item key, which GetRowData, SetData and the triggers depend on.
        ''' </summary>
        Private Sub SetColumnItem(item As TransferInputItem)
            Dim startColumnIndex = BaseSheets.MaxColumns
            Dim endColumnIndex = startColumnIndex + item.Editors.Count - 1
            For i As Integer = 0 To item.Editors.Count - 1
                Dim columnIndex = startColumnIndex + i
                If BaseSheets.MaxColumns < columnIndex + 1 Then
                    BaseSheets.MaxColumns = columnIndex + 1
                End If
                Dim column = BaseSheets.Columns(columnIndex)
                Dim editorInfo = item.Editors(i)

                ' A width of zero or less keeps the column's current width.
                column.Width = If(editorInfo.Width > 0, editorInfo.Width, column.Width)
                Dim gridEditor = CreateGridEditor(editorInfo)

                ' With a range, only rows TopRow through BottomRow get the editor; without one,
                ' every row does.
                If editorInfo.HasRange Then
                    SetEditorIndividually(columnIndex, editorInfo.TopRow.Value, editorInfo.BottomRow.Value, gridEditor)
                Else
                    SetEditorIndividually(columnIndex, 0, BaseSheets.MaxRows - 1, gridEditor)
                End If

                Dim align = GetAlignHorizontal(editorInfo)

                ' A value of -1 keeps the column's existing alignment.
                If align <> -1 Then
                    column.AlignHorizontal = align
                End If
            Next
            BaseSheets.ColumnHeaders.Merge(New Range(startColumnIndex, 0, endColumnIndex, 0))
            BaseSheets.ColumnHeaders(startColumnIndex).Caption = item.Name

            For i As Integer = startColumnIndex To endColumnIndex
                BaseSheets.Columns(i).Tag = item.Key
            Next
        End Sub

        ''' <summary>
        ''' The same editor instance goes to each cell in the inclusive row range; every other row
        ''' of the column becomes inactive and gray.
        ''' </summary>
        Private Sub SetEditorIndividually(columnIndex As Integer, topRow As Integer, bottomRow As Integer, gridEditor As Editors.GridEditor)
            For j As Integer = 0 To BaseSheets.MaxRows - 1
                If topRow <= j AndAlso j <= bottomRow Then
                    BaseSheets(columnIndex, j).Editor = gridEditor
                Else
                    SetEmptyCell(columnIndex, j)
                End If
            Next
        End Sub

        Private Sub SetEmptyCell(columnIndex As Integer, rowIndex As Integer)
            Dim cell = BaseSheets(columnIndex, rowIndex)
            cell.CanActivate = False
            cell.BackColor = BaseSheets.GrayAreaColor
        End Sub
    End Class

    ''' <summary>
    ''' Records the sheet, column, row and item text of an input problem. All four are set only by
    ''' the constructor and exposed read-only, and the base exception receives no message.
    ''' </summary>
    Public Class InputException
        Inherits ApplicationException

        Private _sheet As BasicSheet
        Private _columnIndex As Integer
        Private _rowIndex As Integer
        Private _item As String

        Public ReadOnly Property Sheet As BasicSheet
            Get
                Return _sheet
            End Get
        End Property

        Public ReadOnly Property ColumnIndex As Integer
            Get
                Return _columnIndex
            End Get
        End Property

        Public ReadOnly Property RowIndex As Integer
            Get
                Return _rowIndex
            End Get
        End Property

        Public ReadOnly Property Item As String
            Get
                Return _item
            End Get
        End Property

        Public Sub New(sheet As BasicSheet, columnIndex As Integer, rowIndex As Integer, item As String)
            _sheet = sheet
            _columnIndex = columnIndex
            _rowIndex = rowIndex
            _item = item
        End Sub
    End Class
End Namespace
