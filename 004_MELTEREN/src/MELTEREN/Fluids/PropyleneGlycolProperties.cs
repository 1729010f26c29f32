/*
 * Computes propylene glycol mixture density, specific heat, conductivity and viscosity with the
 * same five-coefficient correlation as EthyleneGlycolProperties but its own coefficients, plus a
 * quadratic freezing estimate. The methods are instance members over static arrays, so callers
 * construct an instance only to call them.
 */
namespace MELTEREN.Fluids
{
    using System;

    public class PropyleneGlycolProperties
    {
        /// <summary>
        /// Five entries per array, read as A[0] to A[4].
        /// </summary>
        private static double[] rhoA = new double[] { 508.41109, -182.4082, 956.76507, 280.29104, -472.2251 };
        private static double[] CpA = new double[] { 4.47642, 0.60863, -0.71497, -1.93855, 0.47873 };
        private static double[] muA = new double[] { -1.02798, -10.03298, -19.93497, 14.65802, 14.6205 };
        private static double[] kA = new double[] { 1.18886, -1.4911, -0.69682, 1.13633, 0.06735 };

        private static double GlycolEquationForm(double[] A, double x, double T)
        {
            // Same expression as the ethylene version, so only the coefficient arrays differ
            // between the two fluids.
            return ((((A[1] * x) + A[0]) + ((A[2] * 273.15) / T)) + (((A[3] * x) * 273.15) / T)) + (Math.Pow(273.15 / T, 2.0) * A[4]);
        }

        public double CpPropyleneGlycol(double X, double T)
        {
            return (GlycolEquationForm(CpA, X, T) * 1000.0);
        }

        public double kPropyleneGlycol(double X, double T)
        {
            return GlycolEquationForm(kA, X, T);
        }

        public double muPropyleneGlycol(double X, double T)
        {
            // Exponentiates, because the correlation yields the natural logarithm of viscosity.
            return Math.Exp(GlycolEquationForm(muA, X, T));
        }

        public double rhoPropyleneGlycol(double X, double T)
        {
            return GlycolEquationForm(rhoA, X, T);
        }

        public double TFreezing(double X)
        {
            // X = 0.4 gives (1 − 0.014944 − 0.06408)·273.15 ≈ 251.6, and X = 0 gives 273.15.
            return ((((X * -0.4005) * X) + ((X * -0.03736) + 1.0)) * 273.15);
        }
    }
}
