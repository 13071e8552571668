' Applies an item's named animation to the grid it is attached to. Animate looks up the animation
' and the motions for the item's new value, and each motion then changes the text, visibility or
' font colour of the items its key selects. A key picks items by a row range, the current row, a
' column range or an exact item key, and the items are taken from the IndicationItem objects kept
' in cell Tags. SetTargetGrid must be called before an animation reaches the grid, since every
' lookup and the final relayout go through _targetGrid.
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports System.Globalization

Namespace Sheets
''' <summary>
''' グリッドに対してアニメーションを適用するオブジェクトを表します。
''' </summary>
Public Class GridAnimator
    Implements IGridAnimator

    Private _targetGrid As GridSheets

    ''' <summary>
    ''' Created and loaded by the first Animate call that has an animation name, then reused by
    ''' later calls on this instance.
    ''' </summary>
    Private _animationManager As AnimationManager

    ''' <summary>
    ''' 新しいインスタンスを初期化します。
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub Animate(ByVal item As Entity.IndicationItem, ByVal value As String) Implements IGridAnimator.Animate

        ' 表示項目にアニメーションが設定されていない場合、処理を行わない
        If (String.IsNullOrEmpty(item.Animation)) Then
            Return
        End If

        ' アニメーションマネージャを初期化する
        If (_animationManager Is Nothing) Then
            _animationManager = New AnimationManager
            _animationManager.Load()
        End If

        ' アニメーションを取得する
        Dim anim As AnimationEntity = _animationManager.GetAnimation(item.Animation)
        If (anim Is Nothing) Then
            Return
        End If

        ' モーションを取得する
        Dim motionCol As MotionCollection = _animationManager.GetMotionCollection(anim, value.ToString)
        If (motionCol Is Nothing) Then
            Return
        End If

        ' 項目表示の変更が行われた場合、最大エラーを再レイアウトする必要があるため、
        ' 初期値として、(再レイアウトする必要がある)としておく。
        Dim isExecuteUpdateItemVisible As Boolean = True
        For Each motionEnt As MotionEntity In motionCol
            Select Case motionEnt.Motion
                Case Motion.Change
                    ChangeText(motionEnt.Key, motionEnt.Value, item)
                Case Motion.Visible
                    ' Boolean.Parse accepts only True or False, ignoring case and surrounding
                    ' spaces, and throws FormatException for anything else.
                    ChangeItemVisible(motionEnt.Key, Boolean.Parse(motionEnt.Value), item, isExecuteUpdateItemVisible)
                Case Motion.ForeColor
                    ChangeForeColor(motionEnt.Key, motionEnt.Value, item)
            End Select
        Next

        ' The flag starts True, so relayout runs even when no Visible motion happened. Only a
        ' Visible motion on a Column= key clears it.
        If (isExecuteUpdateItemVisible) Then
            Me._targetGrid.UpdateItemVisible()
        End If

    End Sub

    ''' <summary>
    ''' 指定されたキーの項目の表示を変更する
    ''' </summary>
    ''' <param name="key">表示を変更する項目のキー</param>
    ''' <param name="visible">新しい表示/非表示の状態</param>
    ''' <param name="item">条件となる表示項目</param>
    ''' <param name="isExecuteUpdateItemVisible">項目の再レイアウトを行うかどうかの設定を示す値</param>
    Private Sub ChangeItemVisible(ByVal key As String, ByVal visible As Boolean, ByVal item As IndicationItem, ByRef isExecuteUpdateItemVisible As Boolean)

        ' The ByRef flag can only go from True to False here, so one column visibility motion
        ' stops the relayout for the whole Animate call.
        Dim isChangeHiddenColumns As Boolean = key.StartsWith("Column=", StringComparison.InvariantCultureIgnoreCase)

        ' 列の表示状態を変更する場合は、再レイアウトを行わない
        isExecuteUpdateItemVisible = isExecuteUpdateItemVisible And Not isChangeHiddenColumns

        For Each item1 As IndicationItem In GetCellItems(key, item)
            ' An item of type User or Engineer ends the loop with an exception. Items handled
            ' before it keep their new state.
            If (item1.VisibleType = VisibleType.User _
                OrElse item1.VisibleType = VisibleType.Engineer) Then
                ' 項目の表示を直接変更できるのは、表示タイプが Normal か AllwaysHidden の項目のみ
                Throw New InvalidOperationException("表示を変更できるのは表示種別が Normal か AllwaysHidden の項目のみです。")
            End If
            Dim oldVisibleType As VisibleType = item1.VisibleType
            item1.VisibleType = If(visible, VisibleType.Normal, VisibleType.AllwaysHidden)

            ' 列の表示状態が変わった場合、
            ' 再度、オンライン/オフライン保存時にグリッドに使用する項目を再選択する必要があるため、
            ' 状態を保存しておく
            If (isChangeHiddenColumns AndAlso item1.VisibleType <> oldVisibleType) Then
                item1.SetUpdateItem(UpdateItemType.ChangeHiddenColumn, "")
            End If
        Next
    End Sub

    ''' <summary>
    ''' 指定されたキーの項目の文字色を変更する
    ''' </summary>
    ''' <param name="key">文字色を変更する項目のキー</param>
    ''' <param name="newColor">新しい文字色（ 16 進数表記の色番号）</param>
    ''' <param name="item">条件となる表示項目</param>
    Private Sub ChangeForeColor(ByVal key As String, ByVal newColor As String, ByVal item As IndicationItem)
        For Each item1 As IndicationItem In GetCellItems(key, item)
            item1.FontColor = newColor
            item1.SetUpdateItem(UpdateItemType.ForeColor, "")
        Next
    End Sub

    ''' <summary>
    ''' 指定されたキーの項目の表示文字列を変更する
    ''' </summary>
    ''' <param name="key">表示文字列を変更する項目のキー</param>
    ''' <param name="newText">新しい表示文字列</param>
    ''' <param name="item">条件となる表示項目</param>
    Private Sub ChangeText(ByVal key As String, ByVal newText As String, ByVal item As IndicationItem)
        For Each item1 As IndicationItem In GetCellItems(key, item)
            ' The new text is not written to the cell here. It is handed over only as the Value
            ' update on the item.
            item1.SetUpdateItem(UpdateItemType.Value, newText)
        Next
    End Sub

    Private Function GetCellItems(ByVal key As String, ByVal item As IndicationItem) As IEnumerable(Of IndicationItem)

        Dim values As IEnumerable(Of IndicationItem) = Enumerable.Empty(Of IndicationItem)()

        ' Range keys use inclusive bounds after the colon: "Row=2:4" splits into "2" and "4" and
        ' selects rows 2, 3 and 4. Both bounds are required, and a bound that is not a number
        ' makes Integer.Parse throw. Prefix matching ignores case. Any key not in one of these
        ' three forms is matched as an item key.
        If (key.StartsWith("Row=", StringComparison.InvariantCultureIgnoreCase)) Then
            Dim rowIndexes As String() = key.Split("="c)(1).Split(":"c)
            values = ExtractRowMatchItems(Integer.Parse(rowIndexes(0), CultureInfo.InvariantCulture), Integer.Parse(rowIndexes(1), CultureInfo.InvariantCulture))
        ElseIf (key.Equals("CurrentRow", StringComparison.InvariantCultureIgnoreCase)) Then
            values = ExtractRowMatchItems(item.RowIndex, item.RowIndex)
        ElseIf (key.StartsWith("Column=", StringComparison.InvariantCultureIgnoreCase)) Then
            Dim columnIndexes As String() = key.Split("="c)(1).Split(":"c)
            values = ExtractColumnMatchItems(Integer.Parse(columnIndexes(0), CultureInfo.InvariantCulture), Integer.Parse(columnIndexes(1), CultureInfo.InvariantCulture))
        Else
            values = ExtractKeyMatchItems(key)
        End If

        Return values
    End Function

    ''' <summary>
    ''' 指定されたキーに該当する <see cref="IndicationItem" /> が、シート内に存在する場合、
    ''' その項目を含む
    ''' IEnumerable オブジェクトを返します。
    ''' </summary>
    ''' <param name="key">検索するキー</param>
    Private Function ExtractKeyMatchItems(ByVal key As String) As IEnumerable(Of Entity.IndicationItem)

        ' Scans column by column and returns only the first item whose Key matches, as a
        ' one-element array. If nothing matches, the result is an empty sequence.
        For column As Integer = 0 To _targetGrid.BaseSheets.MaxColumns - 1
            For row As Integer = 0 To _targetGrid.BaseSheets.MaxRows - 1
                Dim item As IndicationItem = TryCast(_targetGrid.BaseSheets.Item(column, row).Tag, IndicationItem)
                If (item IsNot Nothing AndAlso item.Key = key) Then
                    Return {item}
                End If
            Next
        Next

        Return Enumerable.Empty(Of Entity.IndicationItem)()

    End Function

    Public Sub SetTargetGrid(ByVal targetGrid As GridSheets) Implements IGridAnimator.SetTargetGrid
        Me._targetGrid = targetGrid
    End Sub

    ''' <summary>
    ''' Lazy iterator: the Tags are read only when the caller enumerates. Each row is represented
    ''' only by the item in its last column, so a row whose last cell holds no IndicationItem is
    ''' skipped. If the first row is past the last row, nothing is yielded.
    ''' </summary>
    Private Iterator Function ExtractRowMatchItems(ByVal firstRow As Integer, ByVal lastRow As Integer) As IEnumerable(Of IndicationItem)
        For index As Integer = firstRow To lastRow
            Dim item As IndicationItem = TryCast(Me._targetGrid.BaseSheets.Item(Me._targetGrid.BaseSheets.MaxColumns - 1, index).Tag, IndicationItem)
            If (item Is Nothing) Then
                Continue For
            End If
            Yield item
        Next
    End Function

    Private Iterator Function ExtractColumnMatchItems(ByVal firstColumn As Integer, ByVal lastColumn As Integer) As IEnumerable(Of IndicationItem)
        For index As Integer = firstColumn To lastColumn
            ' Each column is represented by the item in its first row.
            Dim item As IndicationItem = TryCast(Me._targetGrid.BaseSheets.Item(index, 0).Tag, IndicationItem)
            If (item Is Nothing) Then
                Continue For
            End If
            Yield item
        Next
    End Function

End Class
End Namespace
