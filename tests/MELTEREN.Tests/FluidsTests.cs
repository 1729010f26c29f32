using System;
using MELTEREN.Fluids;
using MELTEREN.Units;
using Xunit;

namespace MELTEREN.Tests
{
    public class FluidsTests
    {
        [Fact]
        public void MoistAirAt25CAnd50PercentMatchesThePsychrometricChart()
        {
            CAIRITF air = new CAIRITF();
            // 25 °C, 101.325 kPa, 50 % RH: W = 0.00988 kg/kg, h = 50.3 kJ/kg, wet bulb 17.9 °C.
            Assert.Equal(0.00988, air.W_TPRH(298.15, 101325.0, 50.0, UnitSystem.SI), 4);
            Assert.Equal(50.3, air.h_TPRH(25.0, 101.325, 50.0, UnitSystem.Metric), 0);
            Assert.Equal(17.9, air.Tw_TPRH(298.15, 101325.0, 50.0, UnitSystem.SI) - 273.15, 1);
            // the same state in IP units (77 °F, 14.696 psi) gives the same humidity ratio
            Assert.Equal(air.W_TPRH(298.15, 101325.0, 50.0, UnitSystem.SI), air.W_TPRH(77.0, 14.6959, 50.0, UnitSystem.IP), 5);
        }

        [Fact]
        public void EthyleneGlycolAtTheCorrelationsReferencePoint()
        {
            // Melinder's table for ethylene glycol - water at 30.8462 % and 31.728 °C.
            double rho = 0, cp = 0, k = 0, mu = 0;
            string message = "";
            Assert.True(IIRFluidProperties.EGW(30.8462, 31.728 + 273.15, ref rho, ref cp, ref k, ref mu, ref message));
            Assert.Equal(1034.0, rho, 6);
            Assert.Equal(3737.0, cp, 6);
            Assert.Equal(0.472, k, 6);
            Assert.Equal(Math.Exp(0.4705) / 1000.0, mu, 9);
            // below its freezing point (about -15 °C) the fluid is refused
            Assert.False(IIRFluidProperties.EGW(30.8462, 253.15, ref rho, ref cp, ref k, ref mu, ref message));
            Assert.Throws<ArgumentException>(() => GlycolProperties.EthyleneGlycolGenericMass(30.0, 0.0, 253.15, ref rho, ref rho, ref mu, ref cp, ref k));
        }

        [Fact]
        public void GlycolPropertiesAt20C()
        {
            double x = 0, rho = 0, mu = 0, cp = 0, k = 0;
            GlycolProperties.EthyleneGlycol(101325.0, 293.15, 0.4, ref x, ref rho, ref cp, ref mu, ref k);
            // 40 % ethylene glycol at 20 °C: about 1055 kg/m3, 3.5 kJ/kg K, 0.42 W/m K
            Assert.InRange(rho, 1045.0, 1065.0);
            Assert.InRange(cp, 3400.0, 3600.0);
            Assert.InRange(k, 0.38, 0.46);
            Assert.InRange(mu, 2.5e-3, 4.5e-3);
        }

        [Fact]
        public void PropyleneGlycolConductivityAt20C()
        {
            double x = 0, rho = 0, mu = 0, cp = 0, k = 0;
            GlycolProperties.PropyleneGlycol(101325.0, 293.15, 0.3, ref x, ref rho, ref cp, ref mu, ref k);
            // 30 % propylene glycol at 20 °C conducts about 0.45 W/m K, less than water's 0.6
            Assert.InRange(k, 0.40, 0.50);
        }
    }
}
