' Models a straight line y = Slope × x + Intercept, with an optional Digit that sends the result
' through NumberUtils.RoundDown. Lines order by slope and then intercept. Equality and hashing
' also include Digit.
Imports System.Xml.Serialization
Imports VALRIVIA.Framework
Imports VALRIVIA.Framework.Util
Namespace Entity
''' <summary>
''' 1次方程式エンティティクラス
''' </summary>
Public Class EquationEntity
    Inherits AbstractEntity
    Implements IComparable, IComparable(Of EquationEntity), IEquatable(Of EquationEntity)


#Region " Properties "
    ''' <summary>傾きを取得または設定します。</summary>
    Public Property Slope As Double
    ''' <summary>Y切片を取得または設定します。</summary>
    Public Property Intercept As Double
    ''' <summary>有効桁数を取得または設定します。</summary>
    Public Property Digit As Integer?
#End Region

#Region " Method "
    ''' <summary>
    ''' Y = Slope * x + Intercept
    ''' </summary>
    ''' <param name="x">X値</param>
    ''' <returns>Y値</returns>
    Public Function GetValue(x As Double) As Double
        ' Example: Slope 2, Intercept 1 and x 3 give y 7. When Digit is unset, 7 is returned
        ' unchanged.
        Dim y As Double = _Slope * x + _Intercept
        If Not _Digit.HasValue Then
            Return y
        Else
            ' Rounding happens only after the whole expression is evaluated, so the slope and
            ' intercept are never rounded separately.
            Return NumberUtils.RoundDown(y, _Digit.Value)
        End If
    End Function
#End Region

#Region "IComparable"
    ''' <summary>
    ''' Nothing fails the TypeOf test, so it produces ArgumentException here.
    ''' </summary>
    Public Function CompareTo(obj As Object) As Integer Implements System.IComparable.CompareTo
        If Not TypeOf obj Is EquationEntity Then
            Throw New ArgumentException("obj")
        End If

        Return CompareTo(DirectCast(obj, EquationEntity))
    End Function

    Public Function CompareTo(other As EquationEntity) As Integer Implements IComparable(Of EquationEntity).CompareTo
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If

        ' Digit is left out of ordering, so two lines that differ only in Digit compare as 0 while
        ' Equals still reports them as different.
        Dim result As Integer = _Slope.CompareTo(other._Slope)
        If result = 0 Then
            result = _Intercept.CompareTo(other._Intercept)
        End If

        Return result
    End Function
#End Region

#Region "IEquatable(Of EquationEntity)"
    Public Overrides Function Equals(obj As Object) As Boolean
        If Not TypeOf obj Is EquationEntity Then
            Return False
        Else
            Return Equals(DirectCast(obj, EquationEntity))
        End If
    End Function

    Public Overloads Function Equals(other As EquationEntity) As Boolean Implements IEquatable(Of EquationEntity).Equals
        If other Is Nothing Then
            Return False
        End If

        ' An unset Digit is not equal to a Digit of 0. Two unset Digits are equal.
        Return _Slope.Equals(other._Slope) And
               _Intercept.Equals(other._Intercept) And
               _Digit.Equals(other._Digit)
    End Function
#End Region

#Region "Objectのメソッドをオーバーライド"

    Public Overrides Function GetHashCode() As Integer
        ' An unset Digit hashes to 0 and drops out of the XOR. Equal Slope and Intercept values
        ' cancel each other.
        Return _Slope.GetHashCode() Xor
               _Intercept.GetHashCode() Xor
               _Digit.GetHashCode()
    End Function

#End Region

#Region "演算子オーバーロード"

    Public Shared Operator =(x As EquationEntity, y As EquationEntity) As Boolean
        ' The Is check handles a Nothing left side. A Nothing right side reaches Equals, which
        ' returns False.
        If x Is Nothing Then
            Return y Is Nothing
        Else
            Return x.Equals(y)
        End If
    End Operator

    Public Shared Operator <>(x As EquationEntity, y As EquationEntity) As Boolean
        Return Not (x = y)
    End Operator

#End Region
End Class
End Namespace
