' Extends the framework sheet with nestable update suspension, bounds-checked activation, typed
' value access, header-driven column sizing and one typed event per cell notification kind.
' BeginUpdate and EndUpdate share a lock counter so only the outermost pair switches redraw and
' auto-calculation. OnCellNotify takes each base notification and routes it through an overridable
' On method to the matching public event. AutofitMergedColumnWidth measures merged column-header
' captions with one shared off-screen Graphics and widens the columns they span.
Imports GrapeCity.Win.ElTabelleSheet
Imports GrapeCity.Win.ElTabelleSheet.Editors
Imports System.Reflection
Imports System.Linq
Imports System.Drawing

Namespace UI.Forms.Control

	<System.ComponentModel.LicenseProvider(GetType(System.ComponentModel.LicenseProvider))> _
	Public Class BaseSheet
		Inherits VALRIVIA.Framework.UI.Forms.Control.BasicSheet

		''' <summary>
		''' Padding added on each side of a measured caption, so a measured text width grows by 12.
		''' </summary>
		Private Const HeaderSpaceWidth As Integer = 6

		''' <summary>
		''' Depth of nested BeginUpdate calls; zero means the sheet draws and calculates normally.
		''' </summary>
		Private _lockCount As Integer

		Public Sub New()
			_lockCount = 0
		End Sub

		Public Event CellCheckedChanged(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellDropClose(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellDropOpen(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellEditStatusChanged(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellHistoryChanging(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellInvalidInput(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellInvalidRange(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellNotifyClick(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellPopUpClose(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellPopUpOpen(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellSelectedIndexChanged(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellSpinDown(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellSpinUp(ByVal sender As Object, ByVal e As CellNotifyEventArgs)
		Public Event CellTextChanged(ByVal sender As Object, ByVal e As CellNotifyEventArgs)

		Private Sub SettingSheet_CellNotify(ByVal sender As Object, ByVal e As CellNotifyEventArgs) Handles MyBase.CellNotify
			' Do Nothing.
		End Sub

		''' <summary>
		''' Disable AutoCalculate and Redraw.
		''' </summary>
		Public Sub BeginUpdate()
			' Only the outermost call switches redraw and calculation off; inner calls just count.
			' E.g. two BeginUpdate calls give a count of 2, and the sheet stays frozen until the
			' second EndUpdate.
			If _lockCount = 0 Then
				Redraw = False
				AutoCalculate = False
			End If

			_lockCount += 1
		End Sub

		''' <summary>
		''' Enable AutoCalculate and Redraw.
		''' </summary>
		Public Sub EndUpdate()
			' An EndUpdate at count zero is ignored, so the counter never goes negative.
			If _lockCount <> 0 Then
				_lockCount -= 1
				If _lockCount = 0 Then
					' Runs the base scroll handling with no event arguments before drawing is
					' switched back on.
					OnScroll(Me, Nothing)
					Redraw = True
					AutoCalculate = True
				End If
			End If
		End Sub

		Public Function CloneEditor(ByVal column As Column) As GridEditor
			' Looks up a non-public instance Clone on the editor's runtime type; when none is
			' found the public Clone is used instead.
			Dim methodInfo As MethodInfo = column.Editor.[GetType]().GetMethod("Clone", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
			Dim editor As GridEditor
			If methodInfo Is Nothing Then
				editor = DirectCast(column.Editor.Clone(), GridEditor)
			Else
				editor = DirectCast(methodInfo.Invoke(column.Editor, Nothing), GridEditor)
			End If
			Return editor
		End Function

		Public Overloads Function SetActivePosition(ByVal column As Integer, ByVal row As Integer) As Boolean
			Return SetActivePosition(New Position(column, row))
		End Function

		Public Overloads Function SetActivePosition(ByVal position As Position) As Boolean
			' Positions past the last column or row, or any position on an empty sheet, return
			' False without touching ActivePosition.
			If Columns.Count = 0 OrElse Columns.Count - 1 < position.Column Then
				Return False
			End If

			If Rows.Count = 0 OrElse Rows.Count - 1 < position.Row Then
				Return False
			End If

			' Cells that cannot be activated are refused too, leaving the current active position
			' unchanged.
			If Not Me(position.Column, position.Row).CanActivate Then
				Return False
			End If

			ActivePosition = position
			Return True
		End Function

		Public Sub SetCaption(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal caption As String)
			Dim cell As Cell = Me(columnIndex, rowIndex)
			' Only check-box editors get a caption; cells with any other editor or none are left
			' alone.
			Dim editor As CheckBoxEditor = TryCast(cell.Editor, CheckBoxEditor)
			If editor IsNot Nothing Then
				editor.Text = caption
				' The edited editor is assigned back to the cell so the new text is applied to it.
				cell.Editor = editor
			End If
		End Sub

		Public Overloads Function GetValue(Of T)(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As T
			' Converts the untyped cell value to T; the position overload below delegates here.
			Return CType(MyBase.GetValue(columnIndex, rowIndex), T)
		End Function

		Public Overloads Function GetValue(Of T)(ByVal position As Position) As T
			Return GetValue(Of T)(position.Column, position.Row)
		End Function

		Public Function GetInnerHeight() As Integer
			' Adds the height of every column-header row and every data row to a base of 8.
			Dim result As Integer = 8
			For i As Integer = 0 To ColumnHeaders.MaxRows - 1
				result += ColumnHeaders.GetRow(i).Height
			Next i
			For j As Integer = 0 To MaxRows - 1
				result += Rows.Item(j).Height
			Next j
			Return result
		End Function

		Public Sub SetAllRowValue(ByVal column As Integer, ByVal value As Object)
			' Writes the same value into rows 0 through MaxRows - 1 of the given column.
			For i As Integer = 0 To MaxRows - 1
				SetValue(column, i, value)
			Next i
		End Sub

		Public Sub AutofitMergedColumnWidth()
			' Reads flags 1 and 4 of AutofitMode; when neither is set no width is changed.
			Dim isWidthAutoFit As Boolean = (CInt(AutofitMode) And 1) = 1
			Dim isStringWidthAutoFit As Boolean = (CInt(AutofitMode) And 4) = 4

			If Not isWidthAutoFit AndAlso Not isStringWidthAutoFit Then Return

			Dim mergedBlocks() As Range = ColumnHeaders.GetMergeBlocks()

			For col As Integer = 0 To Columns.Count - 1
				' Hidden columns are never widened; this also guarantees each block found below
				' holds at least one visible column, so the share divisor is never zero.
				If Columns(col).Hidden Then
					Continue For
				End If

				Dim targetCol As Integer = col
				' For each merged header block spanning this column, collects the width that block
				' asks of each of its visible columns.
				Dim widths() As Integer = (From range In mergedBlocks Where range.LeftColumn <= targetCol AndAlso targetCol <= range.RightColumn Select GetNecessaryWidth(range)).ToArray()

				For Each necessaryWidth As Integer In widths
					' Widths only grow: the column ends at the largest share among its blocks when
					' that exceeds its current width.
					If Columns(targetCol).Width < necessaryWidth Then
						Columns(targetCol).Width = necessaryWidth
					End If
				Next necessaryWidth
			Next col
		End Sub

		Protected Overrides Sub OnColumnWidthChanged(ByVal e As ResizedEventArgs)
			MyBase.OnColumnWidthChanged(e)
		End Sub

		Private Function GetNecessaryWidth(ByVal r As Range) As Integer
			' Splits the caption width evenly over the block's visible columns. E.g. a caption
			' measuring 100 pixels becomes 112 with padding; over three columns with one hidden,
			' VisibleCount is 2 and each column needs 56.
			Dim VisibleCount As Integer = (From int As Integer In Enumerable.Range(r.LeftColumn, r.ColumnCount) Where Not Columns(int).Hidden).Count()
			' The caption comes from the header cell at the block's top-left position.
			Dim header As Header = ColumnHeaders(r.Position.Column, r.Position.Row)
			Return Convert.ToInt32(GetTextWidth(header.Caption, header.Font) / VisibleCount)
		End Function

		Private Shared Function GetTextWidth(ByVal text As String, ByVal drawFont As Font) As Integer
			Return _textMeasureGraphics.MeasureString(text, drawFont).ToSize().Width + HeaderSpaceWidth * 2
		End Function

		''' <summary>
		''' One 1x1 bitmap Graphics shared by all instances, used only to measure strings without a
		''' visible surface.
		''' </summary>
		Private Shared _textMeasureGraphics As Drawing.Graphics = Drawing.Graphics.FromImage(New Bitmap(1, 1))

		Protected Overrides Sub OnCellNotify(ByVal e As CellNotifyEventArgs)
			MyBase.OnCellNotify(e)

			' Base handling runs first; then the notification name picks the single typed event to
			' raise, and names not listed raise none.
			Select Case e.Name
				Case CellNotifyEvents.NotifyClick
					OnCellNotifyClick(e)
				Case CellNotifyEvents.CheckedChanged
					OnCellCheckedChanged(e)
				Case CellNotifyEvents.DropClose
					OnCellDropClose(e)
				Case CellNotifyEvents.DropOpen
					OnCellDropOpen(e)
				Case CellNotifyEvents.EditStatusChanged
					OnCellEditStatusChanged(e)
				Case CellNotifyEvents.HistoryChanging
					OnCellHistoryChanging(e)
				Case CellNotifyEvents.InvalidInput
					OnCellInvalidInput(e)
				Case CellNotifyEvents.InvalidRange
					OnCellInvalidRange(e)
				Case CellNotifyEvents.PopUpClose
					OnCellPopUpClose(e)
				Case CellNotifyEvents.PopUpOpen
					OnCellPopUpOpen(e)
				Case CellNotifyEvents.SelectedIndexChanged
					OnCellSelectedIndexChanged(e)
				Case CellNotifyEvents.SpinDown
					OnCellSpinDown(e)
				Case CellNotifyEvents.SpinUp
					OnCellSpinUp(e)
				Case CellNotifyEvents.TextChanged
					OnCellTextChanged(e)
			End Select
		End Sub

		''' <summary>
		''' Each On method below is overridable so a derived sheet can act before, or instead of,
		''' raising its event.
		''' </summary>
		Protected Overridable Sub OnCellCheckedChanged(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellCheckedChanged(Me, e)
		End Sub

		Protected Overridable Sub OnCellDropClose(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellDropClose(Me, e)
		End Sub

		Protected Overridable Sub OnCellDropOpen(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellDropOpen(Me, e)
		End Sub

		Protected Overridable Sub OnCellEditStatusChanged(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellEditStatusChanged(Me, e)
		End Sub

		Protected Overridable Sub OnCellHistoryChanging(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellHistoryChanging(Me, e)
		End Sub

		Protected Overridable Sub OnCellInvalidInput(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellInvalidInput(Me, e)
		End Sub

		Protected Overridable Sub OnCellInvalidRange(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellInvalidRange(Me, e)
		End Sub

		Protected Overridable Sub OnCellNotifyClick(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellNotifyClick(Me, e)
		End Sub

		Protected Overridable Sub OnCellPopUpClose(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellPopUpClose(Me, e)
		End Sub

		Protected Overridable Sub OnCellPopUpOpen(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellPopUpOpen(Me, e)
		End Sub

		Protected Overridable Sub OnCellSelectedIndexChanged(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellSelectedIndexChanged(Me, e)
		End Sub

		Protected Overridable Sub OnCellSpinDown(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellSpinDown(Me, e)
		End Sub

		Protected Overridable Sub OnCellSpinUp(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellSpinUp(Me, e)
		End Sub

		Protected Overridable Sub OnCellTextChanged(ByVal e As CellNotifyEventArgs)
			RaiseEvent CellTextChanged(Me, e)
		End Sub
	End Class
End Namespace
