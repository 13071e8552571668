' Pairs an actual and an equivalent pipe length as Double values, both 0 by default. Clone returns
' the inherited ShallowClone result, while CopyFrom overwrites an existing instance in place.
' Equals, GetHashCode and the operators compare both lengths exactly.
Imports System.ComponentModel
Imports VALRIVIA.Framework

Public Class PipeLengthEntity
    Inherits AbstractEntity
    Implements IEquatable(Of PipeLengthEntity)

#Region "Properties"

	''' <summary>
	''' 実長を取得または設定します。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	<DefaultValue(0)> _
	Public Property Actual() As Double

    ''' <summary>
    ''' 相当長を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	<DefaultValue(0)> _
	Public Property Equivalent() As Double

#End Region

#Region "Constructors"

    ''' <summary>
    ''' インスタンスを生成します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Chains to the two-argument constructor so both lengths start at 0, matching the
        ' DefaultValue(0) attributes.
        Me.New(0, 0)
    End Sub

    ''' <summary>
    ''' インスタンスを生成します。
    ''' </summary>
    ''' <param name="actual">実長を指定します。</param>
    ''' <param name="equivalent">相当長を指定します。</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal actual As Double, ByVal equivalent As Double)
        Me._actual = actual
        Me._equivalent = equivalent
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' インスタンスを複製します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As PipeLengthEntity
        Return MyBase.ShallowClone
    End Function

    ''' <summary>
    ''' 文字列表現を取得します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ToString() As String
        ' Formats as actual / equivalent with the current culture, e.g. 12.5 and 15 give "12.5 /
        ' 15" where the decimal separator is a period.
        Return String.Format("{0} / {1}", Me._actual, Me._equivalent)
    End Function

    ''' <summary>
    ''' インスタンスの値をソースから複製します。
    ''' </summary>
    ''' <param name="source">複製元を指定します。</param>
    ''' <remarks></remarks>
    Public Sub CopyFrom(ByVal source As PipeLengthEntity)
        ' Source must not be Nothing, as both properties are read from it. The values replace this
        ' instance's own in place, so references to this instance held elsewhere see the change.
        Me._actual = source.Actual
        Me._equivalent = source.Equivalent
    End Sub

	Public Overrides Function Equals(ByVal obj As Object) As Boolean
		' TryCast turns Nothing or another type into Nothing, which the typed overload answers
		' with False.
		Return Me.Equals(TryCast(obj, PipeLengthEntity))
	End Function

	Public Overloads Function Equals(ByVal other As PipeLengthEntity) As Boolean Implements IEquatable(Of PipeLengthEntity).Equals
		If other Is Nothing Then
			Return False
		End If
		' Exact Double comparison, so 10.0 and 10.0000001 count as different lengths.
		Return Me.Actual.Equals(other.Actual) AndAlso Me.Equivalent.Equals(other.Equivalent)
	End Function

	Public Overrides Function GetHashCode() As Integer
		' 31 is mixed with both Double hashes; for 0 / 0 both hash to 0, giving 31.
		Return (31 Xor Me.Actual.GetHashCode() Xor Me.Equivalent.GetHashCode())
	End Function

	Public Shared Operator =(ByVal x As PipeLengthEntity, ByVal y As PipeLengthEntity) As Boolean
		' Nothing equals only Nothing; otherwise Equals decides, and <> negates it.
		If Object.ReferenceEquals(x, Nothing) Then
			Return Object.ReferenceEquals(y, Nothing)
		End If
		Return x.Equals(y)
	End Operator

	Public Shared Operator <>(ByVal x As PipeLengthEntity, ByVal y As PipeLengthEntity) As Boolean
		Return Not x = y
	End Operator

#End Region

End Class
