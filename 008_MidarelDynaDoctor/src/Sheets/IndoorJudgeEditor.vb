' Edits a fixed set of indoor judgement values held in EditEntity on a layout sheet. Load reads
' the layout file named by the equipment, fills the breaker drop-down from the resource given to
' the constructor, calls the base SetItem and then copies the entity fields into fixed cells. Save
' copies those cells back into the entity, converting each one to its field type, and Clear blanks
' them. EditEntity must be assigned before Load or Save is called.
Option Strict On

Imports System.IO
Imports VALRIVIA.Framework.Globalization.Localizer
Imports VALRIVIA.Framework.UI.Forms
Imports VALRIVIA.Framework.Util

Namespace Sheets
    Public Class IndoorJudgeEditor
        Inherits AbstractResultEditor
        ''' <summary>
        ''' Row indices of the fixed cells; the breaker row holds both the breaker type and its
        ''' result.
        ''' </summary>
        Public Enum Rows
            BreakerResult = 0
            VoltageResult1
            VoltageResult2
            VoltageResult3
            Insulation
        End Enum
        ''' <summary>
        ''' Standard is column 0 and MeasureOrJudge is column 2; column 1 is never read or written
        ''' here.
        ''' </summary>
        Public Enum Columns
            Standard = 0
            MeasureOrJudge = 2
        End Enum

        ''' <summary>
        ''' List source for the breaker type drop-down, supplied at construction.
        ''' </summary>
        Private _breakerResource As ResourceEntity

        Public Property EditEntity As Table.IndoorInformation

        Protected Overrides ReadOnly Property SheetName As String
            Get
                Return "IndoorJudge"
            End Get
        End Property

        ''' <summary>
        ''' When GetEquipment returns Nothing, the sheet keeps its current layout and no editor is
        ''' configured. The layout path is relative to the application folder. SetCellEditor runs
        ''' after Load because it configures the combo that the loaded layout defines.
        ''' </summary>
        Private Sub InitializeLayout()
            Dim equipment = GetEquipment()
            If equipment Is Nothing Then
                Return
            End If
            '加载样式
            Dim sheetPath = Path.Combine(AppUtils.GetAppPath(), equipment.IndoorJudgeSheet)
            BaseSheets.Load(sheetPath)
            SetCellEditor()
        End Sub

        Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet, ByVal systemUnit As Entity.SystemUnitEntity, ByVal equipments As Entity.EquipmentCollection, ByVal breakerResource As ResourceEntity)
            MyBase.New(baseSheets, systemUnit, equipments)
            _breakerResource = breakerResource
        End Sub

        ''' <summary>
        ''' The layout has to be loaded before the values are written, because the target cells and
        ''' their editors come from it.
        ''' </summary>
        Public Overrides Sub Load()
            Try
                BaseSheets.BeginUpdate()
                InitializeLayout()
                SetItem()
                BaseSheets.SetValue(Columns.Standard, Rows.BreakerResult, EditEntity.BreakerType)
                BaseSheets.SetValue(Columns.MeasureOrJudge, Rows.BreakerResult, EditEntity.BreakerResult)
                BaseSheets.SetValue(Columns.MeasureOrJudge, Rows.VoltageResult1, EditEntity.VoltageResult1)
                BaseSheets.SetValue(Columns.MeasureOrJudge, Rows.VoltageResult2, EditEntity.VoltageResult2)
                BaseSheets.SetValue(Columns.MeasureOrJudge, Rows.VoltageResult3, EditEntity.VoltageResult3)
                BaseSheets.SetValue(Columns.MeasureOrJudge, Rows.Insulation, EditEntity.Insulation)
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' The breaker type is read as the combo's Int32 value and the results as Double. Convert
        ''' returns 0 for a Nothing value, so a blank cell is saved as 0 and not rejected.
        ''' </summary>
        Public Overrides Sub Save()
            '断路器类型
            EditEntity.BreakerType = Convert.ToInt32(BaseSheets.GetValue(Columns.Standard, Rows.BreakerResult))
            '灭弧结果
            EditEntity.BreakerResult = Convert.ToDouble(BaseSheets.GetValue(Columns.MeasureOrJudge, Rows.BreakerResult))
            EditEntity.VoltageResult1 = Convert.ToDouble(BaseSheets.GetValue(Columns.MeasureOrJudge, Rows.VoltageResult1))
            EditEntity.VoltageResult2 = Convert.ToDouble(BaseSheets.GetValue(Columns.MeasureOrJudge, Rows.VoltageResult2))
            EditEntity.VoltageResult3 = Convert.ToDouble(BaseSheets.GetValue(Columns.MeasureOrJudge, Rows.VoltageResult3))
            ' Insulation is stored as the cell's displayed text and not as a number.
            EditEntity.Insulation = BaseSheets.GetText(Columns.MeasureOrJudge, Rows.Insulation)
        End Sub

        ''' <summary>
        ''' MaxColumns of 0 means no layout has been loaded yet, so the fixed cells do not exist and
        ''' there is nothing to clear.
        ''' </summary>
        Public Overrides Sub Clear()
            If BaseSheets.MaxColumns = 0 Then
                Return
            End If
            Try
                BaseSheets.BeginUpdate()
                BaseSheets.SetValue(Columns.Standard, Rows.BreakerResult, Nothing)
                BaseSheets.SetValue(Columns.MeasureOrJudge, Rows.BreakerResult, Nothing)
                BaseSheets.SetValue(Columns.MeasureOrJudge, Rows.VoltageResult1, Nothing)
                BaseSheets.SetValue(Columns.MeasureOrJudge, Rows.VoltageResult2, Nothing)
                BaseSheets.SetValue(Columns.MeasureOrJudge, Rows.VoltageResult3, Nothing)
                BaseSheets.SetValue(Columns.MeasureOrJudge, Rows.Insulation, Nothing)
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' TryCast leaves the cell untouched when the layout puts a different editor there.
        ''' </summary>
        Private Sub SetCellEditor()
            '断路器下拉列表
            Dim combo = TryCast(BaseSheets(Columns.Standard, Rows.BreakerResult).Editor, GrapeCity.Win.ElTabelleSheet.Editors.SuperiorComboEditor)
            If Not combo Is Nothing Then
                SetEditorResource(combo, _breakerResource)
                BaseSheets(Columns.Standard, Rows.BreakerResult).Editor = combo
            End If
        End Sub

        Public Overrides Sub Check()
        End Sub
    End Class
End Namespace
