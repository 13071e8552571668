' Builds the status values shown for a report project from recorded data. The constructor runs the
' whole sequence once. It loads the connected equipment's indication and translation files. It
' keeps the BaseData indication items, loads the oldest recorded frame into the analyzer's drawing
' buffer, and decodes each item into the shared UnitStatusEntity. The outdoor and indoor counts
' are read back from that same entity.
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports VALRIVIA.Framework.Util

''' <summary>
''' ReportProject 表示プレゼンター
''' </summary>
Public Class ReportProjectPresenter

	Dim _parameter As Parameter
	Dim _recorder As RecordController
	Dim _indicationCollection As IndicationCollection
	Dim _analyzer As IProtocolAnalyzer
	Dim _statusMap As IndicationMultiMap
	Dim _unitStatus As UnitStatusEntity


	''' <summary>
	''' コンストラクタ
	''' </summary>
	Public Sub New(parameter As Parameter, recorder As RecordController, analyzer As IProtocolAnalyzer, unitStatus As UnitStatusEntity)
		_parameter = parameter
		_recorder = recorder
		_analyzer = analyzer
		_unitStatus = unitStatus
		' Initialize needs the parameter, recorder and analyzer fields, so it has to run after
		' they are assigned.
		Initialize()
	End Sub

	Public Function GetOutdoorCount() As Integer
		Return _unitStatus.OutdoorCount
	End Function


	Public Function GetIndoorCount() As Integer
		Return _unitStatus.IndoorCount
	End Function


	''' <summary>
	''' Initializeメソッド
	''' </summary>
	Private Sub Initialize()

		'表示する項目を取得してくる
		LoadIntication()
		' The translation table is attached to the analyzer here, before any Analyze call in
		' SetStatusValue.
		LoadTranslateTable()

		'ステータス表示に必要な項目を取得する
		SetStatusItem()

		' The buffer is emptied first so that only the oldest view-buffer frame is present when
		' the status values are decoded.
		_analyzer.DrawingBuffer.Clear()
		_analyzer.DrawingBuffer.Accumulate(_recorder.ViewBuffer.MostOld, True)

		'最初に値を表示
		SetStatusValue()

	End Sub
	''' <summary>
	''' 表示項目を取得してくる関数
	''' </summary>
	Private Sub LoadIntication()
		Dim connectedEquipment = _parameter.GetConnectedEquipment()
		' 表示項目ファイル
		Dim indFile = LocalizeUtil.ConvertToLocalizePath(
			System.IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), connectedEquipment.Indication))
		Dim indmngr As IndicationManager = New IndicationManager
		' Both file paths come from the app folder plus the equipment's relative name, then pass
		' through the localization path conversion.
		_indicationCollection = indmngr.Read(indFile, True)
	End Sub

	Private Sub LoadTranslateTable()
		Dim connectedEquipment = _parameter.GetConnectedEquipment()
		' 変換テーブルファイル
		Dim trfile = LocalizeUtil.ConvertToLocalizePath(System.IO.Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), connectedEquipment.Translate))
		Dim trmngr As KeyValueManager = New KeyValueManager()
		trmngr.Load(trfile)
		_analyzer.KeyValueManager = trmngr
	End Sub

	''' <summary>
	''' Statusに必要な項目をとってくる関数
	''' </summary>
	Private Sub SetStatusItem()
		' A fresh map is built on each call, so items from an earlier load do not remain.
		_statusMap = New IndicationMultiMap()

		For Each item As IndicationItem In _
			_indicationCollection.GetIndicationCollection(IndicationGroup.BaseData, "BaseData")
			' The map can hold several items under one name, and SetStatusValue writes every one
			' of them.
			_statusMap.Add(item.Name, item)
		Next

	End Sub

	''' <summary>
	''' 最新の値を取得してくる関数
	''' </summary>
	Protected Sub SetStatusValue()
		For Each key In _statusMap.Keys
			For Each oitem As Object In _statusMap(key)
				Dim item As IndicationItem = DirectCast(oitem, IndicationItem)
				' Routing depends on the case-insensitive start of Title, and the checks run in
				' this order; any other title goes to SetValue.
				If item.Title.ToLower.StartsWith("outdoor") Then
					' Order is 1-based, so an item with Order 1 writes unit index 0. Only the
					' first element of the Analyze result is stored.
					_unitStatus.SetOutdoorValue(item.Order - 1, item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
				ElseIf item.Title.ToLower.StartsWith("indoor") Then
					_unitStatus.SetIndoorValue(item.Order - 1, item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
				ElseIf item.Title.ToLower.StartsWith("refrigerant") Then
					_unitStatus.SetRefrigerantValues(item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
				Else
					_unitStatus.SetValue(item.Name, _analyzer.Analyze(item.Address, item.Type, item.SubParameter)(0))
				End If
			Next oitem
		Next key
	End Sub

End Class
