Namespace Common.Util
    ''' <summary>
    ''' 単位の列挙体と単位変換メソッドを収録するモジュールです。
    ''' </summary>
    Public Module ConvertUtils

        ''' <summary>
        ''' 能力の単位を表します。
        ''' </summary>
        Public Enum PowerUnits
            ''' <summary>馬力</summary>
            HorsePower
            ''' <summary>冷凍トン</summary>
            RefTon
            ''' <summary>kBtu/h</summary>
            KBtu
            ''' <summary>未設定</summary>
            Undefined
            ''' <summary>
            ''' Names the program uses for the same units.
            ''' </summary>
            PS = HorsePower
            RT = RefTon
        End Enum

        ''' <summary>
        ''' 重さの単位を表します。
        ''' </summary>
        Public Enum GravityUnits
            ''' <summary>kg</summary>
            Kilogram
            ''' <summary>lbs</summary>
            American
            ''' <summary>
            ''' The name the program uses for kilograms.
            ''' </summary>
            Metric = Kilogram
        End Enum

        ''' <summary>
        ''' 温度の単位を表します。
        ''' </summary>
        Public Enum TemperatureUnits
            Celsius
            Fahrenheit
        End Enum

        ''' <summary>1 冷凍トンあたりの kW</summary>
        Private Const KilowattPerRefTon As Double = 3.5169
        ''' <summary>1 馬力あたりの kW</summary>
        Private Const KilowattPerHorsePower As Double = 0.7355
        ''' <summary>1 kBtu/h あたりの kW</summary>
        Private Const KilowattPerKBtu As Double = 0.29307
        ''' <summary>1 lb あたりの kg</summary>
        Private Const KilogramPerPound As Double = 0.45359237

        ''' <summary>
        ''' 摂氏を指定の単位の温度に変換します。
        ''' </summary>
        Public Function ConvertTemperature(celsius As Double, unit As TemperatureUnits) As Double
            If unit = TemperatureUnits.Fahrenheit Then Return celsius * 9 / 5 + 32
            Return celsius
        End Function

        ''' <summary>
        ''' 馬力を指定の単位の能力に変換します。
        ''' </summary>
        Public Function ConvertPower(horsePower As Double, unit As PowerUnits) As Double
            Select Case unit
                Case PowerUnits.RefTon
                    Return horsePower * KilowattPerHorsePower / KilowattPerRefTon
                Case PowerUnits.KBtu
                    Return horsePower * KilowattPerHorsePower / KilowattPerKBtu
                Case Else
                    Return horsePower
            End Select
        End Function

        ''' <summary>
        ''' kg を指定の単位の重さに変換します。
        ''' </summary>
        Public Function ConvertGravity(kilogram As Double, unit As GravityUnits) As Double
            If unit = GravityUnits.American Then Return kilogram / KilogramPerPound
            Return kilogram
        End Function

    End Module
End Namespace

Namespace Global.Midarel.Common.Util
    ''' <summary>
    ''' 圧力・長さの単位の列挙体と単位変換メソッドを収録するモジュールです。
    ''' </summary>
    Public Module ConvertUtils

        ''' <summary>
        ''' 圧力の単位を表します。
        ''' </summary>
        Public Enum PressureUnits
            ''' <summary>MPa</summary>
            MegaPascal
            ''' <summary>kgf/cm2G</summary>
            KgCm2G
            ''' <summary>psi</summary>
            Psi
            ''' <summary>kPaG</summary>
            KPascalG
            ''' <summary>
            ''' The name the program uses for megapascals.
            ''' </summary>
            MPa = MegaPascal
        End Enum

        ''' <summary>
        ''' 長さの単位を表します。
        ''' </summary>
        Public Enum LengthUnits
            Meter
            Feet
        End Enum

        ''' <summary>1 kgf/cm2 あたりの kPa</summary>
        Private Const KiloPascalPerAt As Double = 98.0665
        ''' <summary>1 psi あたりの kPa</summary>
        Private Const KiloPascalPerPsi As Double = 6.894757

        ''' <summary>
        ''' 指定の単位の圧力を kgf/cm2（工学気圧）に変換します。
        ''' </summary>
        Public Function ToAt(value As Double, unit As PressureUnits) As Double
            Return ToKiloPascal(value, unit) / KiloPascalPerAt
        End Function

        ''' <summary>
        ''' kgf/cm2（工学気圧）を指定の単位の圧力に変換します。
        ''' </summary>
        Public Function FromAt(value As Double, unit As PressureUnits) As Double
            Return value * KiloPascalPerAt / ToKiloPascal(1, unit)
        End Function

        Private Function ToKiloPascal(value As Double, unit As PressureUnits) As Double
            Select Case unit
                Case PressureUnits.MegaPascal
                    Return value * 1000
                Case PressureUnits.KgCm2G
                    Return value * KiloPascalPerAt
                Case PressureUnits.Psi
                    Return value * KiloPascalPerPsi
                Case Else
                    Return value
            End Select
        End Function

    End Module
End Namespace
