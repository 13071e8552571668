' Shows indication data in a grid sheet and writes its visible contents to CSV. SetItem empties
' the rows before the base class binds the new source. AppendData passes this object, whose
' GetAllData yields a header line of visible column captions and then one line per visible row,
' each led by its row header caption.
Imports GrapeCity.Win.ElTabelleSheet

Imports Midarel.DynaDoctor.UI.Forms.Control

Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Documents

Namespace Sheets

	''' <summary>
	''' 製品出荷検査画面を表示する機能を実現します。
	''' </summary>
	Public Class ProductViewer
		Inherits GridSheets
		Implements IEepromDataSource

		''' <summary>
		''' 新しいインスタンスを初期化します。
		''' </summary>
		''' <param name="baseSheets">ベースシートを指定します。</param>
		''' <param name="analyzer">プロトコルアナライザを指定します。</param>
		''' <param name="animator">アニメーション制御を指定します。</param>
		Public Sub New(baseSheets As BaseSheet, analyzer As IProtocolAnalyzer, Optional animator As IGridAnimator = Nothing)
			MyBase.New(baseSheets, analyzer, animator)
		End Sub

		''' <summary>
		''' インジケーション情報の内容を設定します。
		''' </summary>
		''' <param name="source">取得元を指定します。</param>
		Public Overrides Sub SetItem(source As IndicationCollection)
			' Emptying the sheet first means each call starts from zero rows rather than from the
			' previous source's rows.
			Me.BaseSheets.MaxRows = 0
			MyBase.SetItem(source)
		End Sub

		''' <summary>
		''' データを追記する処理を実行します。
		''' </summary>
		Public Sub AppendData(filePath As String, title As String)

			' Csv出力。
			Dim path = LocalizeUtil.GetLocalizedPath("Csv")
			Dim csv As New Documents.CsvFile(path)
			csv.Append(filePath, title, Me)

		End Sub

		''' <summary>
		''' すべての行列の内容を取得します。
		''' </summary>
		''' <returns>すべての行列の内容を返します。</returns>
		Public Iterator Function GetAllData() As IEnumerable(Of IEnumerable(Of String)) Implements IEepromDataSource.GetAllData

			Dim header As New List(Of String)
			' The blank first cell sits above the row header captions that lead each data line, so
			' header captions align with cell columns.
			header.Add(" ")

			'' ヘッダーを作る
			Dim columns = (From i In Enumerable.Range(0, Me.BaseSheets.MaxColumns)
								Select New With
								{
									.i = i,
									.c = Me.BaseSheets.Columns(i)
								}) _
						  .Where(Function(p) Not p.c.Hidden) _
						  .Select(Function(p) p.c) _
						  .ToArray()

			' The same filtered column array drives both the header and every row, so all lines
			' have equal length.
			Dim headerValues = columns.Select(Function(c) Me.BaseSheets.ColumnHeaders(c.Index).Caption)
			header.AddRange(headerValues)
			Yield header

			' 行。
			For row = 0 To Me.BaseSheets.MaxRows - 1
				' Hidden rows are skipped, so fewer lines than MaxRows may come out.
				If Me.BaseSheets.Rows(row).Hidden Then
					Continue For
				End If
				Dim list As New List(Of String)
				list.Add(Me.BaseSheets.RowHeaders(row).Caption)

				' 列
				For Each column In columns
					list.Add(Me.BaseSheets.GetText(column.Index, row))
				Next

				Yield list
			Next

		End Function


	End Class

End Namespace
