' Equipment definition that combines a Conditions flag set with condition-specific layouts. Flag
' tests check it against these, and the layout lookup falls back to the inherited Layout.
Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 試運転機器定義クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class PreparationEquipmentEntity
        Inherits AbstractEquipment

        Sub New()
            ' Created here so the layout lookup starts with an empty list rather than Nothing.
            Me.ConnectableConditionLayouts = New List(Of ConnectableConditionLayout)
        End Sub

        ''' <summary>適用可能なモデル群を表すビットフラグ</summary>
        Public Property Condition As Conditions

        ''' <summary>機器機種依存の配置定義</summary>
        <XmlArrayItem("ConditionLayout")>
        Public Property ConnectableConditionLayouts As List(Of ConnectableConditionLayout)

        ''' <summary>指定された手順について関連付けが行われているか？</summary>
        Default Public ReadOnly Property HasCondition(target As Conditions) As Boolean
            Get
                ' True only when every bit of target is also set in Condition; a target of zero is
                ' always True.
                Return (Condition And target) = target
            End Get
        End Property

        Public ReadOnly Property GetConditionLayout(target As ConnectableConditions) As String
            Get
                ' Takes the first entry, in list order, whose Key bits are all contained in
                ' target; a Key of zero matches any target. When there is no match, or the match
                ' has no Layout, the inherited Layout is returned.
                Dim conditionLayout = Me.ConnectableConditionLayouts.FirstOrDefault(Function(x) target.HasFlag(x.Key))
                Return If(conditionLayout?.Layout, Me.Layout)
            End Get
        End Property

        Public Function Clone() As PreparationEquipmentEntity
            ' ToList gives the clone its own list, so adding or removing layouts on one instance
            ' does not affect the other. The null-conditional call keeps Nothing as Nothing.
            Return New PreparationEquipmentEntity With {
                .No = Me.No,
                .Type = Me.Type,
                .Enabled = Me.Enabled,
                .Name = Me.Name,
                .Attribute = Me.Attribute,
                .Layout = Me.Layout,
                .ExpansionAttribute = Me.ExpansionAttribute,
                .Condition = Me.Condition,
                .ConnectableConditionLayouts = Me.ConnectableConditionLayouts?.ToList()
            }
        End Function
    End Class
End Namespace
