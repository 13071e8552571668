' Fills a capacity-selection sheet with one row per outdoor capacity of the system unit's model
' and keeps exactly one visible row checked in the Use column. Each row's Tag holds its capacity;
' GetSelectedCapacity, ChangeModelGroupView and Save read it back. Load must run after EditEntity
' (and OnlyAllFreshAir, if used) are set, because SetItem reads them to pick the default row. Save
' then writes the chosen capacity into EditEntity and the capacity's group number back into the
' system unit passed to the constructor.
Imports System.Linq

Imports GrapeCity.Win.ElTabelleSheet
Imports VALRIVIA.Framework.UI.Forms.Control
Imports VALRIVIA.Framework.Common.Wrapper
Imports Midarel.DynaDoctor.Extensions


Namespace Sheets

Public Class OutdoorCapacityCorrectionEditor
    Inherits AbstractReportEditor

    ''' <summary>カラム列挙</summary>
    Public Enum Columns
        CapacityType = 0
        Power = 1
        Correction = 2
        CorrectionKind1 = 3
        Use = 4
    End Enum

    ''' <summary>
    ''' Supplies the model lookup key (its No matched to SystemType) and the default group; Save
    ''' overwrites its Group.
    ''' </summary>
    Private _systemUnit As Entity.SystemUnitEntity
    ''' <summary>
    ''' Source of the power kind and the unit captions shown in headers and the Power column.
    ''' </summary>
    Private _unitInfo As Entity.PhysicalUnitEntity

    Public Property EditEntity As Table.OutdoorCapacity

    Public Property OnlyAllFreshAir As Boolean = False

    ''' <summary>タブで作業中のグループ</summary>
    Public ReadOnly Property TargetGroupNo As Integer

    ''' <summary>
    ''' Only stores references; nothing is read until Load, so EditEntity may be assigned
    ''' afterwards.
    ''' </summary>
    Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet, ByVal systemUnit As Entity.SystemUnitEntity, ByVal unitInfo As Entity.PhysicalUnitEntity)
        MyBase.New(baseSheets)
        _systemUnit = systemUnit
        _unitInfo = unitInfo
    End Sub

    ''' <summary>
    ''' デフォルトを含めて排他チェックさせる
    ''' </summary>
    Public Sub ExclusiveCheck(ByVal activeRowIndex As Integer)
        Try
            BaseSheets.BeginUpdate()
            ' Hidden rows are included, so a hidden row can end up as the only checked one; an
            ' index outside the rows unchecks every row.
            For row = 0 To BaseSheets.MaxRows - 1
                BaseSheets.SetValue(Columns.Use, row, row = activeRowIndex)
            Next
        Finally
            BaseSheets.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' 暫定処置：表示中の行で排他チェックさせる
    ''' </summary>
    Public Sub ExclusiveCheckVisibleRow(Optional ByVal activeRowIndex As Integer = -1)
        Try
            BaseSheets.BeginUpdate()
            ' With the default -1 the first visible row gets checked; with an index, every other
            ' visible row is unchecked, and if that index is hidden no visible row stays checked.
            ' Hidden rows keep their value.
            Dim checkRequire As Boolean = activeRowIndex < 0
            For row As Integer = 0 To BaseSheets.MaxRows - 1
                If Not BaseSheets.Rows(row).Hidden Then
                    BaseSheets.SetValue(Columns.Use, row, If(row = activeRowIndex, True, checkRequire))
                    checkRequire = False
                End If
            Next
        Finally
            BaseSheets.EndUpdate()
        End Try
    End Sub

    Public Function GetSelectedCapacity() As Entity.OutdoorCapacity
        For row = 0 To BaseSheets.MaxRows - 1
            ' Hidden rows are skipped, and the first checked visible row wins. Returns Nothing when no
            ' visible row is checked.
            If Not BaseSheets.Rows(row).Hidden AndAlso Convert.ToBoolean(BaseSheets.GetValue(Columns.Use, row)) Then
                Dim capacity = TryCast(BaseSheets.Rows(row).Tag, Entity.OutdoorCapacity)
                If capacity IsNot Nothing Then Return capacity
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 購入用：設定行を作成
    ''' </summary>
    ''' <remarks>空の既存データを扱う事は考慮しない</remarks>
    Public Sub SetItem()
        ' Clearing to zero rows first lets SetRow grow the sheet one row at a time.
        BaseSheets.MaxRows = 0
        Dim manager As New Manager.ModelManager()
        Dim data = manager.Read()

        Dim model = data.OutdoorModels.First(Function(m) m.SystemType = _systemUnit.No)

        Dim capacities = model.Groups.SelectMany(Function(g) g.Capacities).ToList()
        If OnlyAllFreshAir Then capacities = capacities.Where(Function(x) x.SelectableAllFAIntake).ToList()

        ' The saved capacity is kept only if it survives the filter and lies in the system unit's
        ' group; otherwise that group's first capacity is used. Example: saved No 5 in group 2
        ' while Group is 1 gives group 1's first capacity.
        Dim selectedCapacityNo = Me.EditEntity.CapacityNo
        _TargetGroupNo = Me.EditEntity.Kind
        If capacities.FirstOrDefault(Function(c) c.No = Me.EditEntity.CapacityNo) IsNot Nothing Then
            If model.Groups.First(Function(g) g.Capacities.Any(Function(c) c.No = selectedCapacityNo)).No <> _systemUnit.Group Then
                Dim group = model.Groups.First(Function(g) g.No = _systemUnit.Group)
                selectedCapacityNo = group.Capacities(0).No
            End If
        Else
            Dim group = model.Groups.First(Function(g) g.No = _systemUnit.Group)
            selectedCapacityNo = group.Capacities(0).No
        End If
        ' When the fresh-air mode differs from the saved one, the saved choice is dropped by
        ' setting -1.
        If OnlyAllFreshAir <> Me.EditEntity.AllFreshAir Then selectedCapacityNo = -1

        For rowIndex As Integer = 0 To capacities.Count - 1
            Call SetRow(rowIndex, capacities(rowIndex))
            ' A row is checked by default only if it also matches the current group; if the
            ' substitute capacity was filtered out, no row starts checked.
            Dim defaultSelected As Boolean = capacities(rowIndex).HasKindRefrigerant(Me.TargetGroupNo) AndAlso capacities(rowIndex).No = selectedCapacityNo
            BaseSheets.SetValue(Columns.Use, rowIndex, defaultSelected)
        Next
    End Sub

    Private Sub SetRow(ByVal rowIndex As Integer, ByVal capacity As Entity.OutdoorCapacity)
        If BaseSheets.MaxRows < rowIndex + 1 Then
            BaseSheets.MaxRows = rowIndex + 1
        End If

        BaseSheets.SetValue(Columns.CapacityType, rowIndex, capacity.Name)
        '空調出力
        Dim builder = String.Join("/", capacity.Power.GetValues(_unitInfo.Horsepower.Kind))
        builder += _unitInfo.Horsepower.Caption
        BaseSheets.SetValue(Columns.Power, rowIndex, builder)
        BaseSheets.SetValue(Columns.Correction, rowIndex, capacity.GetRefrigerant(0))
        BaseSheets.SetValue(Columns.CorrectionKind1, rowIndex, capacity.GetRefrigerant(1))
        BaseSheets.Rows(rowIndex).Tag = capacity
    End Sub

    Public Overrides Sub Load()
        Try
            ' Batching both steps keeps the sheet from redrawing while rows are rebuilt.
            BaseSheets.BeginUpdate()
            SetUnitString()
            SetItem()
        Finally
            BaseSheets.EndUpdate()
        End Try
    End Sub

    Public Overrides Sub Save()
        Dim selectCapacity = GetSelectedCapacity()
        ' Relies on a checked visible row; Kind takes the group last set by SetItem or
        ' ChangeModelGroupView.
        Me.EditEntity.CapacityNo = selectCapacity.No
        Me.EditEntity.Kind = Me.TargetGroupNo
        Me.EditEntity.IndoorSelectionMode = If(OnlyAllFreshAir, Table.IndoorSelectionMode.SelectionNotIntent, Table.IndoorSelectionMode.Default)

        Dim manager As New Manager.ModelManager()
        Dim data = manager.Read()
        Dim model = data.OutdoorModels.First(Function(m) m.SystemType = _systemUnit.No)
        Dim groups = model.Groups
        ' The group is looked up across all groups, not the filtered list, so the system unit's
        ' Group follows whichever group owns the chosen capacity.
        Dim applyGroup = groups.First(Function(g) g.Capacities.Any(Function(c) c.No = selectCapacity.No))
        _systemUnit.Group = applyGroup.No
    End Sub

    Public Overrides Sub Clear()
        Try
            BaseSheets.BeginUpdate()
            ' Unchecks hidden rows too, leaving no selection at all.
            For row = 0 To BaseSheets.MaxRows - 1
                BaseSheets.SetValue(Columns.Use, row, False)
            Next
        Finally
            BaseSheets.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' 単位や方式といった文字列を設定する
    ''' </summary>
    Private Sub SetUnitString()
        BaseSheets.ColumnHeaders(1, 1).Caption = _unitInfo.Horsepower.Caption
        BaseSheets.ColumnHeaders(2, 1).Caption = _unitInfo.Refrigerant.Caption
        BaseSheets.Columns(Columns.Power).AlignHorizontal = AlignHorizontal.Center
    End Sub

#Region "gas/water切替"
    ''' <summary>
    ''' Hides rows whose capacity lacks the group's refrigerant kind, then shows only the matching
    ''' refrigerant column. Afterwards at most one visible row remains checked: the first visible
    ''' one if none was checked, or the earliest checked one if several were.
    ''' </summary>
    Public Sub ChangeModelGroupView(ByVal group As Entity.ModelGroup)
        Try
            BaseSheets.BeginUpdate()
            Dim selectedRows As New List(Of Integer)
            For r As Integer = 0 To BaseSheets.MaxRows - 1
                Dim targetRow = BaseSheets.Rows(r)
                Dim capacity = DirectCast(targetRow.Tag, Entity.OutdoorCapacity)
                If capacity Is Nothing Then Continue For
                targetRow.Hidden = Not capacity.HasKindRefrigerant(group.No)
                If Not targetRow.Hidden AndAlso BaseSheets.GetValue(Of Boolean)(Columns.Use, r) Then
                    selectedRows.Add(r)
                End If
            Next

            ' Column 2 shows for group 0 and column 3 for group 1; any other group number hides
            ' both.
            For columnIndex As Integer = 2 To 3
                Dim refrigerationOwner = If(columnIndex = 2, 0, 1)
                BaseSheets.Columns(columnIndex).Hidden = Not (refrigerationOwner = group.No)
            Next

            If selectedRows.IsEmpty() Then
                ExclusiveCheckVisibleRow()
            ElseIf selectedRows.Count > 1 Then
                ExclusiveCheckVisibleRow(selectedRows(1))
                ExclusiveCheckVisibleRow(selectedRows(0))
            End If
        Finally
            ' Set in Finally so the target group changes even if the view update throws.
            _TargetGroupNo = group.No
            BaseSheets.EndUpdate()
        End Try
    End Sub
#End Region

End Class
End Namespace
