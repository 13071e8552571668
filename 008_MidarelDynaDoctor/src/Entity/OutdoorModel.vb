' An outdoor model is identified by its system type and owns its capacity groups, which are
' serialized as Group elements. The collection keeps these models in order.
Imports System.Xml.Serialization
Imports VALRIVIA.Framework.Collections

Namespace Entity
Public Class OutdoorModel
    Public Property SystemType As Integer
    <XmlArrayItem(ElementName:="Group")>
    Public ReadOnly Property Groups As New OutdoorCapacityGroupCollection()
End Class

''' <summary>
''' XmlInclude registers OutdoorModel with the serializer for this collection type.
''' </summary>
<XmlInclude(GetType(OutdoorModel))>
Public Class OutdoorModelCollection
    Inherits GenericCollection(Of OutdoorModel)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(capacity As Integer)
        MyBase.New(capacity)
    End Sub

    Public Sub New(collection As IEnumerable(Of OutdoorModel))
        MyBase.New(collection)
    End Sub
End Class
End Namespace
