' Lists history entries in a sheet, newest update first, with each row keeping its HistoryEntity
' in Tag. Remove deletes the selected rows from both the sheet and HistoryCollection, and Compare
' orders the selected ranges by top row so that Remove can work top-down.
Imports GrapeCity.Win.ElTabelleSheet
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace Sheets
    Public Class HistorySheets
        Inherits AbstractSheets
        Implements System.Collections.IComparer

        Enum Columns
            FileName
            SystemName
            Created
            Updated
        End Enum

        Private _historyCollection As HistoryCollection

        Public ReadOnly Property HistoryCollection As HistoryCollection
            Get
                Return _historyCollection
            End Get
        End Property

        Public Sub New(ByVal baseSheets As BaseSheet, historyCollection As HistoryCollection)
            MyBase.New(baseSheets)
            _historyCollection = historyCollection
        End Sub

        Public Sub Remove()
            Try
                BaseSheets.BeginUpdate()
                Dim values As Range() = BaseSheets.GetSelectedRows()
                ' Ranges are sorted by top row because each removal shifts later rows up one. The
                ' variable count holds how many rows are gone, so i - count is the row's current
                ' index; for example, selected rows 2 to 3 and 5 are removed at indexes 2, 2, then
                ' 3.
                Array.Sort(values, Me)
                Dim count As Integer = 0
                For Each selectedRange As Range In values
                    For i As Integer = selectedRange.TopRow To selectedRange.BottomRow
                        Dim targetRow As Row = BaseSheets.Rows(i - count)
                        ' The entity is taken from Tag, not by index, because SetValue shows
                        ' the rows by date, not in the collection's order.
                        HistoryCollection.Remove(CType(targetRow.Tag, HistoryEntity))
                        BaseSheets.RemoveRow(targetRow.Index, 1, False)
                        count = count + 1
                    Next
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Overrides Sub SetValue()
            Try
                BaseSheets.BeginUpdate()
                BaseSheets.MaxRows = HistoryCollection.Count
                ' Newest update is shown first; rows are ordered by date, not by the displayed text.
                ' Equal dates keep the collection's order.
                Dim items = HistoryCollection.OrderByDescending(Function(entity) entity.Updated).ToList()
                For i As Integer = 0 To BaseSheets.MaxRows - 1
                    Dim item = items(i)
                    ' ToLongDateString drops the time, so two rows can show the same date yet
                    ' still differ in order.
                    BaseSheets.Rows(i).ValueBlock = {item.FileName, item.SystemType.ToString(), item.Created.ToLongDateString(), item.Updated.ToLongDateString()}
                    ' Remove depends on this Tag to find the entity to drop.
                    BaseSheets.Rows(i).Tag = item
                Next
                BaseSheets.AutofitColumnWidth()
                BaseSheets.AutofitRowHeight()
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            ' Orders ascending by TopRow, and ranges sharing a top row compare equal.
            Return CType(x, Range).TopRow - CType(y, Range).TopRow
        End Function
    End Class
End Namespace
