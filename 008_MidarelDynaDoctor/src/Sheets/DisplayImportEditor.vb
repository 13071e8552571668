' Edits which report displays are imported: each sheet row stands for one display type, and row
' index and display type are the same number. Load hides the ice graph row unless the IC unit has
' the ice attribute, disables the Result, Import and Preview cells, then writes each saved
' DisplayImport to its row. Save rebuilds EditCollection from rows that are visible, ticked and
' have a non-zero Result, taking DisplayType and DataIndex from a per-type cache that SetRow and
' AddCache fill. Check rejects a ticked row left at Result 0, and Clear resets the cache and every
' row.
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Extensions
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.UI.Forms.Control
Imports VALRIVIA.Framework.UI.Forms.Control
Imports GrapeCity.Win.ElTabelleSheet
Imports GrapeCity.Win.ElTabelleSheet.Data
Imports GrapeCity.Win.ElTabelleSheet.Editors
Imports GrapeCity.Win.ElTabelleSheet.Formulas
Imports Midarel.DynaDoctor.Common.ErrorHandling
Imports System.Drawing
Imports VALRIVIA.Framework.Common.Util
Imports Midarel.DynaDoctor.Types

Namespace Sheets
    Public Class DisplayImportEditor : Inherits AbstractReportEditor
        Private _systemUnit As SystemUnitEntity
        Private _equipment As EquipmentCollection
        ''' <summary>
        ''' One entry per display type, holding the chosen data index and image.
        ''' </summary>
        Private _cache As Dictionary(Of DisplayTypes, ImportCacheEntity)
        Public Property EditCollection As DisplayImportCollection

        Public Sub New(ByVal baseSheets As BaseSheet, ByVal systemUnit As SystemUnitEntity, ByVal equipments As EquipmentCollection)
            MyBase.New(baseSheets)
            _systemUnit = systemUnit
            _equipment = equipments
            _cache = New Dictionary(Of DisplayTypes, ImportCacheEntity)
        End Sub

        ''' <summary>
        ''' Creates the entry on first use and otherwise overwrites its DataIndex and Image.
        ''' </summary>
        Public Sub AddCache(ByVal displayType As DisplayTypes, ByVal dataIndex As Integer, ByVal image As Image)
            If Not _cache.ContainsKey(displayType) Then
                _cache.Add(displayType, New ImportCacheEntity With {.DisplayType = displayType})
            End If
            _cache(displayType).DataIndex = dataIndex
            _cache(displayType).Image = image
        End Sub

        Public Function GetCache(ByVal displayType As DisplayTypes) As ImportCacheEntity
            If Not _cache.ContainsKey(displayType) Then Return Nothing
            Return _cache(displayType)
        End Function

        ''' <summary>
        ''' Identity mapping; this relies on the Rows enum values matching display type values.
        ''' </summary>
        Private Function GetRowIndex(ByVal displayTypes As Integer) As Integer
            Return displayTypes
        End Function

        Private Function GetDisplayTypes(ByVal rowIndex As Integer) As Integer
            Return rowIndex
        End Function

        Public Overrides Sub Load()
            SetItem()

            ' Each setting goes to the row whose index equals its DisplayType.
            For Each setting As DisplayImport In EditCollection
                SetRow(GetRowIndex(setting.DisplayType), setting)
            Next
        End Sub

        Public Overrides Sub Save()
            ' The collection is rebuilt from scratch, so rows skipped by GetRow drop out of it.
            EditCollection.Clear()
            For row = 0 To BaseSheets.MaxRows - 1
                Dim x = GetRow(row)
                If x IsNot Nothing Then EditCollection.Add(x)
            Next
        End Sub

        Public Overrides Sub Clear()
            Try
                BaseSheets.BeginUpdate()
                _cache.Clear()
                For i = 0 To BaseSheets.MaxRows - 1
                    BaseSheets.SetValue(Columns.DataSelection, i, False)
                    ' Result 0 means no import, which GetRow and Check treat as unselected.
                    BaseSheets.SetValue(Columns.Result, i, Convert.ToInt32(0))
                    ChangeCellEnabled(i, False)
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' Expects a cache entry for the row's display type, and reuses the DisplayImport stored in
        ''' the Tag when there is one.
        ''' </summary>
        Private Function GetRow(ByVal rowIndex As Integer) As DisplayImport
            If BaseSheets.Rows(rowIndex).Hidden Then Return Nothing

            '取込対象データにおいてチェックがない状態の場合、取り込まない
            If Convert.ToBoolean(BaseSheets.GetValue(Columns.DataSelection, rowIndex)) = False Then
                Return Nothing
            End If

            '取り込み種類において、取込み不要を選択している場合、取り込まない
            If Convert.ToInt32(BaseSheets.GetValue(Columns.Result, rowIndex)) = 0 Then
                Return Nothing
            End If

            Dim entity As DisplayImport = Nothing
            If TypeOf BaseSheets.Rows(rowIndex).Tag Is DisplayImport Then
                entity = DirectCast(BaseSheets.Rows(rowIndex).Tag, DisplayImport)
            Else
                entity = New DisplayImport
            End If

            '画像取得
            Dim cache = GetCache(GetDisplayTypes(rowIndex))
            entity.DisplayType = cache.DisplayType
            entity.DataIndex = cache.DataIndex
            Return entity
        End Function

        Private Sub SetRow(ByVal rowIndex As Integer, ByVal entity As DisplayImport)
            ' Example: DataIndex -1 leaves the row unticked with Result 0 and disabled cells, but
            ' the cache still records -1.
            Dim condition As Boolean = entity.DisplayType >= 0 And entity.DataIndex >= 0

            BaseSheets.SetValue(Columns.DataSelection, rowIndex, condition)
            SetResult(rowIndex, condition)

            ChangeCellEnabled(rowIndex, condition)
            ' The image is left as Nothing here; AddCache can supply it later.
            AddCache(GetDisplayTypes(rowIndex), entity.DataIndex, Nothing)

            BaseSheets.Rows(rowIndex).Tag = entity
        End Sub

        Private Sub SetItem()
            '全体表示テーブルの行(index=4)のHidden切り替え
            Dim icUnit As ConnectableEquipmentEntity = DirectCast(_equipment.GetEquipment(EquipmentType.IcUnit, _systemUnit.No), ConnectableEquipmentEntity)
            ' Bit test on the attribute flags; the row is shown only when the ice bit is set.
            Dim hasIceTank As Boolean = (icUnit.Attribute And EquipmentAttribute.Ice) = EquipmentAttribute.Ice

            BaseSheets.Rows(Rows.IceGraph).Hidden = Not hasIceTank

            For i = 0 To BaseSheets.MaxRows - 1
                ChangeCellEnabled(i, False)
            Next
        End Sub

        ''' <summary>
        ''' Stores 1 for selected and 0 for no import, as an Integer.
        ''' </summary>
        Public Sub SetResult(ByVal rowIndex As Integer, ByVal selected As Boolean)
            BaseSheets.SetValue(Columns.Result, rowIndex, Convert.ToInt32(If(selected, 1, 0)))
        End Sub

        Public Sub Check()
            For r = 0 To BaseSheets.MaxRows - 1
                Dim condition As Boolean = Convert.ToBoolean(BaseSheets.GetValue(Columns.DataSelection, r))
                Dim value As Integer = Convert.ToInt32(BaseSheets.GetValue(Columns.Result, r))

                ' Raises the error on the DataSelection cell, passing that cell's text.
                If condition AndAlso value = 0 Then
                    Throw New InputException(BaseSheets, Columns.DataSelection, r, BaseSheets.GetText(Columns.DataSelection, r))
                End If
            Next
        End Sub

        ''' <summary>
        ''' The DataSelection cell itself stays enabled so the row can be ticked again.
        ''' </summary>
        Public Sub ChangeCellEnabled(ByVal rowIndex As Integer, ByVal checked As Boolean)
            BaseSheets(Columns.Result, rowIndex).Enabled = checked
            BaseSheets(Columns.Import, rowIndex).Enabled = checked
            BaseSheets(Columns.Preview, rowIndex).Enabled = checked
        End Sub

        Public Enum Columns
            DataSelection = 0
            Result = 1
            Import = 2
            Preview = 3
        End Enum

        Public Enum Rows
            RefrigerantCycle = 0
            SystemDataTable = 1
            IndoorOperation = 2
            OutdoorGraph = 3
            IceGraph = 4
            DiagramCommunication = 5
            DiagramCycle = 6
        End Enum
    End Class
End Namespace
