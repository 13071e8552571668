' Edits outdoor-unit check results in a grid whose layout is loaded from the outdoor equipment's
' sheet file; row captions and visibility come from the base class's SetItem. Columns after the
' first five map to unit numbers (column 6 is unit 1), the last column holds the total, stored as
' unit 99, and each row index is the item number. Load lays out the sheet, applies the check-sheet
' items, and then writes each stored result. Save rebuilds the collection from every visible,
' enabled unit cell. Combo editors are filled from two resources given to the constructor, one for
' unit cells and one for the total column.
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Entity
Imports GrapeCity.Win.ElTabelleSheet
Imports GrapeCity.Win.ElTabelleSheet.Editors
Imports VALRIVIA.Framework.Globalization.Localizer

Namespace Sheets

    Public Class OutdoorResultEditor
        Inherits AbstractResultEditor

#Region "定数"

        ''' <summary>
        ''' Unit n sits at column 5 + n. Columns at index 5 or lower map to unit 0 or less and are
        ''' never saved.
        ''' </summary>
        Private Const ColumnHeaderCount As Integer = 5

        Private Const MaxOutdoorUnitCount As Integer = 4

        ''' <summary>
        ''' Stands for the last column in both directions: a stored UnitNo of 99 is written there,
        ''' and that column is read back as 99.
        ''' </summary>
        Private Const TotalUnitNo As Integer = 99

#End Region

        ''' <summary>
        ''' Kept so the combo editors can be filled once the layout file has been loaded.
        ''' </summary>
        Private _unitResource As ResourceEntity
        Private _totalResource As ResourceEntity

        Public Property EditCollection As Table.OutdoorResultCollection

        ''' <summary>
        ''' シート名を取得します。
        ''' </summary>
        ''' <value>シート名</value>
        Protected Overrides ReadOnly Property SheetName As String
            Get
                Return "OutdoorResult"
            End Get
        End Property

        ''' <summary>
        ''' Without outdoor equipment, no layout is loaded and no editors are filled; the method
        ''' simply returns, and Load goes on to SetItem anyway.
        ''' </summary>
        Private Sub InitializeLayout()
            Dim equipment As ConnectableEquipmentEntity = GetEquipment()

            If equipment Is Nothing Then
                Return
            End If

            Dim sheetPath As String = System.IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), equipment.OutdoorSheet)

            ' Loading replaces the layout, so the combo lists must be filled afterwards, which is
            ' why the two editor setups follow.
            BaseSheets.Load(sheetPath)
            SetCellEditor()
            SetTotalColumnEditor()
        End Sub

        Private Sub SetCellEditor()
            ' Covers only the unit columns, from 6 up to the one before the total. For example,
            ' with MaxColumns 11 it visits columns 6 to 9, which are units 1 to 4.
            For i As Integer = ColumnHeaderCount + 1 To BaseSheets.MaxColumns - 2
                For j As Integer = 0 To BaseSheets.MaxRows - 1
                    SetCellEditor(i, j)
                Next
            Next
        End Sub

        Private Sub SetCellEditor(ByVal columnIndex As Integer, ByVal rowIndex As Integer)

            ' Only cells that already carry a SuperiorComboEditor from the layout get the unit
            ' list; all other cells are left untouched.
            Dim editor As SuperiorComboEditor = TryCast(BaseSheets.Item(columnIndex, rowIndex).Editor, SuperiorComboEditor)

            If editor Is Nothing Then
                Return
            End If

            SetEditorResource(editor, _unitResource)
            BaseSheets.Item(columnIndex, rowIndex).Editor = editor

        End Sub

        Private Sub SetTotalColumnEditor()
            ' The total editor is taken from the last column as a whole rather than cell by cell.
            Dim tag As SuperiorComboEditor = TryCast(BaseSheets.Columns(BaseSheets.MaxColumns - 1).Editor, SuperiorComboEditor)

            If tag Is Nothing Then
                Return
            End If

            SetEditorResource(tag, _totalResource)
            BaseSheets.Columns(BaseSheets.MaxColumns - 1).Editor = tag
        End Sub

        Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet, ByVal systemUnit As SystemUnitEntity, ByVal equipments As EquipmentCollection, ByVal unitResource As ResourceEntity, ByVal totalResource As ResourceEntity)
            MyBase.New(baseSheets, systemUnit, equipments)
            _unitResource = unitResource
            _totalResource = totalResource
        End Sub

        Public Overrides Sub Load()
            Try
                BaseSheets.BeginUpdate()

                ' Order matters: SetItem can grow the sheet and hide rows or columns, and the
                ' results are written last so they land on the final layout.
                InitializeLayout()
                SetItem()

                For Each result As Table.OutdoorResult In EditCollection
                    SetResult(result)
                Next

            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Overrides Sub Save()

            ' The collection is rebuilt from scratch, column by column and then row by row, so
            ' entries come out ordered by unit and then by item.
            EditCollection.Clear()

            For i As Integer = 0 To BaseSheets.MaxColumns - 1
                For j As Integer = 0 To BaseSheets.MaxRows - 1
                    Dim result As Table.OutdoorResult = GetResult(i, j)
                    If result Is Nothing Then
                        Continue For
                    End If
                    EditCollection.Add(result)
                Next
            Next

        End Sub

        Public Overrides Sub Clear()
            Try
                BaseSheets.BeginUpdate()
                For i As Integer = 0 To BaseSheets.MaxColumns - 1
                    For j As Integer = 0 To BaseSheets.MaxRows - 1
                        ' Only cells that can be activated are blanked, so fixed texts and
                        ' captions stay in place.
                        If BaseSheets(i, j).CanActivate Then
                            BaseSheets.SetValue(i, j, Nothing)
                        End If
                    Next
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Overrides Sub Check()
            ' Only the total (last) column is checked. The first activatable blank cell raises
            ' InputException, which carries the text from column 1 of that row.
            Dim column As Integer = BaseSheets.MaxColumns - 1

            For row As Integer = 0 To BaseSheets.MaxRows - 1
                If BaseSheets(column, row).CanActivate AndAlso BaseSheets.GetValue(column, row) Is Nothing Then
                    Throw New InputException(BaseSheets, column, row, BaseSheets.GetText(1, row))
                End If
            Next
        End Sub

        Private Function GetColumnIndex(ByVal result As Table.OutdoorResult) As Integer
            If result.UnitNo = TotalUnitNo Then
                Return BaseSheets.MaxColumns - 1
            End If
            Return ColumnHeaderCount + result.UnitNo
        End Function

        Private Function GetRowIndex(ByVal result As Table.OutdoorResult) As Integer
            Return result.ItemNo
        End Function

        Private Function GetUnitNo(ByVal columnIndex As Integer) As Integer
            If columnIndex = BaseSheets.MaxColumns - 1 Then
                Return TotalUnitNo
            End If
            Return columnIndex - ColumnHeaderCount
        End Function

        Private Function GetItemNo(ByVal rowIndex As Integer) As Integer
            Return rowIndex
        End Function

        Private Function GetResult(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As Table.OutdoorResult

            ' Hidden columns, hidden rows, disabled cells and header columns (unit below 1)
            ' produce no result.
            If BaseSheets.Columns(columnIndex).Hidden Then
                Return Nothing
            End If

            If BaseSheets.Rows(rowIndex).Hidden Then
                Return Nothing
            End If

            If Not BaseSheets.Item(columnIndex, rowIndex).Enabled Then
                Return Nothing
            End If

            If GetUnitNo(columnIndex) < 1 Then
                Return Nothing
            End If

            ' Formatting with "{0}" turns an empty cell into an empty string and a value into its
            ' text, so combo value 1 is saved as "1".
            Return New Table.OutdoorResult With {.UnitNo = GetUnitNo(columnIndex), .ItemNo = GetItemNo(rowIndex), .Result = String.Format("{0}", BaseSheets.GetValue(columnIndex, rowIndex))}

        End Function

        Private Sub SetResult(ByVal result As Table.OutdoorResult)

            Dim column As Integer = GetColumnIndex(result)
            Dim row As Integer = GetRowIndex(result)

            ' Negative indexes are skipped, for example a negative ItemNo.
            If column < 0 OrElse row < 0 Then
                Return
            End If

            Dim tag As GridEditor = BaseSheets.Item(column, row).Editor

            ' The cell's editor decides the conversion: number editors get a Double, combos get an
            ' Integer, and all others get the raw string. Unparsable text becomes 0, because
            ' TryParse sets the value to 0 when it fails.
            If TypeOf tag Is NumberEditor Then
                Dim value As Double = 0
                Double.TryParse(result.Result, value)
                BaseSheets.SetValue(column, row, value)
            ElseIf TypeOf tag Is SuperiorComboEditor Then
                Dim value As Integer = 0
                Integer.TryParse(result.Result, value)
                BaseSheets.SetValue(column, row, value)
            Else
                BaseSheets.SetValue(column, row, result.Result)
            End If

            BaseSheets.Item(column, row).Tag = result

        End Sub

        ''' <summary>
        ''' Writes each value at its given column and row as is, with no conversion and no
        ''' BeginUpdate.
        ''' </summary>
        Public Sub SetRetrieveValue(ByVal collection As IEnumerable(Of RetrieveEntity))

            For Each retrieve As RetrieveEntity In collection
                BaseSheets.SetValue(retrieve.Column, retrieve.Row, retrieve.Value)
            Next

        End Sub

        ''' <summary>
        ''' Only combo cells are touched. Unit columns whose unit is at or below count get 1, higher
        ''' units are cleared, and the total column gets 3. For example, with count 2, units 1 and 2
        ''' are set to 1 and units 3 and 4 are emptied.
        ''' </summary>
        Public Sub AutoFill(ByVal count As Integer)
            Try
                BaseSheets.BeginUpdate()

                For columnIndex As Integer = 0 To BaseSheets.MaxColumns - 1
                    For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                        If TypeOf BaseSheets.Item(columnIndex, rowIndex).Editor Is SuperiorComboEditor Then

                            If Not columnIndex = BaseSheets.MaxColumns - 1 Then
                                If GetUnitNo(columnIndex) <= count Then
                                    ' An Int32 is written, the same type SetResult stores in combo
                                    ' cells.
                                    BaseSheets.SetValue(columnIndex, rowIndex, Convert.ToInt32(1))
                                Else
                                    BaseSheets.SetValue(columnIndex, rowIndex, Nothing)
                                End If
                            Else
                                BaseSheets.SetValue(columnIndex, rowIndex, Convert.ToInt32(3))
                            End If
                        End If
                    Next
                Next

            Finally
                BaseSheets.EndUpdate()
            End Try

        End Sub

    End Class

End Namespace
