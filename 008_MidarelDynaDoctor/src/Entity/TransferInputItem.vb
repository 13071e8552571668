' Holds the XML-mapped transfer input configuration: item lists per unit type, language pairs and
' triggers, plus lookups over them.
Imports Midarel.Entity

Namespace Entity
	Public Class TransferInputItem
		Public Property Key As String
		Public Property Name As String

		<Xml.Serialization.XmlArrayItem("Editor", GetType(TransferEditor))>
		Public ReadOnly Property Editors As New List(Of TransferEditor)
	End Class

	Public Class TransferInputSetting

		<Xml.Serialization.XmlArrayItem("Item", GetType(TransferInputItem))>
		Public ReadOnly Property Outdoors As New List(Of TransferInputItem)

		<Xml.Serialization.XmlArrayItem("Item", GetType(TransferInputItem))>
		Public ReadOnly Property Indoors As New List(Of TransferInputItem)

		<Xml.Serialization.XmlArrayItem("Item", GetType(TransferInputItem))>
		Public ReadOnly Property Others As New List(Of TransferInputItem)

		<Xml.Serialization.XmlArrayItem("Language", GetType(KeyValueEntity))>
		Public ReadOnly Property Languages As New KeyValueCollection

		<Xml.Serialization.XmlArrayItem("Trigger", GetType(InputTrigger))>
		Public ReadOnly Property Triggers As New List(Of InputTrigger)

		Public Function GetSource(unitType As TransferUnitType) As List(Of TransferInputItem)
			Select Case unitType
				Case TransferUnitType.Outdoor
					Return Me.Outdoors
				Case TransferUnitType.Indoor
					Return Me.Indoors
				Case Else
					' Only Outdoor and Indoor map to a list. Others is never returned here, and
					' any other unit type throws.
					Throw New ArgumentException($"対応しない機器の種別 {unitType} が指定されました。")
			End Select
		End Function

		Public Function GetTrigger(key As String, value As Object) As InputTrigger
			Dim candidates = Me.Triggers.Where(Function(t) t.Key = key)
			' An exact value match wins; otherwise a trigger of that key whose Value is Nothing is
			' the fallback. For example, with triggers for key "A" valued 1 and Nothing, value 1
			' returns the first, value 2 returns the second, and an unknown key returns Nothing.
			Dim trigger = candidates.FirstOrDefault(Function(t) Equals(t.Value, value))
			Return If(trigger, candidates.FirstOrDefault(Function(t) t.Value Is Nothing))
		End Function

		Public Function GetTriggerKey(oneOfTarget As String) As String
			' Pairs every trigger with each of its actions, then takes, in list order, the first
			' trigger that has an action whose Target equals the argument.
			Return Me.Triggers.SelectMany(Function(trigger) trigger.Actions, Function(trigger, action) New With {trigger, action}) _
			.Where(Function(e) e.action.Target = oneOfTarget) _
			.Select(Function(a) a.trigger) _
			.FirstOrDefault _
			.GetOrElse(Function(t) t.Key, Nothing)
		End Function
	End Class
End Namespace
