Imports System.ComponentModel

Namespace Entity
    ''' <summary>
    ''' 機器定義の基底クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public MustInherit Class AbstractEquipment

        ''' <summary>
        ''' DefaultValue attributes only tell designers and serializers what the default is and set
        ''' nothing themselves, so the constructor assigns the same values: enabled, empty name and
        ''' empty layout.
        ''' </summary>
        Sub New()
            Me.Enabled = True
            Me.Name = String.Empty
            Me.Layout = String.Empty
        End Sub

        ''' <summary>機器番号（システム種別のキー）</summary>
        Public Property No As Integer

        ''' <summary>機器の分類</summary>
        Public Property Type As EquipmentType

        ''' <summary>使用可否</summary>
        <DefaultValue(True)>
        Public Property Enabled As Boolean

        ''' <summary>機器名称</summary>
        <DefaultValue("")>
        Public Property Name As String

        ''' <summary>機器属性</summary>
        Public Property Attribute As EquipmentAttribute

        ''' <summary>拡張属性</summary>
        Public Property ExpansionAttribute As EquipmentExpansionAttribute

        ''' <summary>配置定義のキー</summary>
        <DefaultValue("")>
        Public Property Layout As String

        ''' <summary>配置定義が指定されているか？</summary>
        Public ReadOnly Property HasLayout As Boolean
            Get
                ' Treats both Nothing and the empty string as no layout, so a Layout that a caller
                ' sets to Nothing reads the same as the default.
                Return Not String.IsNullOrEmpty(Me.Layout)
            End Get
        End Property

    End Class
End Namespace
