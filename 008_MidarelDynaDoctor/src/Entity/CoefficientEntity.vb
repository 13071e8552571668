' Holds one coefficient together with the raw-flow range it applies to, and is serialized as XML
' attributes. CoefficientCollection reads Minimum and Maximum to find the entry for a value.
' Entities order by Minimum and then Maximum. Equality and hashing use Minimum, Maximum and Value.
Imports System.Xml.Serialization
Imports VALRIVIA.Framework
Namespace Entity
''' <summary>
''' 係数エンティティクラス
''' </summary>
Public Class CoefficientEntity
    Inherits AbstractEntity
    Implements IComparable, IComparable(Of CoefficientEntity), IEquatable(Of CoefficientEntity)

#Region " Constructor "
    ''' <summary>
    ''' Without explicit bounds, an entity covers every value from Integer.MinValue up to but not
    ''' including Integer.MaxValue. Its Value defaults to 0.
    ''' </summary>
    Public Sub New()
        _Minimum = Integer.MinValue
        _Maximum = Integer.MaxValue
    End Sub
#End Region

#Region " Properties "
    ''' <summary>最小値（Original属性以上）を取得または設定します。</summary>
    <XmlAttribute>
    Public Property Minimum As Double
    ''' <summary>最大値（Original属性未満）を取得または設定します。</summary>
    <XmlAttribute>
    Public Property Maximum As Double
    ''' <summary>係数を取得または設定します。</summary>
    <XmlAttribute>
    Public Property Value As Double
#End Region

#Region "IComparable"
    Public Function CompareTo(obj As Object) As Integer Implements System.IComparable.CompareTo
        ' TypeOf is False for Nothing, so a Nothing argument raises ArgumentException here instead
        ' of reaching the ArgumentNullException check.
        If Not TypeOf obj Is CoefficientEntity Then
            Throw New ArgumentException("obj")
        End If

        Return CompareTo(DirectCast(obj, CoefficientEntity))
    End Function

    Public Function CompareTo(other As CoefficientEntity) As Integer Implements IComparable(Of CoefficientEntity).CompareTo
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If

        ' Value plays no part in ordering. Two entities with the same range compare as 0 even when
        ' their coefficients differ.
        Dim result As Integer = _Minimum.CompareTo(other._Minimum)
        If result = 0 Then
            result = _Maximum.CompareTo(other._Maximum)
        End If

        Return result
    End Function
#End Region

#Region "IEquatable(Of CoefficientEntity)"
    Public Overrides Function Equals(obj As Object) As Boolean
        If Not TypeOf obj Is CoefficientEntity Then
            Return False
        Else
            Return Equals(DirectCast(obj, CoefficientEntity))
        End If
    End Function

    Public Overloads Function Equals(other As CoefficientEntity) As Boolean Implements IEquatable(Of CoefficientEntity).Equals
        If other Is Nothing Then
            Return False
        End If

        ' And evaluates all three comparisons. Each one is an exact Double match, so 0.1 + 0.2 is
        ' not equal to 0.3.
        Return _Minimum.Equals(other._Minimum) And
               _Maximum.Equals(other._Maximum) And
               _Value.Equals(other._Value)
    End Function
#End Region

#Region "Objectのメソッドをオーバーライド"

    Public Overrides Function GetHashCode() As Integer
        ' XOR makes equal field hashes cancel. For example, Minimum 5 with Maximum 5 adds nothing,
        ' and only Value's hash remains.
        Return _Minimum.GetHashCode() Xor
               _Maximum.GetHashCode() Xor
               _Value.GetHashCode()
    End Function

#End Region

#Region "演算子オーバーロード"

    Public Shared Operator =(x As CoefficientEntity, y As CoefficientEntity) As Boolean
        ' Is tests the reference itself, so a Nothing left side is handled without calling the
        ' overloaded = again.
        If x Is Nothing Then
            Return y Is Nothing
        Else
            Return x.Equals(y)
        End If
    End Operator

    Public Shared Operator <>(x As CoefficientEntity, y As CoefficientEntity) As Boolean
        Return Not (x = y)
    End Operator

#End Region
End Class
End Namespace
