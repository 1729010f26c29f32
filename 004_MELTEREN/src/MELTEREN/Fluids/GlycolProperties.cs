/*
 * Fills glycol and methanol water properties (density, viscosity, specific heat and conductivity)
 * through ref parameters, for fixed concentrations and for a caller-given one, and every property
 * routine sets x to −1. Results come from four sources: inline polynomials in Celsius, the
 * correlation in PropyleneGlycolProperties, the fits in Glycols behind a freezing-point guard, and
 * IIRFluidProperties calls whose false result and message become an ArgumentException. The
 * fixed-concentration and generic-mass routines share the output order rho, mu, Cp, k.
 * EthyleneGlycol, PropyleneGlycol and the IIRFluidProperties calls take their outputs in other
 * orders, so each wrapper maps every ref explicitly.
 */
namespace MELTEREN.Fluids
{
    using System;
    using System.Runtime.CompilerServices;

    public class GlycolProperties
    {
        /// <summary>
        /// Converts T from kelvin to Celsius, then evaluates fixed polynomials; at 293.15 K (20
        /// °C), rho = (1.0744 − 0.00908 − 0.000692)·1000 ≈ 1064.6 and Cp = (3.4964 + 0.07462)·1000
        /// ≈ 3571.0.
        /// </summary>
        public static void EthyleneGlycol50Properties(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            // T is passed by value, so only the local copy changes.
            T -= 273.15;
            rho = (1.0744 - ((Math.Pow(T, 2.0) * 1.73e-06) + (T * 0.000454))) * 1000.0;
            double num = Math.Pow(T, 3.0) * -1.2183e-06;
            double num2 = (Math.Pow(T, 4.0) * 3.111e-09) + num;
            // Viscosity is 10 raised to a quartic in Celsius T, divided by 1000; at T = 0 it is
            // 10^0.8961/1000 ≈ 0.00787.
            mu = Math.Pow(10.0, ((Math.Pow(T, 2.0) * 0.00018741) + num2) - (T * 0.020123) + 0.8961) / 1000.0;
            Cp = ((T * 0.003731) + 3.4964) * 1000.0;
            k = (T * 0.000953) - (Math.Pow(T, 2.0) * 4.08e-06) + 0.3712;
        }

        public static void EthyleneGlycol30Properties(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            // EthyleneGlycol takes its outputs as rho, Cp, mu, k, so the refs are passed in that
            // order; the concentration is the fraction 0.30, T stays in kelvin, and 0.0 goes in
            // place of Pin.
            EthyleneGlycol(0.0, T, 0.30, ref x, ref rho, ref Cp, ref mu, ref k);
        }

        public static void EthyleneGlycol35Properties(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            EthyleneGlycol(0.0, T, 0.35, ref x, ref rho, ref Cp, ref mu, ref k);
        }

        public static void EthyleneGlycol40Properties(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            EthyleneGlycol(0.0, T, 0.40, ref x, ref rho, ref Cp, ref mu, ref k);
        }

        public static void EthyleneGlycol45Properties(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            EthyleneGlycol(0.0, T, 0.45, ref x, ref rho, ref Cp, ref mu, ref k);
        }

        public static void PropyleneGlycol25Mass(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            // The instance exists only to reach PropyleneGlycolProperties' instance methods, whose
            // coefficients are static; each call gets concentration 0.25 and T in kelvin.
            PropyleneGlycolProperties properties = new PropyleneGlycolProperties();
            rho = properties.rhoPropyleneGlycol(0.25, T);
            Cp = properties.CpPropyleneGlycol(0.25, T);
            mu = properties.muPropyleneGlycol(0.25, T);
            k = properties.kPropyleneGlycol(0.25, T);
        }

        public static void PropyleneGlycolGenericMass(double concPerc, double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            string mMessage = "";
            // PGW returns its outputs in the order rho, Cp, k, mu and reports failure as a false
            // result with text in mMessage, which becomes the ArgumentException message; on
            // success the refs hold its values.
            bool bSuccess = IIRFluidProperties.PGW(concPerc, T, ref rho, ref Cp, ref k, ref mu, ref mMessage);
            if (!bSuccess)
                throw new ArgumentException(mMessage);

        }

        public static void EthyleneGlycolGenericMass(double concPerc, double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            string mMessage = "";
            // Same pattern as the propylene generic method, through EGW.
            bool bSuccess = IIRFluidProperties.EGW(concPerc, T, ref rho, ref Cp, ref k, ref mu, ref mMessage);
            if (!bSuccess)
                throw new ArgumentException(mMessage);
        }

        public static void EthyleneGlycol22Mass(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            string mMessage = "";
            // Passes the whole-number concentration 22, on the same scale as concPerc, unlike the
            // fraction 0.30 used on the Glycols path.
            bool bSuccess = IIRFluidProperties.EGW(22, T, ref rho, ref Cp, ref k, ref mu, ref mMessage);
            if (!bSuccess)
                throw new ArgumentException(mMessage);
        }

        public static void EthyleneGlycol80Mass(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            string mMessage = "";
            bool bSuccess = IIRFluidProperties.EGW(80, T, ref rho, ref Cp, ref k, ref mu, ref mMessage);
            if (!bSuccess)
                throw new ArgumentException(mMessage);
        }

        public static void MethanolWater15Mass(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            string mMessage = "";
            // MAW follows the same output order and failure reporting as PGW and EGW.
            bool bSuccess = IIRFluidProperties.MAW(15, T, ref rho, ref Cp, ref k, ref mu, ref mMessage);
            if (!bSuccess)
                throw new ArgumentException(mMessage);
        }

        public static void PropyleneGlycol60Properties(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            // Like EthyleneGlycol50Properties, this switches to Celsius and uses inline
            // polynomials; at 20 °C, Cp = (3.25262122 + 0.088282)·1000 ≈ 3340.9.
            T -= 273.15;
            rho = (1.060176 - ((Math.Pow(T, 2.0) * 2.549568e-06) + (T * 0.000486736))) * 1000.0;
            double num = Math.Pow(T, 3.0) * -1.2183e-06;
            double num2 = (Math.Pow(T, 4.0) * 3.111e-09) + num;
            mu = Math.Pow(10.0, ((Math.Pow(T, 2.0) * 0.00018741) + num2) - (T * 0.020123) + 0.8961) / 1000.0;
            Cp = ((T * 0.0044141) + 3.25262122) * 1000.0;
            k = (T * 0.00057027) - (Math.Pow(T, 2.0) * 2.47806e-06) + 0.291687;
        }

        public static void PropyleneGlycol35Properties(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            PropyleneGlycolProperties properties = new PropyleneGlycolProperties();
            rho = properties.rhoPropyleneGlycol(0.35, T);
            Cp = properties.CpPropyleneGlycol(0.35, T);
            mu = properties.muPropyleneGlycol(0.35, T);
            k = properties.kPropyleneGlycol(0.35, T);
        }

        public static void PropyleneGlycol40Properties(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            PropyleneGlycolProperties properties = new PropyleneGlycolProperties();
            rho = properties.rhoPropyleneGlycol(0.4, T);
            Cp = properties.CpPropyleneGlycol(0.4, T);
            mu = properties.muPropyleneGlycol(0.4, T);
            k = properties.kPropyleneGlycol(0.4, T);
        }

        public static void PropyleneGlycol30Properties(double Pin, double T, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            x = -1.0;
            PropyleneGlycolProperties properties = new PropyleneGlycolProperties();
            rho = properties.rhoPropyleneGlycol(0.30, T);
            Cp = properties.CpPropyleneGlycol(0.30, T);
            mu = properties.muPropyleneGlycol(0.30, T);
            k = properties.kPropyleneGlycol(0.30, T);
        }

        /// <summary>
        /// The default glycol, 50% ethylene glycol, at T (kelvin) and P, outputs in the order of the
        /// fixed-strength methods above.
        /// </summary>
        public static void GetGlycolProperties(double T, double Pin, ref double x, ref double rho, ref double mu, ref double Cp, ref double k)
        {
            // Takes T before Pin but passes them to EthyleneGlycol50Properties in its (Pin, T)
            // order.
            EthyleneGlycol50Properties(Pin, T, ref x, ref rho, ref mu, ref Cp, ref k);
        }

        public static double EthyleneGlycolFreezingPoint(double concByVol)
        {
            return Glycols.EthyleneGlycolFreezingPoint(concByVol);
        }

        public static void EthyleneGlycol(double Pin, double T, double concByVol, ref double x, ref double rho, ref double Cp, ref double mu, ref double k)
        {
            x = -1.0;
            // T must stay more than 1 K above the fitted freezing point; at concByVol = 0 the fit
            // gives about 273.10 K, so T must exceed about 274.10 K, or an ArgumentException is
            // thrown before any property is written.
            double tFreeze = Glycols.EthyleneGlycolFreezingPoint(concByVol);
            if (T <= (tFreeze + 1.0))
                throw new ArgumentException(String.Format("Input Temperature ({0}) is equal to or lower than the freezing point ({1})",T,tFreeze));
            rho = Glycols.rhoEthyleneGlycolTx(T, concByVol);
            Cp = Glycols.CpEthyleneGlycolTx(T, concByVol);
            k = Glycols.kEthyleneGlycolTx(T, concByVol);
            mu = Glycols.muEthyleneGlycolTx(T, concByVol);
        }

        public static double PropyleneGlycolFreezingPoint(double concByVol)
        {
            return Glycols.PropyleneGlycolFreezingPoint(concByVol);
        }

        public static void PropyleneGlycol(double Pin, double T, double concByVol, ref double x, ref double rho, ref double Cp, ref double mu, ref double k)
        {
            x = -1.0;
            // Same guard, using the propylene freezing fit, which also gives about 273.10 K at
            // concByVol = 0.
            double tFreeze = Glycols.PropyleneGlycolFreezingPoint(concByVol);
            if (T <= (tFreeze + 1.0))
                throw new ArgumentException(String.Format("Input Temperature ({0}) is equal to or lower than the freezing point ({1})",T,tFreeze));
            // Outputs are set only after the guard passes; k comes from PropyleneGlycolProperties
            // through Glycols.kPropyleneGlycolTx.
            rho = Glycols.rhoPropyleneGlycolTx(T, concByVol);
            Cp = Glycols.CpPropyleneGlycolTx(T, concByVol);
            k = Glycols.kPropyleneGlycolTx(T, concByVol);
            mu = Glycols.muPropyleneGlycolTx(T, concByVol);
        }
    }
}
