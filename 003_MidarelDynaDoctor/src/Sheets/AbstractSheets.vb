' Base class for sheet wrappers that each hold one BaseSheet grid and give derived sheets shared
' helpers: running calls on the grid's own thread, and merging runs of equal adjacent cells down a
' column, across a row, or down a row-header column. Derived classes override SetValue to fill the
' grid and call the protected helpers from there.
Namespace Sheets
Public MustInherit Class AbstractSheets

    Public Sub New(ByVal baseSheets As UI.Forms.Control.BaseSheet)
        _BaseSheets = baseSheets
    End Sub

    Private _baseSheets As UI.Forms.Control.BaseSheet
    Public ReadOnly Property BaseSheets() As UI.Forms.Control.BaseSheet
        Get
            Return _baseSheets
        End Get
    End Property

    ''' <summary>
    ''' シートに値を設定する
    ''' </summary>
    Public Overridable Sub SetValue()

    End Sub

    ''' <summary>
    ''' 列の値を設定する
    ''' </summary>
    ''' <param name="columnIndex">列番号</param>
    ''' <param name="values">値</param>
    Protected Sub SetColumnBlock(ByVal columnIndex As Integer, ByVal values As Object())

        ' When called from another thread, the method calls itself again through Invoke on the
        ' grid's thread and returns, so the column write below runs only on that thread.
        If BaseSheets.InvokeRequired Then
            BaseSheets.Invoke(New SetValueRangeInvoker(AddressOf SetColumnBlock), columnIndex, values)
            Exit Sub
        End If
        BaseSheets.Columns(columnIndex).ValueBlock = values

    End Sub

    ''' <summary>
    ''' Runs the delegate on the grid's thread. Invoke waits for it to finish, so either way the
    ''' caller sees its effects when this returns.
    ''' </summary>
    Protected Sub InvokeMethod(ByVal method As MethodInvoker)
        If BaseSheets.InvokeRequired Then
            BaseSheets.Invoke(method)
            Exit Sub
        End If
        method()
    End Sub

    Protected Sub MergeRowHeader(ByVal columnIndex As Integer)

        Dim startIndex As Integer = 0
        Dim endIndex As Integer = 0

        ' A run of equal captions is tracked by startIndex and endIndex. It is merged when a
        ' different caption ends it, or after the loop if it reaches the last row. With 0 or 1
        ' rows the loop does not run and nothing is merged.
        For index As Integer = 0 To BaseSheets.MaxRows - 2
            ' 比較対象列のセルの値と、その次の行の値が一致する場合
            If (String.Equals(BaseSheets.RowHeaders(columnIndex, index).Caption, BaseSheets.RowHeaders(columnIndex, index + 1).Caption)) Then
                endIndex = index + 1
            Else
                ' 結合するセルの範囲を結合する。
                If startIndex <> endIndex Then
                    BaseSheets.RowHeaders.Merge(New GrapeCity.Win.ElTabelleSheet.Range(columnIndex, startIndex, columnIndex, endIndex))
                End If
                startIndex = index + 1
                endIndex = startIndex
            End If
        Next

        ' 最後のレコードが比較レコードと一致する場合
        If startIndex <> endIndex Then
            BaseSheets.RowHeaders.Merge(New GrapeCity.Win.ElTabelleSheet.Range(columnIndex, startIndex, columnIndex, endIndex))
        End If

    End Sub

    ''' <summary>
    ''' 指定された列のセルを結合する
    ''' </summary>
    ''' <param name="columnIndex">列番号</param>
    Protected Sub MergeCellVertical(ByVal columnIndex As Integer)

        Dim startIndex As Integer = 0
        Dim endIndex As Integer = 0

        ' Example with texts A,A,B,B,B,C in rows 0 to 5: row 1 extends the run to rows 0-1, row 2
        ' differs so rows 0-1 merge, rows 2-4 merge when C appears, and C stays alone.
        ' String.Equals counts two Nothing or two empty texts as equal, so blank neighbours merge
        ' too.
        For index As Integer = 0 To BaseSheets.MaxRows - 2
            ' 比較対象列のセルの値と、その次の行の値が一致する場合
            If (String.Equals(BaseSheets.Item(columnIndex, index).Text, BaseSheets.Item(columnIndex, index + 1).Text)) Then
                endIndex = index + 1
            Else
                ' 結合するセルの範囲を結合する。
                If startIndex <> endIndex Then
                    BaseSheets.Merge(New GrapeCity.Win.ElTabelleSheet.Range(columnIndex, startIndex, columnIndex, endIndex))
                End If
                startIndex = index + 1
                endIndex = startIndex
            End If
        Next

        ' 最後のレコードが比較レコードと一致する場合
        If startIndex <> endIndex Then
            BaseSheets.Merge(New GrapeCity.Win.ElTabelleSheet.Range(columnIndex, startIndex, columnIndex, endIndex))
        End If

    End Sub

    ''' <summary>
    ''' 指定された行のセルを結合する
    ''' </summary>
    ''' <param name="rowIndex">行番号</param>
    Protected Sub MergeCellHorizontal(ByVal rowIndex As Integer)

        Dim startIndex As Integer = 0
        Dim endIndex As Integer = 0

        ' Same run logic as MergeCellVertical, but walking the columns of one row. Range takes the
        ' column before the row, so the start and end indexes go in the column slots here.
        For index As Integer = 0 To BaseSheets.MaxColumns - 2
            ' 比較対象列のセルの値と、その右隣の列の値が一致する場合
            If (String.Equals(BaseSheets.Item(index, rowIndex).Text, BaseSheets.Item(index + 1, rowIndex).Text)) Then
                endIndex = index + 1
            Else
                ' 結合するセルの範囲を結合する。
                If startIndex <> endIndex Then
                    BaseSheets.Merge(New GrapeCity.Win.ElTabelleSheet.Range(startIndex, rowIndex, endIndex, rowIndex))
                End If
                startIndex = index + 1
                endIndex = startIndex
            End If
        Next

        ' 最後のレコードが比較レコードと一致する場合
        If startIndex <> endIndex Then
            BaseSheets.Merge(New GrapeCity.Win.ElTabelleSheet.Range(startIndex, rowIndex, endIndex, rowIndex))
        End If

    End Sub

End Class
End Namespace
