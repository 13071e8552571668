Imports Midarel.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils
Imports Xunit

Namespace Core
    Public Class ConvertUtilsTests

        ''' <summary>
        ''' ToAt converts into the technical atmosphere and FromAt converts out of it, so every
        ''' pressure unit is reached through that one scale.
        ''' </summary>
        <Fact>
        Public Sub Pressure_GoesThroughTheTechnicalAtmosphere()
            ' 98.0665 kPaG is 1 kgf/cm2G; the analyzer shows it in the chosen unit.
            Dim at As Double = ToAt(98.0665, PressureUnits.KPascalG)
            Assert.Equal(1.0, at, 6)
            ' 1 at gives 0.0980665 MPa, 1 kgf/cm2G and about 14.2233 psi; the last assertion
            ' converts MegaPascal back to 1 at.
            Assert.Equal(0.0980665, FromAt(at, PressureUnits.MPa), 6)
            Assert.Equal(1.0, FromAt(at, PressureUnits.KgCm2G), 6)
            Assert.Equal(14.2233, FromAt(at, PressureUnits.Psi), 3)
            Assert.Equal(1.0, ToAt(0.0980665, PressureUnits.MegaPascal), 6)
        End Sub

        <Fact>
        Public Sub Temperature_Capacity_AndWeight_ConvertFromTheBaseUnits()
            ' Temperatures start in Celsius: 25 × 9/5 + 32 = 77, and Celsius returns the value
            ' unchanged.
            Assert.Equal(77.0, ConvertTemperature(25, TemperatureUnits.Fahrenheit), 6)
            Assert.Equal(25.0, ConvertTemperature(25, TemperatureUnits.Celsius), 6)
            ' PS returns 10 unchanged, so it is the base power unit; 10 PS comes to about 2.0913
            ' RT and 25.096 kBtu.
            Assert.Equal(10.0, ConvertPower(10, PowerUnits.PS), 6)
            Assert.Equal(2.0913, ConvertPower(10, PowerUnits.RT), 3)
            Assert.Equal(25.096, ConvertPower(10, PowerUnits.KBtu), 2)
            ' Weights start in kilograms: 1 kg is about 2.2046 in American units and stays 1 in
            ' Metric.
            Assert.Equal(2.2046, ConvertGravity(1, GravityUnits.American), 3)
            Assert.Equal(1.0, ConvertGravity(1, GravityUnits.Metric), 6)
        End Sub

    End Class
End Namespace
