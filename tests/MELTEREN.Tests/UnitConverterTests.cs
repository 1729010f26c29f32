/*
 * Checks the static UnitConverter conversions between SI and IP units for temperature, pressure
 * and specific heat, each to a stated number of decimal places.
 */
using MELTEREN.Units;
using Xunit;

namespace MELTEREN.Tests
{
    public class UnitConverterTests
    {
        [Fact]
        public void TemperatureAndPressureConvertBetweenSIAndIP()
        {
            Assert.Equal(212.0, UnitConverter.Temperature(100.0, TemperatureUnits.Celsius, TemperatureUnits.Fahrenheit), 9);
            Assert.Equal(273.15, UnitConverter.Temperature(32.0, TemperatureUnits.Fahrenheit, TemperatureUnits.Kelvin), 9);
            // 101325 Pa is one standard atmosphere, checked to three decimals in psi.
            Assert.Equal(14.6959, UnitConverter.Pressure(101325.0, PressureUnits.Pascal, PressureUnits.Psi), 3);
            Assert.Equal(101.325, UnitConverter.Pressure(1.0, PressureUnits.Atmosphere, PressureUnits.KiloPascal), 6);
        }

        [Fact]
        public void SpecificHeatInCaloriesPerKilogramDegreeConvertsBothWays()
        {
            // 1 cal/(kg °C) is 4.1868 J/(kg K), so water's 1000 cal/(kg °C) is 4186.8 J/(kg K)
            Assert.Equal(4186.8, UnitConverter.SpecificHeat(1000.0, SpecificHeatUnits.CalPerkgmdegC, SpecificHeatUnits.JoulePerKgK), 6);
            // 4.1868 kJ/(kg K) is 4186.8 J/(kg K), so this reverses the line above across the kilo
            // prefix.
            Assert.Equal(1000.0, UnitConverter.SpecificHeat(4.1868, SpecificHeatUnits.KJoulePerKgK, SpecificHeatUnits.CalPerkgmdegC), 6);
        }
    }
}
