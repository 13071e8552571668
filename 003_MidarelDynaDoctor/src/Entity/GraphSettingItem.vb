Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' グラフ一つ分の設定（系列と軸）を表します。
    ''' </summary>
    Public Class GraphSettingItem

        ''' <summary>
        ''' Both lists are created once and exposed through read-only properties, so the serializer
        ''' fills them in place.
        ''' </summary>
        Private ReadOnly _series As New List(Of SeriesSetting)
        Private ReadOnly _hiddenIndications As New List(Of IndicationItem)

        Public Sub New()
            ' The parameterless form, which XmlSerializer needs, gives an empty name and, through
            ' the other constructor, both axes.
            Me.New(String.Empty)
        End Sub

        Public Sub New(name As String)
            Me.Name = name
            ' Both axes exist from construction with AxisEntity defaults (automatic range, one
            ' division), so a new item can be read without a Nothing check.
            Me.LeftAxis = New AxisEntity
            Me.BottomAxis = New AxisEntity
        End Sub

        Public Property Name As String
        Public Property LeftAxis As AxisEntity
        Public Property BottomAxis As AxisEntity

        <XmlArrayItem(GetType(SeriesSetting))>
        Public ReadOnly Property Series As List(Of SeriesSetting)
            Get
                Return _series
            End Get
        End Property

        ''' <summary>系列を作らずアニメーションだけを評価する項目</summary>
        <XmlArrayItem(GetType(IndicationItem))>
        Public ReadOnly Property HiddenIndications As List(Of IndicationItem)
            Get
                Return _hiddenIndications
            End Get
        End Property

        ''' <summary>GraphSettingDialog のグラフ要素コンボボックスに表示する名前</summary>
        Public Overrides Function ToString() As String
            ' The display name is the plain Name, which may be empty for a default item.
            Return Me.Name
        End Function
    End Class
End Namespace
