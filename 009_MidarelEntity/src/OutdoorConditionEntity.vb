' Holds the outdoor air-conditioning conditions: an optional cooling dry-bulb temperature, an
' optional heating wet-bulb temperature and a high heating mode flag. Cloning is shallow, and
' equality covers those three members.
Imports System.ComponentModel
Imports VALRIVIA.Framework

Public Class OutdoorConditionEntity
    Inherits AbstractEntity
    Implements IEquatable(Of OutdoorConditionEntity)

#Region "Properties"

    <DefaultValue(GetType(Nullable(Of Double)), "Nothing")>
    Public Property CoolingDry() As Nullable(Of Double)

    <DefaultValue(GetType(Nullable(Of Double)), "Nothing")>
    Public Property HeatingWet() As Nullable(Of Double)

#End Region

    <DefaultValue(False)>
    Public Property UseHighHeatingMode As Boolean

    Public Sub New()
        ' Sets the same False that the DefaultValue attribute declares, since the attribute alone
        ' assigns nothing.
        Me.UseHighHeatingMode = False
    End Sub


#Region "Methods"

    ''' <summary>
    ''' インスタンスを複製します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As OutdoorConditionEntity
        Return MyBase.ShallowClone
    End Function

#End Region


	Public Overrides Function Equals(ByVal obj As Object) As Boolean
		If TypeOf obj Is OutdoorConditionEntity = False Then
			Return False
		End If

		Return Me.Equals(DirectCast(obj, OutdoorConditionEntity))
	End Function

	Public Overloads Function Equals(ByVal other As OutdoorConditionEntity) As Boolean Implements IEquatable(Of OutdoorConditionEntity).Equals
		If other Is Nothing Then
			Return False
        End If
        ' Empty Nullable values compare equal to each other; AndAlso stops at the first differing
        ' member.
        Return Me.CoolingDry.Equals(other.CoolingDry) AndAlso
            Me.HeatingWet.Equals(other.HeatingWet) AndAlso
            Me.UseHighHeatingMode.Equals(other.UseHighHeatingMode)
    End Function

	Public Overrides Function GetHashCode() As Integer
        ' The constant 31 is mixed with the three member hashes. A default instance gives 31 Xor 0
        ' Xor 0 Xor 0 = 31, and UseHighHeatingMode True alone gives 31 Xor 1 = 30.
        Return (31 Xor Me.CoolingDry.GetHashCode() Xor
            Me.HeatingWet.GetHashCode Xor Me.UseHighHeatingMode.GetHashCode())
    End Function

	Public Shared Operator =(ByVal x As OutdoorConditionEntity, ByVal y As OutdoorConditionEntity) As Boolean
		If Object.ReferenceEquals(x, Nothing) Then
			Return Object.ReferenceEquals(y, Nothing)
		End If
		Return x.Equals(y)
	End Operator

	Public Shared Operator <>(ByVal x As OutdoorConditionEntity, ByVal y As OutdoorConditionEntity) As Boolean
		Return Not x = y
    End Operator

End Class
