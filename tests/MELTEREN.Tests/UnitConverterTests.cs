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
            Assert.Equal(14.6959, UnitConverter.Pressure(101325.0, PressureUnits.Pascal, PressureUnits.Psi), 3);
            Assert.Equal(101.325, UnitConverter.Pressure(1.0, PressureUnits.Atmosphere, PressureUnits.KiloPascal), 6);
        }
    }
}
