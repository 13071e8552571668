' Computes refrigerant charge quantities and charge-state checks for one system by combining a
' defaults entity with the current unit status. One shared instance is created by whichever
' Instance overload runs first. Later calls only swap in the new unit status, and the defaults
' overload also replaces the defaults. The base charge is the shipped volume of every connected
' outdoor plus an outdoor compensation. A revise coefficient, either entered by the user or
' derived from the indoor fresh-air ratio, adjusts the level and the C and D volumes. The
' hard-flow and overfilling checks compare PMV angles with thresholds from the defaults.
Namespace Calculater
	''' <summary>
	''' RefrigerantCalculater
	''' </summary>
	Public Class RefrigerantCalculater
		Inherits AbstractCalculater

#Region " Attributes "
		''' <summary>
		''' 单例实例
		''' </summary>
		Private Shared _instance As RefrigerantCalculater

		''' <summary>
		''' 缺省信息实体
		''' </summary>
		Private _defaults As Entity.DefaultsEntity
#End Region

#Region " Constructor "
		''' <summary>
		''' Initialize a new instance of RefrigerantCalculater
		''' </summary>
		Private Sub New(ByVal systemType As Integer, ByVal unitStatus As Entity.UnitStatusEntity)
			MyBase.New(systemType, unitStatus)

			Dim manager As New Manager.DefaultsManager()
			' Reads the whole defaults set and keeps only the entry for this system type.
			_defaults = manager.Read().GetDefault(systemType)
		End Sub

		Private Sub New(ByVal defaults As Entity.DefaultsEntity, ByVal unitStatus As Entity.UnitStatusEntity)
			' The system type is taken from the defaults entity, so SystemType always matches the
			' defaults passed in.
			MyBase.New(defaults.SystemType, unitStatus)

			_defaults = defaults
		End Sub
#End Region

#Region " Properties "
		Public ReadOnly Property Defaults As Entity.DefaultsEntity
			Get
				Return _defaults
			End Get
		End Property
#End Region

#Region " Methods "
		Public Shared Function Instance(ByVal systemType As Integer, ByVal unitStatus As Entity.UnitStatusEntity) As RefrigerantCalculater
			If _instance Is Nothing Then
				_instance = New RefrigerantCalculater(systemType, unitStatus)
			Else
				' Once the instance exists, the systemType argument is ignored and the defaults
				' stay as they were when it was created or last replaced.
				_instance.SetUnitStatus(unitStatus)
			End If

			Return _instance
		End Function

		Public Shared Function Instance(ByVal defaults As Entity.DefaultsEntity, ByVal unitStatus As Entity.UnitStatusEntity) As RefrigerantCalculater
			If _instance Is Nothing Then
				_instance = New RefrigerantCalculater(defaults, unitStatus)
			Else
				' Replacing the defaults on the shared instance changes results for every caller
				' that holds it.
				_instance._defaults = defaults
				_instance.SetUnitStatus(unitStatus)
			End If

			Return _instance
		End Function

		''' <summary>
		''' 获取发货量
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetShippedVolume(ByVal horsepower As Double, ByVal horsepowerUnit As Common.Util.ConvertUtils.PowerUnits) As Double

			Return Defaults.Shipped.GetVolume(horsepower, horsepowerUnit)
		End Function

		''' <summary>
		''' 获取发货量
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetTotalShippedVolume(ByVal horsepowerUnit As Common.Util.ConvertUtils.PowerUnits) As Double
			Dim sum As Double = 0

			' Only connected outdoors count, so with none connected the total is 0.
			For Each outdoor As Entity.OutdoorStatusEntity In UnitStatus.GetConnectedOutdoors()
				sum += GetShippedVolume(outdoor.Horsepower, horsepowerUnit)
			Next

			Return sum
		End Function

		''' <summary>
		''' 获取室外类型补偿
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function GetOutdoorCompensation(ByVal horsepowerUnit As Common.Util.ConvertUtils.PowerUnits) As Double
			' The compensation is looked up from the outdoor total horsepower together with the
			' outdoor count, not per unit.
			Return Defaults.Compensation.GetVolume(UnitStatus.GetOutdoorTotalHorsepower(), horsepowerUnit, UnitStatus.OutdoorCount)
		End Function

		''' <summary>
		''' 获取室内补偿
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetReviseRefrigerant(ByVal horsepowerUnit As Common.Util.ConvertUtils.PowerUnits) As Double
			' This base sum of shipped plus compensation is computed again inside GetVolumeC and
			' GetVolumeD.
			Return GetTotalShippedVolume(horsepowerUnit) + GetOutdoorCompensation(horsepowerUnit)
		End Function

		''' <summary>
		''' 获取修正系数
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetReviseCoefficient() As Double
			' A user-entered coefficient takes precedence over the equation from the defaults.
			If UnitStatus.Refrigerant.IsUseRevise Then
				Return UnitStatus.Refrigerant.ReviseCoefficient
			Else
				Dim ratio As Double = GetIndoorFreshAirRatio()
				' A ratio of 0 (no indoor horsepower or no fresh-air units) gives 0 without
				' evaluating the equation.
				If ratio = 0 Then Return 0
				Return Defaults.ReviseEquation.GetValue(ratio)
			End If
		End Function

		''' <summary>
		''' 获取液位
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetLevel() As Double
			' Example: liquid level 50, shortage rate 10 and revise 2 give 50 − 10 + 2 = 42.
			Return UnitStatus.Refrigerant.LiquidLevel - UnitStatus.Refrigerant.ShortageRate + GetReviseCoefficient()
		End Function

		Public Function GetTemporatyLevel() As Double
			' Same as GetLevel but without subtracting the shortage rate.
			Return UnitStatus.Refrigerant.LiquidLevel + GetReviseCoefficient()
		End Function

		''' <summary>
		''' 获取室内新风比
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetIndoorFreshAirRatio() As Double
			Dim horsepower As Double = GetIndoorTotalHorsePower()
			If horsepower = 0 Then Return 0

			' Example: fresh-air units totalling 2 HP out of 10 HP of connected indoors give 0.2.
			Return GetIndoorFreshAirHorsePower() / horsepower
		End Function

		''' <summary>
		''' 获取室内新风马力
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function GetIndoorFreshAirHorsePower() As Double
			Dim horsepower As Double = 0
			For Each _indoor As Entity.IndoorStatusEntity In UnitStatus.GetConnectedIndoors()
				' An indoor counts if its type code is listed as either fresh-air or exchange, and
				' it is added only once.
				If Defaults.FreshAirTypeCode.Contains(_indoor.Type) OrElse Defaults.ExchangeTypeCode.Contains(_indoor.Type) Then
					horsepower += _indoor.Horsepower
				End If
			Next

			Return horsepower
		End Function

		''' <summary>
		''' 获取室内总马力
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function GetIndoorTotalHorsePower() As Double
			Return UnitStatus.GetIndoorTotalHorsepower()
		End Function

		''' <summary>
		''' 获取适量A
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetVolumeA(ByVal horsepowerUnit As Common.Util.ConvertUtils.PowerUnits) As Double
			Dim volume As Double = 0
			For Each outdoor As Entity.OutdoorStatusEntity In UnitStatus.GetConnectedOutdoors()
				' Each connected outdoor adds the "A" entry for its own horsepower, single or
				' multi system.
				volume += Defaults.Shortage.GetVolume("A", outdoor.Horsepower, horsepowerUnit, UnitStatus.IsSingle)
			Next

			Return volume
		End Function

		''' <summary>
		'''B Calculate the charge.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetVolumeB(ByVal horsepowerUnit As Common.Util.ConvertUtils.PowerUnits) As Double
			Dim volume As Double = 0
			For Each outdoor As Entity.OutdoorStatusEntity In UnitStatus.GetConnectedOutdoors()
				' The key depends on the result number, e.g. ResultNo 2 looks up "B2".
				volume += Defaults.Shortage.GetVolume("B" & UnitStatus.Refrigerant.ResultNo, outdoor.Horsepower, horsepowerUnit, UnitStatus.IsSingle)
			Next

			Return volume
		End Function

		''' <summary>
		''' C Calculate the charge.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetVolumeC(ByVal horsepowerUnit As Common.Util.ConvertUtils.PowerUnits) As Double
			Dim volume As Double = 0
			For Each outdoor As Entity.OutdoorStatusEntity In UnitStatus.GetConnectedOutdoors()
				volume += Defaults.Shortage.GetVolume("C", outdoor.Horsepower, horsepowerUnit, UnitStatus.IsSingle)
			Next

			Dim revise As Double = GetReviseCoefficient()
			' The effective shortage is the shortage rate less the revise coefficient.
			Dim shortageRate As Double = UnitStatus.Refrigerant.ShortageRate - revise
			If shortageRate < 0 Then
				' A negative value is replaced by 1, not 0, e.g. shortage 3 and revise 5 give −2,
				' so 1 is used.
				shortageRate = 1
			End If
			' Example: table volume 1.0, base charge 20 and rate 10 give 1.0 + 20 × 10 / 100 =
			' 3.0.
			Return volume + (GetTotalShippedVolume(horsepowerUnit) + GetOutdoorCompensation(horsepowerUnit)) * shortageRate / 100
		End Function

		''' <summary>
		''' D Calculate the charge.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetVolumeD(ByVal horsepowerUnit As Common.Util.ConvertUtils.PowerUnits) As Double

			Dim ratio As Double = 0
			For Each outdoor As Entity.OutdoorStatusEntity In UnitStatus.GetConnectedOutdoors()
				ratio += Defaults.Shortage.GetVolume("D", outdoor.Horsepower, horsepowerUnit, UnitStatus.IsSingle)
			Next

			Dim revise As Double = GetReviseCoefficient()
			Dim shortageRate As Double = UnitStatus.Refrigerant.ShortageRate - revise
			If shortageRate < 0 Then
				shortageRate = 1
			End If
			' Unlike C, the additional charge is added to the base before it is scaled by the
			' rate.
			Return ratio + (GetTotalShippedVolume(horsepowerUnit) + GetOutdoorCompensation(horsepowerUnit) + UnitStatus.Refrigerant.Additional) * shortageRate / 100
		End Function

		''' <summary>
		''' 检查是否硬流
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function CheckHardFlow() As Boolean
			Dim bHardFlow As Boolean = False

			' The first loop only needs to find one connected indoor at or above the indoor
			' threshold.
			For Each indoor As Entity.IndoorStatusEntity In UnitStatus.GetConnectedIndoors()
				If indoor.PmvAngle >= Defaults.IndoorHardFlowAngle Then
					bHardFlow = True
					Exit For
				End If
			Next

			If Not bHardFlow Then
				' If no indoor reaches the threshold, the outdoors are not checked.
				Return False
			End If


			For Each outdoor As Entity.OutdoorStatusEntity In UnitStatus.GetConnectedOutdoors()
				' Here bHardFlow is always True, so the first outdoor at or above its threshold
				' decides the result.
				If outdoor.PmvAngle >= Defaults.OutdoorHardFlowAngle Then
					If bHardFlow Then
						Return True
					End If
				End If
			Next

			Return False
		End Function

		''' <summary>
		''' 检查是否过充
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function CheckOverFilling() As Boolean

			Dim sumOfPmvAngle As Double = 0
			For Each indoor As Entity.IndoorStatusEntity In UnitStatus.GetConnectedIndoors()
				If IsOverFilling(indoor) Then
					sumOfPmvAngle += indoor.PmvAngle
				End If
			Next

			' The sum is averaged over all indoors, so non-overfilling units pull the mean down.
			' Example: 300 + 200 among 4 indoors gives 125. With an IndoorCount of 0 and a sum of
			' 0 the result is NaN, and the comparison is False.
			Return sumOfPmvAngle / UnitStatus.IndoorCount >= Defaults.IndoorHardFlowAngle
		End Function

		''' <summary>
		''' 注入状态，制冷剂高
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function IsOverFilling(ByVal indoor As Entity.IndoorStatusEntity) As Boolean
			' Drive must be 1 and the mode must match the heat mode name, ignoring case.
			Return indoor.Drive = 1 AndAlso String.Equals(indoor.OperationMode, _defaults.HeatModeName, StringComparison.InvariantCultureIgnoreCase)
		End Function
#End Region

	End Class
End Namespace
