' Holds the indoor side of the air-conditioning conditions: cooling dry-bulb and wet-bulb, heating
' wet-bulb, room humidity, fan speed, capacity-auto and remote controller values, each optional,
' plus a FanSpeedFactor object. The constructor creates the FanSpeedFactor. Clone, Equals and
' GetHashCode each dereference it without a check, so it must not be set to Nothing. Clone copies
' the nullable values directly and clones the factor object, and Equals and GetHashCode cover the
' same eight members.
Imports System.ComponentModel
Imports VALRIVIA.Framework

''' <summary>
''' 空調条件のうち、室内用の条件を保持するクラスです。
''' </summary>
''' <remarks></remarks>
Public Class IndoorConditionEntity
    Inherits AbstractEntity
    Implements IEquatable(Of IndoorConditionEntity)

#Region "Properties"

    ''' <summary>
    ''' 冷房時室内干球温度を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(GetType(Nullable(Of Double)), "Nothing")> _
    Public Property CoolingDry() As Nullable(Of Double)

    ''' <summary>
    ''' 冷房時室内湿球温度を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(GetType(Nullable(Of Double)), "Nothing")> _
    Public Property CoolingWet() As Nullable(Of Double)

    ''' <summary>
    ''' 暖房時室内湿球温度を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(GetType(Nullable(Of Double)), "Nothing")> _
    Public Property HeatingWet() As Nullable(Of Double)

    ''' <summary>
    ''' 室内湿度を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(GetType(Nullable(Of Double)), "Nothing")> _
    Public Property RoomHumidity() As Nullable(Of Double)


    ''' <summary>
    ''' 風量時室内湿度を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(GetType(Nullable(Of Int32)), "Nothing")> _
    Public Property FanSpeed() As Nullable(Of Int32)

    ''' <summary>
    ''' The only reference member here, so Clone calls its Clone instead of copying the reference,
    ''' and Equals compares it by value through FanSpeedFactor.Equals.
    ''' </summary>
    Public Property FanSpeedFactor As FanSpeedFactor

    ''' <summary>
    ''' 能力自動設定を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(GetType(Nullable(Of Boolean)), "Nothing")> _
    Public Property CapacityAuto() As Nullable(Of Boolean)


    ''' <summary>
    ''' リモコンを取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RemoteController() As Nullable(Of Int32)

#End Region

#Region "Constructors"

    ''' <summary>
    ''' インスタンスを生成します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' A Nothing factor would make Clone, Equals and GetHashCode throw, since each calls into
        ' it directly.
        FanSpeedFactor = New FanSpeedFactor()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' インスタンスを複製します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As IndoorConditionEntity
        ' The Nullable values are value copies; only FanSpeedFactor needs its own Clone for the
        ' copy to hold a separate factor object.
        Return New IndoorConditionEntity With _
            {
                .CoolingDry = Me.CoolingDry,
                .CoolingWet = Me.CoolingWet,
                .HeatingWet = Me.HeatingWet,
                .RoomHumidity = Me.RoomHumidity,
                .FanSpeed = Me.FanSpeed,
                .FanSpeedFactor = Me.FanSpeedFactor.Clone,
                .CapacityAuto = Me.CapacityAuto,
                .RemoteController = Me.RemoteController
            }
    End Function

#End Region

#Region " Equals & GetHashCode & Operator "

	Public Overrides Function Equals(ByVal obj As Object) As Boolean
		' Nothing and other types are rejected here, so the DirectCast below cannot fail.
		If TypeOf obj Is IndoorConditionEntity = False Then
			Return False
		End If

		Return Me.Equals(DirectCast(obj, IndoorConditionEntity))
	End Function

	Public Overloads Function Equals(ByVal other As IndoorConditionEntity) As Boolean Implements IEquatable(Of IndoorConditionEntity).Equals
		If other Is Nothing Then
			Return False
		End If

        ' And evaluates all eight comparisons. Empty Nullable values match each other, and the
        ' factor comparison returns False when the other side's factor is Nothing.
        Return Me.CoolingDry.Equals(other.CoolingDry) And
            Me.CoolingWet.Equals(other.CoolingWet) And
            Me.HeatingWet.Equals(other.HeatingWet) And
            Me.RoomHumidity.Equals(other.RoomHumidity) And
            Me.FanSpeed.Equals(other.FanSpeed) And
            Me.FanSpeedFactor.Equals(other.FanSpeedFactor) And
            Me.CapacityAuto.Equals(other.CapacityAuto) And
            Me.RemoteController.Equals(other.RemoteController)
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' Empty Nullable values and an all-empty FanSpeedFactor each contribute 0, so a freshly
        ' constructed instance hashes to 0.
        Return (Me.CoolingDry.GetHashCode() Xor
            Me.CoolingWet.GetHashCode() Xor
            Me.HeatingWet.GetHashCode() Xor
            Me.RoomHumidity.GetHashCode() Xor
            Me.FanSpeed.GetHashCode() Xor
            Me.FanSpeedFactor.GetHashCode() Xor
            Me.CapacityAuto.GetHashCode() Xor
            Me.RemoteController.GetHashCode())
    End Function

    Public Shared Operator =(ByVal x As IndoorConditionEntity, ByVal y As IndoorConditionEntity) As Boolean
        ' Nothing equals only Nothing; otherwise Equals decides, and <> is its negation.
        If Object.ReferenceEquals(x, Nothing) Then
            Return Object.ReferenceEquals(y, Nothing)
        End If
        Return x.Equals(y)
    End Operator

    Public Shared Operator <>(ByVal x As IndoorConditionEntity, ByVal y As IndoorConditionEntity) As Boolean
        Return Not x = y
    End Operator

#End Region

End Class
