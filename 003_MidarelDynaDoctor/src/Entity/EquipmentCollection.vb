Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 機器定義の一覧（equipmentファイルのルート）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class EquipmentCollection

        Private ReadOnly _equipment As New List(Of AbstractEquipment)

        ''' <summary>
        ''' Read-only: XmlSerializer fills the list through the getter. Each entry is written under
        ''' the name of its class.
        ''' </summary>
        <XmlArrayItem(GetType(ConnectableEquipmentEntity)),
         XmlArrayItem(GetType(EquipmentEntity)),
         XmlArrayItem(GetType(PreparationEquipmentEntity))>
        Public ReadOnly Property Equipment As List(Of AbstractEquipment)
            Get
                Return _equipment
            End Get
        End Property

        ''' <summary>
        ''' 分類と番号に該当する機器を取得します。該当しない場合は Nothing を返します。
        ''' </summary>
        Public Function GetEquipment(type As EquipmentType, no As Integer) As AbstractEquipment
            Return _equipment.FirstOrDefault(Function(x) x.Type = type AndAlso x.No = no)
        End Function

        ''' <summary>
        ''' 名称に該当する機器を取得します。該当しない場合は Nothing を返します。
        ''' </summary>
        Public Function GetEquipment(name As String) As AbstractEquipment
            Return _equipment.FirstOrDefault(Function(x) String.Equals(x.Name, name))
        End Function

        ''' <summary>
        ''' 分類に該当する機器を一覧の順で取得します。
        ''' </summary>
        Public Function GetEquipmentCollection(type As EquipmentType) As List(Of AbstractEquipment)
            Return _equipment.Where(Function(x) x.Type = type).ToList()
        End Function

    End Class
End Namespace
