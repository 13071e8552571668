' Fills a workbook file with report values. Each identifier names a check-sheet setting read from
' CheckItemPath, and every item in that setting becomes a text cell, plus an optional picture, on
' the setting's sheet. Generate loads the file, writes all the cells and saves back to the same
' path.
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Entity.Report

Namespace Manager.Report
	Public Class SheetGenerator
		Private _reportManager As ReportFileManager
		Private _checkItemPath As String
		Public Property CheckItemPath As String
			Get
				Return _checkItemPath
			End Get
			Set(value As String)
				_checkItemPath = value
			End Set
		End Property
		Private _identifiers As List(Of String)
		Public ReadOnly Property Identifiers As List(Of String)
			Get
				Return _identifiers
			End Get
		End Property
		Public Sub New(manager As ReportFileManager)
			_reportManager = manager
			_identifiers = New List(Of String)
		End Sub
		Public Sub Generate(path As String, data As PrintData)
			Load(path)
			SetData(data)
			Save(path)
		End Sub

		Private Sub Load(path As String)
			_reportManager.Load(path)
		End Sub
		Private Sub Save(path As String)
			_reportManager.Save(path)
		End Sub

		Private Function GetSetting(identifier As String) As CheckSheetEntity
			' The collection is read once per instance on first use, so CheckItemPath must be set
			' before the first Generate.
			Static collection As CheckSheetCollection = Nothing
			If collection Is Nothing Then
				Dim manager As New CheckSheetManager()
				collection = manager.Read(CheckItemPath)
			End If
			Return collection.GetEntity(identifier)
		End Function

		Private Sub SetData(data As PrintData)
			For Each identifier As String In Identifiers
				Dim setting As CheckSheetEntity = GetSetting(identifier)
				For Each item As CheckItemEntity In setting.Items
					SetCellData(data, setting.Name, item)
				Next
			Next
		End Sub
		Private Sub SetCellData(data As PrintData, sheet As String, item As CheckItemEntity)
			' The destination column and row are stored as text and must parse as integers.
			Dim col As Integer = Integer.Parse(item.DestinationPosition.Column)
			Dim row As Integer = Integer.Parse(item.DestinationPosition.Row)
			' Text is written for every item, even when GetData returns an empty string.
			_reportManager.SetText(sheet, col, row, data.GetData(item))
			If item.Image.Use Then
				Dim image As Image = data.GetImage(item)
				If image IsNot Nothing Then
					_reportManager.SetPicture(sheet, col, row, image, item.Image.Zoom)
				End If
			End If
		End Sub
	End Class
End Namespace
