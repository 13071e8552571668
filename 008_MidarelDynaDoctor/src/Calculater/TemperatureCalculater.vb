' Turns the live status of each indoor unit into the temperature figures the program shows and
' calculates with: condition temperatures, correction coefficients, relative capacity and
' formatted sensor readings. A single shared instance holds the unit status and a defaults table.
' The Instance overloads create that instance once and afterwards only refresh its state, so every
' caller shares it. The numeric methods return 0 unless the unit is connected and running in the
' cool or heat mode named by the defaults, and they build on each other: the condition temperature
' feeds the coefficient lookup, and both feed the revised temperature and the relative capacity.
' The string getters need only a connection, return the sensor-disabled marker when a reading is
' unavailable, and apply fixed offsets for unit types listed as fresh-air types.
Imports Midarel.DynaDoctor.Entity
Imports VALRIVIA.Framework.Util

Namespace Calculater
''' <summary>
''' 温度(℃)計算クラス
''' </summary>
Public Class TemperatureCalculater
    Inherits AbstractCalculater

    ''' <summary>
    ''' The one shared instance returned by both Instance overloads; it is created on the first call
    ''' and reused on every later one.
    ''' </summary>
    Private Shared _instance As TemperatureCalculater

    ''' <summary>
    ''' Defaults table holding the mode names, coefficient tables, relative-capacity equations and
    ''' fresh-air type codes; after construction only the DefaultsEntity overload of Instance
    ''' replaces it.
    ''' </summary>
    Private _defaults As DefaultsEntity
    ''' <summary>
    ''' 初期値を取得します。
    ''' </summary>
    Public ReadOnly Property Defaults As DefaultsEntity
        Get
            Return _defaults
        End Get
    End Property

    ''' <summary>
    ''' Text the string getters return instead of a number when the unit is disconnected, the sensor
    ''' is not enabled, or (for TCJ in fresh-air heat mode) the reading is hidden.
    ''' </summary>
    Public Shared ReadOnly SensorDisabledValue As String = "----"

    Private Sub New(ByVal systemType As Integer, ByVal unitStatus As UnitStatusEntity)
        MyBase.New(systemType, unitStatus)
        ' Loads the defaults through DefaultsManager and keeps only the entry for the given system
        ' type.
        Dim mgr As New Manager.DefaultsManager
        _defaults = mgr.Read().GetDefault(systemType)
        Return
    End Sub

    Private Sub New(defaults As DefaultsEntity, ByVal unitStatus As UnitStatusEntity)
        ' The system type is taken from the defaults themselves, so the base class and the table
        ' always agree.
        MyBase.New(defaults.SystemType, unitStatus)
        _defaults = defaults
        Return
    End Sub

    ''' <summary>
    ''' systemType is used only while no instance exists; later calls keep the defaults already
    ''' loaded and just swap in the new unit status, so a different system type has to come in
    ''' through the DefaultsEntity overload.
    ''' </summary>
    Public Shared Function Instance(ByVal systemType As Integer, ByVal unitStatus As UnitStatusEntity) As TemperatureCalculater
        If _instance Is Nothing Then
            _instance = New TemperatureCalculater(systemType, unitStatus)
        Else
            _instance.SetUnitStatus(unitStatus)
        End If

        Return _instance
    End Function
    ''' <summary>
    ''' Unlike the overload above, this one also replaces the defaults on an existing instance, so
    ''' the last defaults passed apply to every caller.
    ''' </summary>
    Public Shared Function Instance(defaults As DefaultsEntity, ByVal unitStatus As UnitStatusEntity) As TemperatureCalculater
        If _instance Is Nothing Then
            _instance = New TemperatureCalculater(defaults, unitStatus)
        Else
            _instance._defaults = defaults
            _instance.SetUnitStatus(unitStatus)
        End If

        Return _instance
    End Function

    ''' <summary>
    ''' 指定された室内機の補正条件温度[℃]を取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>補正条件温度[℃]、0[℃]</returns>
    Public Function GetReviseConditionTemperature(ByVal indoorNo As Integer) As Double
        ' indoorNo is 1-based: unit 1 is element 0 of Indoors.
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        Dim temperature As Double = GetConditionTemperature(indoorNo)
        ' Only fresh-air unit types get the correction. For them the result is the condition
        ' temperature times a coefficient looked up from that same unrevised temperature, e.g. 8.0
        ' with a coefficient of 1.25 gives 10.0; other types return the condition temperature
        ' unchanged.
        If (Defaults.FreshAirTypeCode.Contains(indoor.Type)) Then
            temperature *= GetCoefficient(indoorNo, temperature)
        End If
        Return temperature
    End Function

    ''' <summary>
    ''' 指定された室内機の条件温度[℃]を取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>条件温度[℃]、0[℃]</returns>
    Public Function GetConditionTemperature(ByVal indoorNo As Integer) As Double
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        ' A unit that is disconnected or not in the Run drive state yields 0, and the coefficient
        ' and capacity methods apply the same guard.
        If (Not indoor.Connect() OrElse indoor.Drive <> IndoorStatusEntity.DriveType.Run) Then Return 0
        ' Mode names are compared after upper-casing, so names in the defaults only match if they
        ' are upper-case; any mode other than cool or heat yields 0.
        Dim modeName = indoor.OperationMode.ToUpperInvariant()
        If (modeName = Defaults.CoolModeName) Then
            ' Cool mode: TC1 minus TCJ, e.g. 12 and 5 give 7.
            Return indoor.Temperature.TC1 - indoor.Temperature.TCJ
        ElseIf (modeName = Defaults.HeatModeName) Then
            ' Heat mode subtracts TC2 from TG and falls back to TCJ when the TC2 sensor is not
            ' enabled, e.g. TG 45 with TC2 30 gives 15.
            If (indoor.Temperature.TC2.Enabled()) Then
                Return indoor.Temperature.TG - indoor.Temperature.TC2
            Else
                Return indoor.Temperature.TG - indoor.Temperature.TCJ
            End If
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' 指定された室内機の運転中の温度に応じた補正係数を取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>補正係数</returns>
    Public Function GetCoefficient(ByVal indoorNo As Integer) As Double
        ' Looks the coefficient up from the unit's current condition temperature.
        Return GetCoefficient(indoorNo, GetConditionTemperature(indoorNo))
    End Function
    ''' <summary>
    ''' 指定された室内機とシステムデータ上の温度に応じた補正係数を取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <param name="temperature">温度</param>
    ''' <returns>補正係数</returns>
    Public Function GetCoefficient(ByVal indoorNo As Integer, ByVal temperature As Double) As Double
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        ' A disconnected or stopped unit gets coefficient 0, whatever temperature is passed in.
        If (Not indoor.Connect() OrElse indoor.Drive <> IndoorStatusEntity.DriveType.Run) Then Return 0
        Dim result As Double
        ' The temperature goes through RoundDown with 0 digits before the table lookup, so 7.8 and
        ' 7.0 read the same entry.
        Dim ceilTemperature As Double = NumberUtils.RoundDown(temperature, 0)
        Dim modeName = indoor.OperationMode.ToUpperInvariant()
        If (modeName = Defaults.CoolModeName) Then
            ' Cool and heat use separate coefficient tables from the defaults; a mode matching
            ' neither gives 0.
            result = Defaults.CoolCoefficient.GetValue(ceilTemperature)
        ElseIf (modeName = Defaults.HeatModeName) Then
            result = Defaults.HeatCoefficient.GetValue(ceilTemperature)
        Else
            result = 0
        End If
        Return result
    End Function

    ''' <summary>
    ''' 指定された室内機の相対能力を取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>相対能力、0</returns>
    Public Function GetRelativeCapacity(ByVal indoorNo As Integer) As Double
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        If (Not indoor.Connect() OrElse indoor.Drive <> IndoorStatusEntity.DriveType.Run) Then Return 0
        Dim modeName As String = indoor.OperationMode.ToUpperInvariant()
        If (modeName = Defaults.CoolModeName) Then
            ' Cool mode feeds TA minus TCJ into the cool equation. The coefficient it is
            ' multiplied by comes from the condition temperature (TC1 minus TCJ), not from this
            ' difference; an equation value of 0.9 with a coefficient of 1.1 gives 0.99.
            Return Defaults.CoolRelativeEquation.GetValue(indoor.Temperature.TA - indoor.Temperature.TCJ) * GetCoefficient(indoorNo)
        ElseIf (modeName = Defaults.HeatModeName) Then
            ' Heat mode feeds TG minus TA into the heat equation and scales it by the coefficient
            ' in the same way.
            Return Defaults.HeatRelativeEquation.GetValue(indoor.Temperature.TG - indoor.Temperature.TA) * GetCoefficient(indoorNo)
        Else
            Return 0
        End If
    End Function


    ''' <summary>
    ''' 指定された室内機のTFを取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>TF[℃]、センサー未設定時は"----"</returns>
    Public Function GetTF(ByVal indoorNo As Integer) As String
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        ' Unlike the numeric methods, the display getters check only the connection, so a stopped
        ' unit still shows its readings.
        If (Not indoor.Connect()) Then Return SensorDisabledValue
        If (Not indoor.Temperature.TF.Enabled()) Then Return SensorDisabledValue
        ' Formatted with one decimal place using the current culture's separator, e.g. 21.26 shows
        ' as 21.3.
        Return indoor.Temperature.TF.Value.ToString("f1")
    End Function

    ''' <summary>
    ''' 指定された室内機のTAを取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>TA[℃]、センサー未設定時は"----"</returns>
    Public Function GetTA(ByVal indoorNo As Integer) As String
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        If (Not indoor.Connect()) Then Return SensorDisabledValue
        If (Not indoor.Temperature.TA.Enabled()) Then Return SensorDisabledValue
        ' Fresh-air types get an offset that depends on the mode. In heat mode the
        ' ContantsFreshAirConfiguration type shows TA minus 20 and other fresh-air types show TA
        ' as read. In cool mode every fresh-air type shows TA plus 6, e.g. 25.0 becomes 31.0.
        ' Other modes fall through to the raw value.
        If (_defaults.FreshAirTypeCode.Contains(indoor.Type)) Then
            Select Case indoor.OperationMode.ToUpperInvariant()
                Case _defaults.HeatModeName
                    If (indoor.Type = _defaults.ContantsFreshAirConfiguration) Then
                        Return (indoor.Temperature.TA.Value - 20.0R).ToString("f1")
                    Else
                        Return indoor.Temperature.TA.Value.ToString("f1")
                    End If
                Case _defaults.CoolModeName
                    Return (indoor.Temperature.TA.Value + 6.0R).ToString("f1")
            End Select
        End If

        Return indoor.Temperature.TA.Value.ToString("f1")
    End Function

    ''' <summary>
    ''' 指定された室内機のTC1を取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>TC1[℃]、センサ未設定時は"----"</returns>
    Public Function GetTC1(ByVal indoorNo As Integer) As String
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        If (Not indoor.Connect()) Then Return SensorDisabledValue
        If (Not indoor.Temperature.TC1.Enabled()) Then Return SensorDisabledValue
        ' For fresh-air types in cool mode the shown TC1 is TC1 plus the TF difference minus the
        ' TA difference plus 12, e.g. 10 + 3 - 1 + 12 gives 24.0.
        If (_defaults.FreshAirTypeCode.Contains(indoor.Type) AndAlso indoor.OperationMode.ToUpperInvariant() = _defaults.CoolModeName) Then
            Dim tfDifference As Double = indoor.Temperature.TFDifference.Value
            Dim taDifference As Double = indoor.Temperature.TADifference.Value
            Return (indoor.Temperature.TC1.Value + tfDifference - taDifference + 12.0R).ToString("f1")
        End If
        Return indoor.Temperature.TC1.Value.ToString("f1")
    End Function

    ''' <summary>
    ''' 指定された室内機のTC2を取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>TC2[℃]、センサ未設定時は"----"</returns>
    Public Function GetTC2(ByVal indoorNo As Integer) As String
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        If (Not indoor.Connect()) Then Return SensorDisabledValue
        ' This TC2 check runs before the fresh-air branch, so a disabled TC2 shows the marker even
        ' where the value would be derived from TCJ.
        If (Not indoor.Temperature.TC2.Enabled()) Then Return SensorDisabledValue
        If (_defaults.FreshAirTypeCode.Contains(indoor.Type) AndAlso indoor.OperationMode.ToUpperInvariant() = _defaults.HeatModeName) Then
            Dim tfDifference As Double = indoor.Temperature.TFDifference.Value
            Dim taDifference As Double = indoor.Temperature.TADifference.Value

            ' Fresh-air heat mode derives TC2 from TCJ plus both differences minus a correction.
            ' The ContantsFreshAirConfiguration type uses a fixed 29, e.g. 40 + 2 + 1 - 29 gives
            ' 14.0. The AllFreshAirConfiguration type uses AllFreshAirTC2Correction from the
            ' defaults. Other fresh-air types fall through to the raw TC2.
            If indoor.Type = _defaults.ContantsFreshAirConfiguration Then
                Dim correctionValue As Double = 29.0R
                Return (indoor.Temperature.TCJ.Value + tfDifference + taDifference - correctionValue).ToString("f1")
            ElseIf indoor.Type = _defaults.AllFreshAirConfiguration Then
                Dim correctionValue As Double = _defaults.AllFreshAirTC2Correction
                Return (indoor.Temperature.TCJ.Value + tfDifference + taDifference - correctionValue).ToString("f1")
            End If

        End If
        Return indoor.Temperature.TC2.Value.ToString("f1")
    End Function

    ''' <summary>
    ''' 指定された室内機のTCJを取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>TCJ[℃]、センサー未設定時は"----"</returns>
    Public Function GetTCJ(ByVal indoorNo As Integer) As String
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        If (Not indoor.Connect()) Then Return SensorDisabledValue
        If (Not indoor.Temperature.TCJ.Enabled()) Then Return SensorDisabledValue
        ' In fresh-air heat mode TCJ is shown as the marker even when its sensor is enabled;
        ' GetTC2 builds its value from TCJ in this same case.
        If (_defaults.FreshAirTypeCode.Contains(indoor.Type) AndAlso indoor.OperationMode.ToUpperInvariant() = _defaults.HeatModeName) Then
            Return SensorDisabledValue
        End If
        Return indoor.Temperature.TCJ.Value.ToString("f1")
    End Function

    ''' <summary>
    ''' 指定された室内機のTOAを取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>TOA[℃]、センサー未設定時は"----"</returns>
    Public Function GetTOA(ByVal indoorNo As Integer) As String
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        If (Not indoor.Connect()) Then Return SensorDisabledValue
        If (Not indoor.Temperature.TOA.Enabled()) Then Return SensorDisabledValue
        Return indoor.Temperature.TOA.Value.ToString("f1")
    End Function

    ''' <summary>
    ''' 指定された室内機のTSAを取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>TSA[℃]、センサー未設定時は"----"</returns>
    Public Function GetTSA(ByVal indoorNo As Integer) As String
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        If (Not indoor.Connect()) Then Return SensorDisabledValue
        If (Not indoor.Temperature.TSA.Enabled()) Then Return SensorDisabledValue
        Return indoor.Temperature.TSA.Value.ToString("f1")
    End Function

    ''' <summary>
    ''' 指定された室内機のTA差を取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>TA差[℃]、未接続時は"----"</returns>
    Public Function GetTADifference(ByVal indoorNo As Integer) As String
        ' These TA and TF differences are the same values the fresh-air TC1 and TC2 corrections
        ' add in.
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        If (Not indoor.Connect()) Then Return SensorDisabledValue
        If (Not indoor.Temperature.TADifference.Enabled()) Then Return SensorDisabledValue
        Return indoor.Temperature.TADifference.Value.ToString("f1")
    End Function


    ''' <summary>
    ''' 指定された室内機のTF差を取得します。
    ''' </summary>
    ''' <param name="indoorNo">室内機番号</param>
    ''' <returns>TF差[℃]、未接続時は"----"</returns>
    Public Function GetTFDifference(ByVal indoorNo As Integer) As String
        Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(indoorNo - 1)
        If (Not indoor.Connect()) Then Return SensorDisabledValue
        If (Not indoor.Temperature.TFDifference.Enabled()) Then Return SensorDisabledValue
        Return indoor.Temperature.TFDifference.Value.ToString("f1")
    End Function
End Class
End Namespace
