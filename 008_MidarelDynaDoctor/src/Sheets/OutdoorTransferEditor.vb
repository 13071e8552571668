' Builds a grid for transferring outdoor-unit settings from the input setting returned by
' LoadInputSetting, with one row per item keyed by its Tag. SetItem lays out editors and grays
' unused cells. SetData restores saved values by matching keys, and GetData reads the rows back
' into one outdoor TransferUnit. Row 0 is drawn like a header and is excluded from GetData. Check
' changes in any cell are passed to SynchronizeValue while the sheet is in update mode.
Imports System.Collections.Generic
Imports System.Linq

Imports GrapeCity.Win.ElTabelleSheet
Imports GrapeCity.Win.ElTabelleSheet.Editors
Imports VALRIVIA.Framework.UI.Forms.Control


Namespace Sheets
Public Class OutdoorTransferEditor
    Inherits AbstractTransferEditor

    ''' <summary>カラム定数</summary>
    Public Enum Columns
        Name = 0
    End Enum

    ''' <summary>編集項目開始位置</summary>
    Private Const StartItemRow As Integer = 1

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="baseSheets">シート</param>
    ''' <param name="parameter">機器情報</param>
    Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet, ByVal parameter As Entity.Parameter)
        MyBase.New(baseSheets, parameter)

        AddHandler baseSheets.CellCheckedChanged, AddressOf BaseSheet_CellCheckedChanged
    End Sub

    ''' <summary>
    ''' チェック状態が変更された
    ''' </summary>
    Private Sub BaseSheet_CellCheckedChanged(sender As Object, e As CellNotifyEventArgs)
        Try
            BaseSheets.BeginUpdate()
            SynchronizeValue(e.Position)
        Finally
            BaseSheets.EndUpdate()
        End Try
    End Sub

#Region "圧縮データ作成"

    ''' <summary>
    ''' シート行から予め登録しておいた項目をすべて読み取る
    ''' </summary>
    Private Function GetRowData(ByVal rowIndex As Integer) As Entity.TransferUnitItem
        Dim unit As New Entity.TransferUnitItem()
        ' The key comes from the Tag set in SetRowItem; a row without a Tag makes ToString throw.
        unit.Key = BaseSheets.Rows(rowIndex).Tag.ToString()
        unit.UseManual = BaseSheets.GetValue(Of DynaDoctor.ThreeCheckedState)(Columns.Name, rowIndex)

        ' Only activatable cells are read, so gray cells from FillEmptyCell are skipped and Values
        ' follows editor order.
        For columnIndex As Integer = 1 To BaseSheets.MaxColumns - 1
            If BaseSheets(columnIndex, rowIndex).CanActivate Then
                unit.Values.Add(BaseSheets.GetValue(columnIndex, rowIndex))
            End If
        Next
        Return unit
    End Function

    ''' <summary>
    ''' 既存データから復元
    ''' </summary>
    Public Sub SetData(ByVal units As IEnumerable(Of Entity.TransferUnit))
        BaseSheets.BeginUpdate()
        Try
            ' Only the first unit is restored; an empty sequence makes First throw.
            Dim firstUnit As Entity.TransferUnit = units.First()

            For Each unitItem In firstUnit.Items
                ' Saved items are matched to rows by key rather than position, and items with no
                ' matching row are ignored.
                Dim row = Enumerable.Range(0, BaseSheets.MaxRows).
                          Select(Function(i) BaseSheets.Rows(i)).
                          FirstOrDefault(Function(r) Object.Equals(unitItem.Key, r.Tag))
                If row Is Nothing Then
                    Continue For
                End If
                Call SetInputMode(0, row.Index, unitItem.UseManual)
                BaseSheets.SetValue(0, row.Index, unitItem.UseManual)
                ' Values are written to consecutive columns starting at 1, matching the order
                ' GetRowData collected them.
                For i As Integer = 1 To unitItem.Values.Count
                    BaseSheets.SetValue(i, row.Index, unitItem.Values(i - 1))
                Next
            Next
            SynchronizeValue(0, StartItemRow)
        Finally
            BaseSheets.EndUpdate()
        End Try
    End Sub

#End Region

#Region "復元"

    ''' <summary>
    ''' 画面を初期化する
    ''' </summary>
    Public Sub SetItem()
        Dim data = Me.LoadInputSetting()
        Try
            BaseSheets.BeginUpdate()
            ' Resetting to zero first drops old cell editors and merges before the new count is
            ' applied.
            BaseSheets.MaxRows = 0
            BaseSheets.MaxRows = data.Outdoors.Count
            '配置
            For i = 0 To data.Outdoors.Count - 1
                Me.SetRowItem(i, data.Outdoors(i))
            Next

            '依存関係の設定
            Call SynchronizeEnabled()
        Finally
            BaseSheets.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' １行分の項目をシートに表示する
    ''' </summary>
    Private Sub SetRowItem(ByVal rowIndex As Integer, ByVal item As Entity.TransferInputItem)
        BaseSheets.SetCaption(0, rowIndex, item.Name)
        ' Counts the extra columns used by merged editors so later editors shift right. Example:
        ' editors with spans 2 and 1 go to columns 1 (merged 1–2) and 3, and columns 4 onward are
        ' grayed.
        Dim custom_margin As Integer = 0
        For editorIndex As Integer = 1 To item.Editors.Count
            Dim cellIndex = editorIndex + custom_margin
            Dim e = item.Editors(editorIndex - 1)
            Dim editor = CreateGridEditor(e)
            BaseSheets(cellIndex, rowIndex).Editor = editor
            If e.ColsSpan > 1 Then
                Dim rng = New Range(cellIndex, rowIndex, cellIndex + e.ColsSpan - 1, rowIndex)
                BaseSheets.Merge(rng)
                custom_margin += e.ColsSpan - 1
            End If

            Dim horizontal = Me.GetAlignHorizontal(e)
            ' -1 means the editor gives no alignment, so the cell keeps its default.
            If horizontal <> -1 Then
                BaseSheets(cellIndex, rowIndex).AlignHorizontal = horizontal
            End If
        Next

        ' Grays out and disables every column after the last editor, which also keeps those cells
        ' out of GetRowData.
        Call Me.FillEmptyCell(item.Editors.Count + custom_margin + 1, BaseSheets.MaxColumns - 1, rowIndex)

        '行のキー設定
        BaseSheets.Rows(rowIndex).Tag = item.Key

        '１行目のみ色を変更する
        If rowIndex = 0 Then
            BaseSheets.Rows(rowIndex).BackColor = BaseSheets.ColumnHeaders.BackColor
            BaseSheets.Rows(rowIndex).SetBorder(New BorderLine(System.Drawing.SystemColors.ControlDark, BorderLineStyle.Dash1), Borders.All)
        End If
    End Sub

    ''' <summary>
    ''' 特定範囲のセルを空にする
    ''' </summary>
    ''' <param name="rowIndex"></param>
    Private Sub FillEmptyCell(ByVal leftColumnIndex As Integer, ByVal rightColumnIndex As Integer, ByVal rowIndex As Integer)
        For columnIndex As Integer = leftColumnIndex To rightColumnIndex
            Dim cell = BaseSheets(columnIndex, rowIndex)
            ' Disabled cells are skipped when values are read back.
            cell.CanActivate = False
            cell.BackColor = BaseSheets.GrayAreaColor
        Next
    End Sub

#End Region
#Region "移行データ取得"
    ''' <summary>
    ''' 出力用のデータを取得
    ''' </summary>
    Public Iterator Function GetData() As IEnumerable(Of Entity.TransferUnit)
        ' Runs lazily, so the sheet is read when the result is enumerated, not when GetData is
        ' called. It always yields exactly one unit.
        Dim unit As New Entity.TransferUnit() With {.Type = Entity.TransferUnitType.Outdoor}
        ' Starts at row 1, skipping the header-styled row 0.
        For rowIndex As Integer = 1 To BaseSheets.MaxRows - 1
            unit.Items.Add(GetRowData(rowIndex))
        Next
        Yield unit
    End Function

#End Region

End Class
End Namespace
