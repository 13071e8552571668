' Shows equipment patterns as sheet rows with a Use check and an optional tank check, and turns
' the checked rows back into system units. SetUnit must run first: it sizes the sheet, writes each
' pattern's equipment names, and stores the pattern in the row Tag and a tank equipment in the
' Tank cell Tag. SetValue then checks the rows whose units all exist in the current system units,
' and GetValue reads those Tags for the checked rows.
Imports System.Reflection
Imports GrapeCity.Win.ElTabelleSheet
Imports VALRIVIA.Framework.Collections
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace Sheets
    Public Class EquipmentPatternViewer
        Inherits AbstractSheets

        Enum Columns
            Use
            HydroUnit
            Outdoor
            Tank
        End Enum

        Private _equipmentCollection As EquipmentCollection
        Private _equipmentPatternCollection As EquipmentPatternCollection
        Private _systemUnitCollection As SystemUnitCollection

        Sub New(ByVal baseSheets As BaseSheet, ByVal equipmentCollection As EquipmentCollection, ByVal equipmentPatternCollection As EquipmentPatternCollection, ByVal systemUnitCollection As SystemUnitCollection)
            MyBase.New(baseSheets)
            _equipmentCollection = equipmentCollection
            _equipmentPatternCollection = equipmentPatternCollection
            _systemUnitCollection = systemUnitCollection
        End Sub

        Public Function GetValue() As SystemUnitCollection
            Dim collection As New SystemUnitCollection
            For i As Integer = 0 To BaseSheets.MaxRows - 1
                ' A checked row contributes all of its pattern's units, plus a tank unit taken
                ' from the Tank cell's Tag when that cell is also checked.
                If BaseSheets.GetValue(Of Boolean)(Columns.Use, i) Then
                    Dim pattern = CType(BaseSheets.Rows(i).Tag, EquipmentPatternEntity)
                    collection.AddRange(pattern.Items)
                    '本体
                    If BaseSheets.GetValue(Of Boolean)(Columns.Tank, i) Then
                        Dim equipment = CType(BaseSheets(Columns.Tank, i).Tag, AbstractEquipment)
                        collection.Add(New SystemUnitEntity(equipment.No, EquipmentType.Tank, True))
                    End If
                End If
            Next
            Return collection
        End Function

        Public Sub SetUnit()
            Try
                BaseSheets.BeginUpdate()
                BaseSheets.MaxRows = _equipmentPatternCollection.Count
                For i As Integer = 0 To BaseSheets.MaxRows - 1
                    Dim pattern = _equipmentPatternCollection(i)
                    ' Columns 1 and 2 are HydroUnit and Outdoor, filled from the first two pattern
                    ' items, so each pattern needs at least two items whose equipment exists.
                    For j As Integer = 1 To 2
                        Dim systemUnit = pattern.Items(j - 1)
                        Dim equipment = _equipmentCollection.GetEquipment(systemUnit.Type, systemUnit.No)
                        BaseSheets.SetValue(j, i, equipment.Name)
                    Next
                    '追加本体
                    Dim tankUnit = pattern.Items.FirstOrDefault(Function(x) x.Type = EquipmentType.Tank)

                    '本体
                    BaseSheets(Columns.Tank, i).Tag = If(tankUnit Is Nothing, _equipmentCollection.GetEquipmentCollection(EquipmentType.Tank).First, _equipmentCollection.GetEquipmentCollection(EquipmentType.Tank).FirstOrDefault(Function(x) x.No = tankUnit.No))
                    ' The Tank cell's Tag holds the pattern's own tank, or the first tank
                    ' equipment when the pattern has none; the cell is editable only if Use
                    ' already reads true, and its check starts cleared.
                    BaseSheets(Columns.Tank, i).Enabled = CBool(BaseSheets.GetValue(Columns.Use, i))
                    BaseSheets.SetValue(Columns.Tank, i, 0)

                    BaseSheets.Rows(i).Tag = pattern
                Next
                BaseSheets.AutofitColumnWidth(Columns.HydroUnit)
                BaseSheets.AutofitColumnWidth(Columns.Tank)
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Overrides Sub SetValue()
            Try
                BaseSheets.BeginUpdate()
                For i As Integer = 0 To BaseSheets.MaxRows - 1
                    Dim pattern = CType(BaseSheets.Rows(i).Tag, EquipmentPatternEntity)
                    Dim enabled = True
                    For j As Integer = 0 To pattern.Items.Count - 1
                        Dim systemUnit = pattern.Items(j)
                        ' And does not short-circuit, so every unit is looked up; a pattern is
                        ' enabled only when each of its units is found by number and type, and an
                        ' empty pattern counts as enabled.
                        enabled = enabled And _systemUnitCollection.GetSystemUnit(systemUnit.No, systemUnit.Type) IsNot Nothing
                    Next

                    If enabled Then
                        BaseSheets.SetValue(Columns.[Use], i, 1)
                        ' The Tank check is the same for every enabled row: true when the current
                        ' system units contain any tank. Rows that are not enabled keep whatever
                        ' checks they had.
                        Dim tankUnits = _systemUnitCollection.GetSystemUnitCollection(EquipmentType.Tank)
                        '追加本体
                        BaseSheets.SetValue(Columns.Tank, i, tankUnits.Count > 0)
                    End If
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Function CloneEditor(ByVal column As Column) As GrapeCity.Win.ElTabelleSheet.Editors.GridEditor
            Dim cellType = column.Editor.[GetType]()
            ' Prefers a non-public instance Clone found on the editor's runtime type, invoked with
            ' no arguments, and falls back to the public Clone when none exists.
            Dim CloneMethod = cellType.GetMethod("Clone", BindingFlags.NonPublic Or BindingFlags.Instance)
            If CloneMethod Is Nothing Then Return CType(column.Editor.Clone(), GrapeCity.Win.ElTabelleSheet.Editors.GridEditor)
            Return CType(CloneMethod.Invoke(column.Editor, Nothing), GrapeCity.Win.ElTabelleSheet.Editors.GridEditor)
        End Function

    End Class
End Namespace
