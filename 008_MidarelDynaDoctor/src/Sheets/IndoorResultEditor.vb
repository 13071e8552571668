' Maps an IndoorResultCollection onto a grid where each column is a unit and each row is an item.
' Load calls the base SetItem, then places each result at column UnitNo - 1 and row ItemNo,
' converting its text to the type of the cell's editor. Save rebuilds the collection from every
' visible, enabled cell, storing each value as text. Clear blanks the cells that can be activated,
' and AutoFill presets the combo cells for a given number of units.
Option Strict On

Imports GrapeCity.Win.ElTabelleSheet
Imports VALRIVIA.Framework.UI.Forms
Imports Midarel.DynaDoctor.Table

Namespace Sheets
    Public Class IndoorResultEditor
        Inherits AbstractResultEditor

        Public Property EditCollection As IndoorResultCollection

        Protected Overrides ReadOnly Property SheetName As String
            Get
                Return "IndoorResult"
            End Get
        End Property

        Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet, ByVal systemUnit As Entity.SystemUnitEntity, ByVal equipments As Entity.EquipmentCollection)
            MyBase.New(baseSheets, systemUnit, equipments)
        End Sub

        ''' <summary>
        ''' Results whose computed column or row is negative are skipped by SetResult.
        ''' </summary>
        Public Overrides Sub Load()
            Try
                BaseSheets.BeginUpdate()
                SetItem()
                For Each result As IndoorResult In _EditCollection
                    SetResult(result)
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' The collection is emptied and refilled column by column, so results come out ordered by
        ''' unit and then by item. Hidden or disabled cells add nothing.
        ''' </summary>
        Public Overrides Sub Save()
            _EditCollection.Clear()
            For columnIndex As Integer = 0 To BaseSheets.MaxColumns - 1
                For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                    Dim result = GetResult(columnIndex, rowIndex)
                    If result Is Nothing Then
                        Continue For
                    End If
                    _EditCollection.Add(result)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Only cells that can be activated are cleared, so label and locked cells keep their
        ''' content.
        ''' </summary>
        Public Overrides Sub Clear()
            Try
                BaseSheets.BeginUpdate()
                For columnIndex As Integer = 0 To BaseSheets.MaxColumns - 1
                    For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                        If BaseSheets(columnIndex, rowIndex).CanActivate Then
                            BaseSheets.SetValue(columnIndex, rowIndex, Nothing)
                        End If
                    Next
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' UnitNo is 1-based and columns are 0-based, while ItemNo equals the row index. For
        ''' example, UnitNo 3 with ItemNo 2 maps to column 2, row 2.
        ''' </summary>
        Private Function GetColumnIndex(ByVal result As IndoorResult) As Integer
            Return result.UnitNo - 1
        End Function

        Private Function GetRowIndex(ByVal result As IndoorResult) As Integer
            Return result.ItemNo
        End Function

        Private Function GetUnitNo(ByVal columnIndex As Integer) As Integer
            Return columnIndex + 1
        End Function

        Private Function GetItemNo(ByVal rowIndex As Integer) As Integer
            Return rowIndex
        End Function

        ''' <summary>
        ''' The value is stored as text; formatting a Nothing value with "{0}" gives an empty
        ''' string.
        ''' </summary>
        Private Function GetResult(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As IndoorResult
            If BaseSheets.Columns(columnIndex).Hidden Then
                Return Nothing
            End If
            If BaseSheets.Rows(rowIndex).Hidden Then
                Return Nothing
            End If
            If Not BaseSheets(columnIndex, rowIndex).Enabled Then
                Return Nothing
            End If
            If GetUnitNo(columnIndex) < 1 Then
                Return Nothing
            End If
            Return New IndoorResult With {.UnitNo = GetUnitNo(columnIndex), .ItemNo = GetItemNo(rowIndex), .Result = String.Format("{0}", BaseSheets.GetValue(columnIndex, rowIndex))}
        End Function
        ''' <summary>
        ''' The text is parsed to match the editor: a Double for number editors, an Integer for
        ''' combo editors, and the raw text otherwise. A failed parse leaves 0, so "abc" in a number
        ''' cell shows 0. The result object is then kept in the cell Tag.
        ''' </summary>
        Private Sub SetResult(ByVal result As IndoorResult)
            Dim columnIndex As Integer = GetColumnIndex(result)
            Dim rowIndex As Integer = GetRowIndex(result)
            ' A UnitNo of 0 or less maps to a negative column, so no cell is written.
            If columnIndex < 0 OrElse rowIndex < 0 Then
                Return
            End If
            '设置单元格值
            Dim editor = BaseSheets(columnIndex, rowIndex).Editor
            If TypeOf editor Is GrapeCity.Win.ElTabelleSheet.Editors.NumberEditor Then
                Dim value As Double = 0
                Double.TryParse(result.Result, value)
                BaseSheets.SetValue(columnIndex, rowIndex, value)

            ElseIf TypeOf editor Is GrapeCity.Win.ElTabelleSheet.Editors.SuperiorComboEditor Then
                Dim value As Integer = 0
                Integer.TryParse(result.Result, value)
                BaseSheets.SetValue(columnIndex, rowIndex, value)
            Else
                BaseSheets.SetValue(columnIndex, rowIndex, result.Result)
            End If
            '设置单元格标记
            BaseSheets(columnIndex, rowIndex).Tag = result
        End Sub

        ''' <summary>
        ''' For each combo cell, columns whose 1-based unit number is within count get the value 1
        ''' and the rest are cleared. For example, count 2 sets columns 0 and 1 and clears column 2
        ''' onward, and count 0 clears every combo cell. Other cells are not touched.
        ''' </summary>
        Public Sub AutoFill(ByVal count As Integer)
            Try
                BaseSheets.BeginUpdate()
                For columnIndex As Integer = 0 To BaseSheets.MaxColumns - 1
                    For rowIndex As Integer = 0 To BaseSheets.MaxRows - 1
                        Dim editor = BaseSheets(columnIndex, rowIndex).Editor
                        If Not TypeOf (editor) Is GrapeCity.Win.ElTabelleSheet.Editors.SuperiorComboEditor Then
                            Continue For
                        End If

                        If columnIndex + 1 <= count Then
                            BaseSheets.SetValue(columnIndex, rowIndex, Convert.ToInt32(1))
                        Else
                            BaseSheets.SetValue(columnIndex, rowIndex, Nothing)
                        End If
                    Next
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Overrides Sub Check()

        End Sub

    End Class
End Namespace
