' Equipment definition whose only behaviour is Clone, which builds a new instance carrying No,
' Type, Enabled, Name, Attribute, Layout and ExpansionAttribute copied from this one.
Namespace Entity
    ''' <summary>
    ''' 機器定義クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class EquipmentEntity
        Inherits AbstractEquipment

        Sub New()
        End Sub
        Public Function Clone() As EquipmentEntity
            Return New EquipmentEntity With {
                .No = Me.No,
                .Type = Me.Type,
                .Enabled = Me.Enabled,
                .Name = Me.Name,
                .Attribute = Me.Attribute,
                .Layout = Me.Layout,
                .ExpansionAttribute = Me.ExpansionAttribute
            }
        End Function
    End Class
End Namespace
