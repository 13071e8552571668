' Holds two coefficients, one for standard operation and one for all-fresh-air operation, both
' serialized as XML attributes. SuitableValue returns whichever one matches the caller's flag.
Namespace Entity


  ''' <summary>
  ''' 容量係数
  ''' </summary>
  Public Class CapacityCoefficient

#Region " プライベート変数宣言 "

    Private _Standard As Double
    Private _AllFreshAir As Double

#End Region

#Region " パブリックプロパティ "

    ''' <summary>
    ''' 標準用
    ''' </summary>
    <Xml.Serialization.XmlAttribute>
    Public Property Standard() As Double
      Get
        Return Me._Standard
      End Get
      Set(ByVal value As Double)
        Me._Standard = value
      End Set
    End Property

    ''' <summary>
    ''' 全フレッシュエア用
    ''' </summary>
    <Xml.Serialization.XmlAttribute>
    Public Property AllFreshAir() As Double
      Get
        Return Me._AllFreshAir
      End Get
      Set(ByVal value As Double)
        Me._AllFreshAir = value
      End Set
    End Property

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

      ' Until they are set, Standard reads as -2147483648 and AllFreshAir as 2147483647, the
      ' Integer limits widened to Double, rather than 0.
      Me.Standard = Integer.MinValue
      Me.AllFreshAir = Integer.MaxValue

    End Sub

#End Region

#Region " パブリックメソッド "

    ''' <summary>
    ''' When called with no argument, the method returns Standard.
    ''' </summary>
    Public Function SuitableValue(Optional selectedAllFreshAir As Boolean = False) As Double

      If selectedAllFreshAir = False Then
        Return Me.Standard
      End If

      Return Me.AllFreshAir

    End Function

#End Region

  End Class

End Namespace
