/*
 * Checks BRITERIOProps against reference values. Each test builds its own instance through Props,
 * which loads the property library, then compares water and refrigerant saturation pressures, a
 * pressure-temperature state, pressure-enthalpy flash round trips and a glycol lookup, and checks
 * the error for an unsupported fluid.
 */
using System;
using MELTEREN.Fluids;
using Xunit;

namespace MELTEREN.Tests
{
    public class BRITERIOPropsTests
    {
        private static BRITERIOProps Props()
        {
            BRITERIOProps props = new BRITERIOProps();
            // Initialize must succeed before any property call, and its paths are relative, so the
            // tests need a properties9 folder under the working directory.
            Assert.True(props.Initialize(@".\properties9\refprop.dll", @".\properties9"));
            return props;
        }

        private static void Near(double expected, double actual, double fraction)
        {
            // The band is relative to expected: for example, 101418 with 0.001 accepts 101316.582
            // to 101519.418.
            Assert.InRange(actual, expected * (1 - fraction), expected * (1 + fraction));
        }

        [Fact]
        public void WaterFollowsTheSteamTables()
        {
            BRITERIOProps props = Props();
            Near(101418, props.Psat(373.15, Refrigerant.Water), 0.001);
            // IF97 check point: 300 K, 3 MPa gives v = 0.00100215168 m3/kg, h = 115.331273 kJ/kg.
            double rho = 0, h = 0, cp = 0;
            props.ThermPT(3e6, 300, ref rho, ref h, ref cp, Refrigerant.Water);
            Near(1 / 0.00100215168, rho, 1e-6);
            Near(115331.273, h, 1e-6);
        }

        [Fact]
        public void RefrigerantSaturationPressuresMatchPublishedTables()
        {
            BRITERIOProps props = Props();
            Near(798.7e3, props.Pbubble(273.15, Refrigerant.R410A), 0.03);
            Near(1533.6e3, props.Psat(313.15, Refrigerant.R22), 0.03);
        }

        [Fact]
        public void PhFlashReturnsTheStateItWasGiven()
        {
            BRITERIOProps props = Props();
            // The state is built at the dew pressure for 278.15 K with quality 0.3, so the flash
            // must give back 278.15 K and 0.3.
            double P = props.Pdew(278.15, Refrigerant.R410A), h = props.hTx(278.15, 0.3, Refrigerant.R410A);
            double T = 0, rho = 0, x = 0;
            props.PhFlash(P, h, ref T, ref rho, ref x, Refrigerant.R410A);
            Assert.Equal(278.15, T, 4);
            Assert.Equal(0.3, x, 6);
            props.PhFlash(P, props.hPT(P, 290, Refrigerant.R410A), ref T, ref rho, ref x, Refrigerant.R410A);
            Assert.Equal(290, T, 4);
            // At 290 K the dew pressure state is superheated, and the flash reports that as a
            // quality above 1.
            Assert.True(x > 1);
        }

        [Fact]
        public void PropyleneGlycolComesFromTheGlycolCode()
        {
            double x = 0, rho = 0, mu = 0, cp = 0, k = 0, x2 = 0, rho2 = 0, mu2 = 0, cp2 = 0, k2 = 0;
            Props().TransPTGlycols(2e5, 283.15, ref x, ref rho, ref mu, ref cp, ref k, Refrigerant.PropyleneGlycol30);
            GlycolProperties.PropyleneGlycol30Properties(2e5, 283.15, ref x2, ref rho2, ref mu2, ref cp2, ref k2);
            // Comparing the arrays requires all five outputs to match exactly, in order.
            Assert.Equal(new[] { x2, rho2, mu2, cp2, k2 }, new[] { x, rho, mu, cp, k });
        }

        [Fact]
        public void UnknownFluidRaisesBRITERIOPropsException()
        {
            Assert.Throws<BRITERIOPropsException>(() => Props().Tsat(1e5, Refrigerant.argon));
        }
    }
}
