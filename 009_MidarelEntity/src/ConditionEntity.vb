' Groups the indoor and outdoor air conditions with building diversity, load sharing, capacity and
' altitude settings into one value object. Field initializers and the constructor give Indoor,
' Outdoor and Altitude fresh instances and set BuildingDiversityRate to 1. Clone, Equals and
' GetHashCode dereference those three members without checks, so they must stay non-Nothing. Clone
' copies the nested objects through their own Clone methods and the flags and rate directly.
' Equals and GetHashCode cover the same eight members, so equal instances get equal hashes.
Imports System.ComponentModel
Imports VALRIVIA.Framework

Public Class ConditionEntity
    Inherits AbstractEntity
    Implements IEquatable(Of ConditionEntity)

#Region "Properties"

	''' <summary>
	''' 室内ホルダーを取得します。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property Indoor() As IndoorConditionEntity
		Get
            Return _indoor
        End Get
        Set(ByVal value As IndoorConditionEntity)
            _indoor = value
        End Set
    End Property
    ''' <summary>
    ''' Initialized here so a newly constructed instance has an indoor holder; the setter accepts
    ''' any value, including Nothing.
    ''' </summary>
    Private _indoor As New IndoorConditionEntity()

	''' <summary>
	''' 室外ホルダーを取得します。
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Property Outdoor() As OutdoorConditionEntity
        Get
            Return _outdoor
        End Get
        Set(ByVal value As OutdoorConditionEntity)
            _outdoor = value
        End Set
    End Property

    Private _outdoor As New OutdoorConditionEntity()
    ''' <summary>
    ''' 建物管理を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UseBuildingDiversity() As Boolean

    ''' <summary>
    ''' 不等率を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	<DefaultValue(1)> _
	Public Property BuildingDiversityRate() As Double

    ''' <summary>
    ''' 負荷処理分担設定を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	<DefaultValue(False)> _
	Public Property UseLoadSharing() As Boolean

	<DefaultValue(False)> _
	Public Property PermitOverCapacitySelection As Boolean

	<DefaultValue(False)> _
	Public Property UseHighCapacityMode As Boolean

	Public Property Altitude As AltitudeCondition

    ''' <summary>
    ''' インスタンスを生成します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' DefaultValue(1) only describes the default to designers and serializers and assigns
        ' nothing itself, so the rate is set to 1 here through the auto-property's backing field.
        Me._BuildingDiversityRate = 1
        Me.Altitude = New AltitudeCondition()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' インスタンスを複製します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As ConditionEntity
        ' Indoor, Outdoor and Altitude are copied through their own Clone methods rather than by
        ' reference assignment. The Boolean and Double settings are plain value copies, read from
        ' backing fields or properties alike.
        Return New ConditionEntity With _
            {
                .Indoor = Me._indoor.Clone,
                .Outdoor = Me._outdoor.Clone,
                .UseBuildingDiversity = Me._useBuildingDiversity,
                .BuildingDiversityRate = Me._BuildingDiversityRate,
                .UseLoadSharing = Me._UseLoadSharing,
				.PermitOverCapacitySelection = Me.PermitOverCapacitySelection,
				.UseHighCapacityMode = Me.UseHighCapacityMode,
				.Altitude = Me.Altitude.Clone()
            }
	End Function


	Public Overrides Function Equals(ByVal obj As Object) As Boolean
		If TypeOf obj Is ConditionEntity = False Then
			Return False
		End If

		Return Me.Equals(DirectCast(obj, ConditionEntity))
	End Function

	Public Overloads Function Equals(ByVal other As ConditionEntity) As Boolean Implements IEquatable(Of ConditionEntity).Equals
		If other Is Nothing Then
			Return False
        End If

        ' And, unlike AndAlso, evaluates every comparison even after one fails. Nested members
        ' compare through their own Equals. BuildingDiversityRate uses Double.Equals, which needs
        ' an exact match and treats NaN as equal to NaN.
        Return Me.Indoor.Equals(other.Indoor) And Me.Outdoor.Equals(other.Outdoor) And
            Me.UseBuildingDiversity.Equals(other.UseBuildingDiversity) And
            Me.BuildingDiversityRate.Equals(other.BuildingDiversityRate) And
            Me.UseLoadSharing.Equals(other.UseLoadSharing) And
			Me.PermitOverCapacitySelection.Equals(other.PermitOverCapacitySelection) And
			Me.UseHighCapacityMode.Equals(other.UseHighCapacityMode) And
			Me.Altitude.Equals(other.Altitude)

	End Function

	Public Overrides Function GetHashCode() As Integer
		' XOR of the same eight members that Equals compares, so equal instances hash alike;
		' nested members contribute through their own GetHashCode.
		Return (Me.Indoor.GetHashCode() Xor Me.Outdoor.GetHashCode() Xor
                Me.UseBuildingDiversity.GetHashCode() Xor
                Me.BuildingDiversityRate.GetHashCode() Xor
                Me.UseLoadSharing.GetHashCode() Xor
			Me.PermitOverCapacitySelection.GetHashCode() Xor
			Me.UseHighCapacityMode.GetHashCode() Xor
			Me.Altitude.GetHashCode())
	End Function

	Public Shared Operator =(ByVal x As ConditionEntity, ByVal y As ConditionEntity) As Boolean
		' Nothing equals only Nothing; a non-Nothing left side defers to Equals, which returns
		' False for a Nothing right side, and the <> operator negates this.
		If Object.ReferenceEquals(x, Nothing) Then
			Return Object.ReferenceEquals(y, Nothing)
		End If
		Return x.Equals(y)
	End Operator

	Public Shared Operator <>(ByVal x As ConditionEntity, ByVal y As ConditionEntity) As Boolean
		Return Not x = y
	End Operator

#End Region

End Class
