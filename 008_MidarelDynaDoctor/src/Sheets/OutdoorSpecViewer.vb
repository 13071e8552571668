' Shows outdoor unit specs (model name, refrigerant amount, coefficient) for the current system
' and refrigerant unit. SetValue empties the sheet and reads the default spec collection for the
' system number. It writes one row per spec and keeps the SpecEntity in the row Tag. It then adds
' the unit to the refrigerant header and hides the coefficient column when no row has coefficient
' text. VisibleCoefficient and CoefficientTitle report that layout, so they are meaningful only
' after SetValue.
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace Sheets

    Public Class OutdoorSpecViewer
        Inherits AbstractSheets

        Private _systemUnit As SystemUnitEntity
        Private _unitInfo As PhysicalUnitEntity

        Public Enum Columns
            ModelName
            Refrigerant
            Coefficient
        End Enum

        Public Sub New(baseSheets As BaseSheet, systemUnit As SystemUnitEntity, unitInfo As PhysicalUnitEntity)
            MyBase.New(baseSheets)
            Me._systemUnit = systemUnit
            Me._unitInfo = unitInfo
        End Sub

        ''' <summary>
        ''' Reads the defaults for the system type and asks for the group of the current system
        ''' unit. The predicate passed requires the group to have outdoor specs. It returns the
        ''' specs expressed in the given refrigerant unit.
        ''' </summary>
        Private Function GetSpecCollection(systemType As Integer, refrigerantUnit As GravityUnits) As SpecCollection
            Dim manager As New DefaultsManager
            Dim defaults = manager.Read.GetDefault(systemType)
            Dim defaultPersist = defaults.GetGroupOrDefault(_systemUnit.Group, Function(g) g.OutdoorSpec.Any)
            Return defaultPersist.OutdoorSpec.GetCollectionOfRefrigerantUnit(refrigerantUnit)
        End Function

        '设置值
        Public Overrides Sub SetValue()
            Try
                BaseSheets.BeginUpdate()
                ' 清空数据
                BaseSheets.MaxRows = 0

                ' Iterate hands over each spec with its zero-based index, so spec i lands in row
                ' i.
                GetSpecCollection(_systemUnit.No, _unitInfo.Refrigerant.Kind).Iterate(
                    Sub(x, i)
                        SetRow(i, x)
                    End Sub)

                ' The column check must run after the rows are filled, because it reads the
                ' written coefficient text.
                SetUnitString()
                SetColumnHidden()

                '重置单元格大小
                BaseSheets.AutofitRowHeight()
                BaseSheets.CrossCursor = Cursors.Default
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        '设置行
        Private Sub SetRow(rowIndex%, spec As SpecEntity)
            ' MaxRows only grows here, so writing row 4 into an empty sheet makes five rows.
            If BaseSheets.MaxRows < rowIndex + 1 Then
                BaseSheets.MaxRows = rowIndex + 1
            End If
            BaseSheets.SetValue(Columns.ModelName, rowIndex, spec.JoinName)
            BaseSheets.SetValue(Columns.Refrigerant, rowIndex, spec.Refrigerant)
            BaseSheets.SetValue(Columns.Coefficient, rowIndex, spec.CoefficientText)
            ' The spec entity is kept on the row for code that later reads a chosen row.
            BaseSheets.Rows(rowIndex).Tag = spec
        End Sub

        '设置单位
        Private Sub SetUnitString()
            BaseSheets.ColumnHeaders(Columns.Refrigerant).Caption =
                (New SheetHeaderHelper).GetTextWithUnit(BaseSheets.ColumnHeaders(Columns.Refrigerant).Caption, _unitInfo.Refrigerant.Caption)
        End Sub

        '隐藏列
        Private Sub SetColumnHidden()
            ' The column is hidden when every row's coefficient text is blank or whitespace; with
            ' zero rows, All returns True and the column is hidden too.
            BaseSheets.Columns(Columns.Coefficient).Hidden = Enumerable.Range(0, BaseSheets.MaxRows).All(Function(row%) String.IsNullOrWhiteSpace(BaseSheets.GetText(Columns.Coefficient, row)))
            If VisibleCoefficient Then
                ' When the coefficient column shows, column 0 shrinks by its width; for example,
                ' widths 200 and 60 leave column 0 at 140.
                BaseSheets.Columns(0).Width -= BaseSheets.Columns(Columns.Coefficient).Width
                Me.MergeCellVertical(Columns.Coefficient)
            End If
        End Sub

        ReadOnly Property VisibleCoefficient As Boolean
            Get
                Return Not BaseSheets.Columns(Columns.Coefficient).Hidden
            End Get
        End Property

        ReadOnly Property CoefficientTitle As String
            Get
                Return BaseSheets.ColumnHeaders(Columns.Coefficient).Caption.Trim()
            End Get
        End Property
    End Class

End Namespace
