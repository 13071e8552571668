' Pairs a refrigerant kind with a numeric value, both serialized as XML attributes, and starts
' both at 0.
Namespace Entity


  ''' <summary>
  ''' 冷媒別容量
  ''' </summary>
  Public Class CapacityRefrigerant

#Region " プライベート変数宣言 "

    Private _Kind As Integer

    Private _Value As Double

#End Region

#Region " パブリックプロパティ "

    ''' <summary>
    ''' 冷媒種別
    ''' </summary>
    <Xml.Serialization.XmlAttribute, ComponentModel.DefaultValue(0)>
    Public Property Kind() As Integer
      Get
        Return Me._Kind
      End Get
      Set(ByVal value As Integer)
        Me._Kind = value
      End Set
    End Property

    ''' <summary>
    ''' 単価
    ''' </summary>
    <Xml.Serialization.XmlAttribute>
    Public Property Value() As Double
      Get
        Return Me._Value
      End Get
      Set(ByVal value As Double)
        Me._Value = value
      End Set
    End Property

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

      ' Kind starts at its DefaultValue of 0, so XmlSerializer omits the Kind attribute until it
      ' is changed.
      Me.Kind = 0
      Me.Value = 0

    End Sub

#End Region

  End Class

End Namespace
