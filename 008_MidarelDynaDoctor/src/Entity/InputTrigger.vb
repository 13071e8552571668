' Pairs a key and value with an ordered action list serialized as Action elements.
Imports System.Xml.Serialization

Namespace Entity
Public Class InputTrigger
    Public Property Key As String
    Public Property Value As Object
    <XmlArrayItem("Action", GetType(TriggerAction))>
    Public ReadOnly Property Actions As New List(Of TriggerAction)
End Class
End Namespace
