' Declares delegates for writing grid values and an animator contract that shows indication item
' values on a grid sheet.
Namespace Sheets
    Public Delegate Sub SetValueInvoker(columnIndex As Integer, rowIndex As Integer, value As Object)
    ''' <summary>
    ''' Takes a single column index with an array of values.
    ''' </summary>
    Public Delegate Sub SetValueRangeInvoker(columnIndex As Integer, values() As Object)
    '''<summary>指示値アニメーターを表します。</summary>
    Public Interface IGridAnimator
        Sub Animate(item As Entity.IndicationItem, value As String)
        Sub SetTargetGrid(targetGrid As GridSheets)
    End Interface
End Namespace
