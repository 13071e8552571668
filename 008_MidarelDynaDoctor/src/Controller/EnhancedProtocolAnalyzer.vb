' Provides the values that this analyzer exposes by key: each private handler carries an
' InvokeAttribute key, takes an argument array and returns a boxed value. Most handlers either
' read the unit status snapshot directly, or build a refrigerant or temperature calculator from
' the system unit number and that snapshot and return one of its results. Endian, phase, fan count
' and extension flags come from an outdoor capacity group that LoadCapacityGroup resolves lazily
' and caches. Handlers that need an indoor or outdoor number take it from args(3), and fixed-point
' handlers also take a pattern entity from args(2).
Imports Midarel.DynaDoctor.Attribute
Imports Ds = Midarel.DynaDoctor.Entity
Imports CalcUtility = Midarel.DynaDoctor.Common.Util.NumberUtils
Imports ConvertUtility = Midarel.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Table
Imports Midarel.DynaDoctor.Calculater
Imports CapacityExtension = Midarel.DynaDoctor.CapacityExtension
Imports Midarel.DynaDoctor.Model

Namespace Controller

    Public Class EnhancedProtocolAnalyzer
        Inherits ProtocolAnalyzer

        Private _systemUnit As Ds.SystemUnitEntity
        Private _unitStatus As Ds.UnitStatusEntity
        ''' <summary>
        ''' Supplies the cool, heat and fan mode names that the mode-count handlers pass to the unit
        ''' status.
        ''' </summary>
        Private _defaults As Ds.DefaultsEntity
        ''' <summary>
        ''' Set once the model table has been read, so that a read which returns no collection is
        ''' not repeated.
        ''' </summary>
        Private _modelLoaded As Boolean
        Private _modelCollection As Ds.OutdoorModelCollection
        ''' <summary>
        ''' Cached group for the system unit's group number; stays Nothing until LoadCapacityGroup
        ''' finds a matching model and group.
        ''' </summary>
        Private _capacityGroup As Ds.OutdoorCapacityGroup

        Public ReadOnly Property UnitStatus As Ds.UnitStatusEntity
            Get
                Return _unitStatus
            End Get
        End Property

        ''' <summary>
        ''' Reading this property resolves the capacity group and copies its endian into the base
        ''' value. When no group can be found, whatever the base already holds is returned.
        ''' </summary>
        Public Overrides Property Endian As Endian
            Get
                LoadCapacityGroup()
                If _capacityGroup IsNot Nothing Then
                    MyBase.Endian = _capacityGroup.Endian
                End If

                Return MyBase.Endian
            End Get
            Protected Set
                MyBase.Endian = Value
            End Set
        End Property

        ''' <summary>
        ''' The base is built with its parameterless constructor. Defaults are read from
        ''' DefaultsManager for this system unit number, and no model collection is supplied, so the
        ''' first capacity-group lookup reads ModelManager.
        ''' </summary>
        Public Sub New(systemUnit As Ds.SystemUnitEntity, unitStatus As Ds.UnitStatusEntity)
            _systemUnit = systemUnit

            Dim mgr = New DefaultsManager()
            _defaults = mgr.Read().GetDefault(systemUnit.No)

            _unitStatus = unitStatus
        End Sub

        ''' <summary>
        ''' Takes every dependency from the caller; when modelCollection is not Nothing,
        ''' LoadCapacityGroup never reads the model table.
        ''' </summary>
        Public Sub New(commandManager As CommandManager, defaults As Ds.DefaultsEntity, systemUnit As Ds.SystemUnitEntity, unitStatus As Ds.UnitStatusEntity, modelCollection As Ds.OutdoorModelCollection)
            MyBase.New(commandManager)
            _defaults = defaults
            _systemUnit = systemUnit
            _unitStatus = unitStatus
            _modelCollection = modelCollection
        End Sub

        <InvokeAttribute("drive_count")>
        Private Function GetDriveCount(ByVal args As Object()) As Object
            Return UnitStatus.GetIndoorDriveCount
        End Function

        <InvokeAttribute("cool_count")>
        Private Function GetCoolCount(ByVal args As Object()) As Object
            Return UnitStatus.GetIndoorModeCount(_defaults.CoolModeName)
        End Function

        <InvokeAttribute("heat_count")>
        Private Function GetHeatCount(ByVal args As Object()) As Object
            Return UnitStatus.GetIndoorModeCount(_defaults.HeatModeName)
        End Function

        <InvokeAttribute("fan_count")>
        Private Function GetFanCount(ByVal args As Object()) As Object
            Return UnitStatus.GetIndoorModeCount(_defaults.FanModeName)
        End Function

        <InvokeAttribute("outdoor_count_with_backup")>
        Private Function GetOutdoorCountWithBackup(ByVal args As Object()) As Object
            Return UnitStatus.OutdoorCountWithBackup
        End Function

        <InvokeAttribute("outdoor_disable")>
        Private Function GetOutdoorDisabled(ByVal args As Object()) As Object

            ' Stays 0 when args has fewer than four elements or args(3) is not numeric, because
            ' ElementAtOrDefault yields Nothing and TryParse then fails.
            Dim no = 0
            Integer.TryParse((Convert.ToString(args.ElementAtOrDefault(3))), no)

            ' The number is used as the Outdoors index directly; shipped_refrigerant subtracts 1
            ' from its number first.
            Return UnitStatus.Outdoors(no).Disabled
        End Function

        <InvokeAttribute("total_outdoor_hp")>
        Private Function GetOutdoorTotalHorsepower(ByVal args As Object()) As Object
            Return UnitStatus.GetOutdoorTotalHorsepower
        End Function

        <InvokeAttribute("total_outdoor_capacity")>
        Private Function GetOutdoorTotalCapacity(ByVal args As Object()) As Object
            Return UnitStatus.GetOutdoorTotalCapacity
        End Function

        <InvokeAttribute("common_outdoor_hp_1")>
        Private Function GetOutdoorCommonHorsepower1(ByVal args As Object()) As Object
            ' Reads the first outdoor unit only.
            Return UnitStatus.Outdoors(0).Horsepower
        End Function

        <InvokeAttribute("common_outdoor_capacity_1")>
        Private Function GetOutdoorCommonCapacity1(ByVal args As Object()) As Object
            Return UnitStatus.Outdoors(0).Capacity
        End Function

        <InvokeAttribute("total_indoor_capacity")>
        Private Function GetIndoorTotalCapacity(ByVal args As Object()) As Object
            Return UnitStatus.GetIndoorTotalCapacity
        End Function

        <InvokeAttribute("total_capacity_rate")>
        Private Function GetTotalCapacityRate(ByVal args As Object()) As Object
            Return UnitStatus.GetTotalCapacityRate
        End Function

        <InvokeAttribute("unit_type")>
        Private Function GetUnitType(ByVal args As Object()) As Object

            ' args(0) is a comma-separated list of ranges. Each range is parsed and read from the
            ' drawing buffer, and the values are kept in argument order.
            Dim argument = Convert.ToString(args(0))

            Dim valueList = New List(Of Long)()

            For Each item In argument.Split(","c)

                Dim itemRange = Range.Parse(item)

                valueList.Add(GetProtocolValue(DrawingBuffer.Data, itemRange))

            Next

            ' Checks run in a fixed order, and the first match wins: first value nonzero gives 1,
            ' then second value nonzero gives 4, then the third value is classified (50–53 gives
            ' 2, 60–61 gives 3, 62–63 gives 6, 55–59 gives 5). Any other case, including a third
            ' value of 54 or no third range, gives 0. For example, values 0, 0, 57 give 5. If the
            ' first value is 0, at least two ranges must be given or indexing valueList(1) throws.
            If valueList(0) <> 0 Then
                Return 1
            ElseIf valueList(1) <> 0 Then
                Return 4
            ElseIf valueList.Count >= 3 AndAlso 50 <= valueList(2) AndAlso valueList(2) <= 53 Then
                Return 2
            ElseIf valueList.Count >= 3 AndAlso (valueList(2) = 60 OrElse valueList(2) = 61) Then
                Return 3
            ElseIf valueList.Count >= 3 AndAlso (valueList(2) = 62 OrElse valueList(2) = 63) Then
                Return 6
            ElseIf valueList.Count >= 3 AndAlso (55 <= valueList(2) AndAlso valueList(2) <= 59) Then
                Return 5
            End If

            Return 0
        End Function

        <InvokeAttribute("shipped_refrigerant")>
        Private Function GetShippedRefrigerant(ByVal args As Object()) As Object

            ' args(3) is one-based, so 1 reads Outdoors(0).
            Dim no = Convert.ToInt32(args(3))

            Dim outdoorCapacity As Double = UnitStatus.Outdoors(no - 1).Capacity

            ' The calculator is requested per call with the current system unit number and status,
            ' and the volume is expressed in the analyzer's capacity unit.
            Return RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus) _
                                        .GetShippedVolume(outdoorCapacity, CapacityUnit)

        End Function

        <InvokeAttribute("total_shipped_refrigerant")>
        Private Function GetTotalShipedRefrigerant(ByVal args As Object()) As Object

            Return RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus) _
                                        .GetTotalShippedVolume(CapacityUnit)

        End Function

        <InvokeAttribute("fresh_air_ratio")>
        Private Function GetIndoorFreshAirRatio(ByVal args As Object()) As Object

            Return RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus) _
                                        .GetIndoorFreshAirRatio()

        End Function

        <InvokeAttribute("revise_refrigerant")>
        Private Function GetReviseRefrigerant(ByVal args As Object()) As Object

            Return RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus) _
                                        .GetReviseRefrigerant(CapacityUnit)

        End Function

        <InvokeAttribute("revise_coefficient")>
        Private Function GetReviseCoefficient(ByVal args As Object()) As Object

            Return RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus) _
                                        .GetReviseCoefficient()

        End Function

        <InvokeAttribute("refrigerant_level")>
        Private Function GetRefrigerantLevel(ByVal args As Object()) As Object

            Return RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus) _
                                        .GetLevel()

        End Function

        <InvokeAttribute("temporary_refrigerant_level")>
        Private Function GetTemporaryRefrigerantLevel(ByVal args As Object()) As Object

            Return RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus) _
                                        .GetTemporatyLevel()

        End Function

        <InvokeAttribute("volume_a")>
        Private Function GetVolumeA(ByVal args As Object()) As Object

            Return RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus) _
                                        .GetVolumeA(CapacityUnit)

        End Function

        <InvokeAttribute("volume_b")>
        Private Function GetVolumeB(ByVal argas As Object()) As Object

            Return RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus) _
                                        .GetVolumeB(CapacityUnit)

        End Function

        <InvokeAttribute("volume_c")>
        Private Function GetVolumeC(ByVal argas As Object()) As Object

            Return RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus) _
                                        .GetVolumeC(CapacityUnit)

        End Function

        <InvokeAttribute("volume_d")>
        Private Function GetVolumeD(ByVal argas As Object()) As Object

            Return RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus) _
                                        .GetVolumeD(CapacityUnit)

        End Function

        <InvokeAttribute("hard_flow")>
        Private Function GetHardFlowStatus(ByVal args As Object()) As Object

            Dim value = args(3)

            ' Forces 0 when the calculator reports hard flow. Otherwise the incoming value from
            ' args(3) is passed through unchanged.
            If RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus).CheckHardFlow() Then
                Return 0
            End If

            Return value

        End Function

        <InvokeAttribute("over_filling")>
        Private Function GetOverFillingStatus(ByVal args As Object()) As Object

            Dim value = args(3)

            ' Forces 1 when the calculator reports over-filling. Otherwise args(3) is returned as
            ' received.
            If RefrigerantCalculater.Instance(_systemUnit.No, _unitStatus).CheckOverFilling() Then
                Return 1
            End If

            Return value
        End Function

        <InvokeAttribute("indoor_tf")>
        Private Function GetTF(ByVal args As Object()) As Object

            ' The number is passed to the temperature calculator as given, with no one-based
            ' adjustment; the other temperature handlers below do the same.
            Dim no = Convert.ToInt32(args(3))

            Return TemperatureCalculater.Instance(_systemUnit.No, _unitStatus).GetTF(no)
        End Function

        <InvokeAttribute("indoor_ta")>
        Private Function GetTA(ByVal args As Object()) As Object

            Dim no = Convert.ToInt32(args(3))

            Return TemperatureCalculater.Instance(_systemUnit.No, _unitStatus).GetTA(no)
        End Function

        <InvokeAttribute("indoor_tc1")>
        Private Function GetTC1(ByVal args As Object()) As Object

            Dim no = Convert.ToInt32(args(3))

            Return TemperatureCalculater.Instance(_systemUnit.No, _unitStatus).GetTC1(no)
        End Function

        <InvokeAttribute("indoor_tc2")>
        Private Function GetTC2(ByVal args As Object()) As Object

            Dim no = Convert.ToInt32(args(3))

            Return TemperatureCalculater.Instance(_systemUnit.No, _unitStatus).GetTC2(no)
        End Function

        <InvokeAttribute("indoor_tcj")>
        Private Function GetTCJ(ByVal args As Object()) As Object

            Dim no = Convert.ToInt32(args(3))

            Return TemperatureCalculater.Instance(_systemUnit.No, _unitStatus).GetTCJ(no)
        End Function

        <InvokeAttribute("indoor_toa")>
        Private Function GetTOA(ByVal args As Object()) As Object

            Dim no = Convert.ToInt32(args(3))

            Return TemperatureCalculater.Instance(_systemUnit.No, _unitStatus).GetTOA(no)
        End Function

        <InvokeAttribute("indoor_tsa")>
        Private Function GetTSA(ByVal args As Object()) As Object

            Dim no = Convert.ToInt32(args(3))

            Return TemperatureCalculater.Instance(_systemUnit.No, _unitStatus).GetTSA(no)
        End Function

        <InvokeAttribute("indoor_tadifference")>
        Private Function GetTADifference(ByVal args As Object()) As Object

            Dim no = Convert.ToInt32(args(3))

            Return TemperatureCalculater.Instance(_systemUnit.No, _unitStatus).GetTADifference(no)
        End Function

        <InvokeAttribute("indoor_tfdifference")>
        Private Function GetTFDifference(ByVal args As Object()) As Object

            Dim no = Convert.ToInt32(args(3))

            Return TemperatureCalculater.Instance(_systemUnit.No, _unitStatus).GetTFDifference(no)
        End Function

        <InvokeAttribute("revise_condition_temperature")>
        Private Function GetReviseConditionTemperature(ByVal args As Object()) As Object

            Dim no = Convert.ToInt32(args(3))

            Return TemperatureCalculater.Instance(_systemUnit.No, _unitStatus).GetReviseConditionTemperature(no)
        End Function

        <InvokeAttribute("relative_capacity")>
        Private Function GetRelativeCapacity(ByVal args As Object()) As Object

            Dim no = Convert.ToInt32(args(3))

            Return TemperatureCalculater.Instance(_systemUnit.No, _unitStatus).GetRelativeCapacity(no)
        End Function

        <InvokeAttribute("pressure_unit")>
        Private Function GetPressureUnitString(ByVal args As Object()) As Object
            ' The unit strings come from the base analyzer's current unit settings.
            Return PressureUnitString
        End Function

        <InvokeAttribute("temperature_unit")>
        Private Function GetTemperatureUnitString(ByVal args As Object()) As Object
            Return TemperatureUnitString
        End Function

        <InvokeAttribute("capacity_unit")>
        Private Function GetCapacityUnitString(ByVal args As Object()) As Object
            Return CapacityUnitString
        End Function

        <InvokeAttribute("weight_unit")>
        Private Function GetWeightUnitString(ByVal args As Object()) As Object
            Return WeightUnitString
        End Function

        <InvokeAttribute("upcontrol")>
        Private Function GetUpControlValue(ByVal args As Object()) As Object
            ' Reads the system control flags from the unit status snapshot.
            Return _unitStatus.SystemControl.UpControl
        End Function

        <InvokeAttribute("downcontrol")>
        Private Function GetDownControlValue(ByVal args As Object()) As Object
            Return _unitStatus.SystemControl.DownControl
        End Function

        <InvokeAttribute("endian")>
        Private Function GetEndian(args As Object()) As Object
            ' Goes through the Endian property, so it also triggers the capacity-group lookup.
            Return Endian
        End Function

        <InvokeAttribute("phase_system")>
        Private Function GetPhaseSystem(args As Object()) As Object
            LoadCapacityGroup()
            ' Falls back to 3 when no capacity group could be resolved.
            Return If(_capacityGroup?.PhaseSystem, 3)
        End Function

        <InvokeAttribute("board")>
        Private Function GetBoard(args As Object()) As Object
            ' Returns the endian value in integer form.
            Return Convert.ToInt32(GetEndian(args))
        End Function

        <InvokeAttribute("outdoor_fan_count")>
        Private Function GetOutdoorFanCount(args As Object()) As Object
            LoadCapacityGroup()
            ' Returns 101 when the group has the Serial2Fan extension, otherwise the group's fan
            ' count. With no group, the null-propagated flag test counts as False and FanCount
            ' falls back to 0.
            Return If(_capacityGroup?.Extensions.HasFlag(CapacityExtension.Serial2Fan), 101, If(_capacityGroup?.FanCount, 0))
        End Function

        <InvokeAttribute("renewal_value")>
        Private Function GetRenewalValue(args As Object()) As Object
            ' Converts the renewal flag to 1 or 0.
            Return If(_unitStatus.IsRenewal, 1, 0)
        End Function

        <InvokeAttribute("jumper")>
        Private Function GetJumper(args As Object()) As Object

            ' args(3) names the jumper whose value is looked up.
            Dim key As String = args(3).ToString()

            ' The jumper value is parsed from its string form, so it must read as True or False;
            ' any other text makes Boolean.Parse throw.
            Return If(Boolean.Parse(_unitStatus.SystemControl.Jumper.GetValue(key).ToString()), 1, 0)

        End Function

        <InvokeAttribute("group_no")>
        Private Function GetGroupNo(args As Object()) As Object
            Return _systemUnit.Group
        End Function

        <InvokeAttribute("saving_refrigerant")>
        Private Function GetSavingRefrigerant(args As Object()) As Object
            LoadCapacityGroup()
            ' Returns 1 only when a group is loaded and has the SavingRefrigerant extension; 0
            ' otherwise.
            Return If(_capacityGroup?.Extensions.HasFlag(CapacityExtension.SavingRefrigerant), 1, 0)
        End Function

        <InvokeAttribute("extension_power")>
        Private Function GetExtensionPower(args As Object()) As Object
            LoadCapacityGroup()
            ' Returns 1 only when a group is loaded and carries ExtensionPower.
            Return If(_capacityGroup?.Extensions.HasFlag(CapacityExtension.ExtensionPower), 1, 0)
        End Function

        <InvokeAttribute("temperature_fixedpoint")>
        Private Function GetTemperatureFromFixedPointNumber(args As Object()) As Object

            ' args(2) must be a PatternEntity; any other type makes TryCast return Nothing and
            ' pattern.Value then throws.
            Dim pattern = TryCast(args(2), Ds.PatternEntity)
            Dim fixedPointNumber = Convert.ToInt32(args(3))

            Dim x = Convert.ToInt32(pattern.Value)

            Return CalcUtility.ToDoubleFromFixedPointNumber(fixedPointNumber, x)

        End Function

        <InvokeAttribute("pressure_fixedpoint")>
        Private Function GetPressureFromFixedPointNumber(args As Object()) As Object

            Dim pattern = TryCast(args(2), Ds.PatternEntity)
            Dim fixedPointNumber = Convert.ToInt32(args(3))

            Dim x = Convert.ToInt32(pattern.Value)

            ' Decodes the same way as the temperature handler, then passes the result to ToAt as a
            ' KPascalG value.
            Return ConvertUtility.ToAt(CalcUtility.ToDoubleFromFixedPointNumber(fixedPointNumber, x),
                                       ConvertUtility.PressureUnits.KPascalG)

        End Function


        ''' <summary>
        ''' Resolves _capacityGroup by finding the outdoor model whose SystemType equals the system
        ''' unit number, then that model's group whose No equals the unit's Group.
        ''' </summary>
        Private Sub LoadCapacityGroup()
            ' 為了保證當前只讀取一次資料庫，所以使用_modelLoaded標示是否已經讀取過
            ' 這麼做的原因是：有可能讀入的資料為空
            If _modelCollection Is Nothing AndAlso Not _modelLoaded Then
                Dim modelMgr As ModelManager = New ModelManager()
                _modelCollection = modelMgr.Read()?.OutdoorModels
                _modelLoaded = True
            End If

            ' Without a model collection the group stays as it was, so callers must tolerate
            ' Nothing.
            If _modelCollection Is Nothing Then Return
            ' A cached group is reused only while its number still matches the unit's Group; if
            ' the Group changes, it is looked up again.
            If _capacityGroup IsNot Nothing AndAlso _capacityGroup.No = _systemUnit.Group Then Return

            Dim model As Ds.OutdoorModel = _modelCollection.
                                            FirstOrDefault(Function(m) m.SystemType = _systemUnit.No)

            ' No matching model leaves any previously cached group in place.
            If model Is Nothing Then Return

            ' First throws if the model has no group with the unit's Group number.
            _capacityGroup = model.Groups.First(Function(g) g.No = _systemUnit.Group)

        End Sub

    End Class

End Namespace
