' Groups outdoor capacities that share settings: compatibility numbers, endian, phase system, fan
' count, extensions, display and table. Property initializers supply the defaults, so they apply
' whenever the XML leaves those elements out. The collection keeps the groups in order.
Imports System.Xml.Serialization

Namespace Entity
Public Class OutdoorCapacityGroup
    <XmlAttribute()>
    Public Property No As Integer
    ''' <summary>
    ''' Serialized as a Compatibility element that holds one No child per integer.
    ''' </summary>
    <XmlArray("Compatibility")>
    <XmlArrayItem("No", GetType(Int32))>
    Public ReadOnly Property CompatibilityNo As New List(Of Integer)
    ''' <summary>
    ''' Big endian, 3 phases and 2 fans remain in place unless the XML overrides them.
    ''' </summary>
    Public Property Endian As Controller.Endian = Controller.Endian.Big
    Public Property PhaseSystem As Integer = 3
    Public Property FanCount As Integer = 2
    Public Property Extensions As CapacityExtension = CapacityExtension.None
    Public Property Display As String = ""
    Public Property Table As String = ""
    <XmlArrayItem(ElementName:="Capacity")>
    Public ReadOnly Property Capacities As New OutdoorCapacityCollection
End Class

Public Class OutdoorCapacityGroupCollection
    Inherits List(Of OutdoorCapacityGroup)


    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(capacity As Integer)
        MyBase.New(capacity)
    End Sub

    Public Sub New(collection As IEnumerable(Of OutdoorCapacityGroup))
        MyBase.New(collection)
    End Sub

End Class
End Namespace
