/*
 * Computes ethylene glycol mixture density, specific heat, conductivity and viscosity from
 * concentration X and temperature T through one shared five-coefficient correlation, with a
 * separate coefficient array for each property. A quadratic in X gives the freezing temperature in
 * kelvin.
 */
namespace MELTEREN.Fluids
{
    using System;
    using System.Runtime.CompilerServices;

    public class EthyleneGlycolProperties
    {
        /// <summary>
        /// Each array needs five entries, A[0] to A[4], because GlycolEquationForm reads all five.
        /// </summary>
        private static double[] rhoA = new double[] { 658.49825, -54.81501, 664.71643, 232.72605, -322.61661 };
        private static double[] CpA = new double[] { 5.36449, 0.78863, -2.59001, -2.73187, 1.43759 };
        private static double[] muA = new double[] { -4.63024, -2.14817, -12.70106, 5.40536, 10.9899 };
        private static double[] kA = new double[] { 0.83818, -1.3762, -0.07629, 1.0772, -0.20174 };

        private static double GlycolEquationForm(double[] A, double x, double T)
        {
            // Evaluates A0 + A1·x + (A2 + A3·x)·(273.15/T) + A4·(273.15/T)²; at T = 273.15 the
            // ratio is 1 and the result reduces to A0 + A2 + A4 + (A1 + A3)·x. A T of zero gives
            // an infinite or NaN result, not an exception.
            return ((((A[1] * x) + A[0]) + ((A[2] * 273.15) / T)) + (((A[3] * x) * 273.15) / T)) + (Math.Pow(273.15 / T, 2.0) * A[4]);
        }

        public static double Cp(double X, double T)
        {
            // The correlation value is multiplied by 1000 before it is returned.
            return (GlycolEquationForm(CpA, X, T) * 1000.0);
        }

        public static double k(double X, double T)
        {
            return GlycolEquationForm(kA, X, T);
        }

        public static double mu(double X, double T)
        {
            // The correlation gives the natural logarithm of viscosity, so Math.Exp turns it into
            // the value itself.
            return Math.Exp(GlycolEquationForm(muA, X, T));
        }

        public static double rho(double X, double T)
        {
            return GlycolEquationForm(rhoA, X, T);
        }

        public static double TFreezing(double X)
        {
            // Returns (1 − 0.06982·X − 0.3578·X²)·273.15; X = 0 gives 273.15, and X = 0.5 gives (1
            // − 0.03491 − 0.08945)·273.15 ≈ 239.2.
            return ((((X * -0.3578) * X) + ((X * -0.06982) + 1.0)) * 273.15);
        }
    }
}
