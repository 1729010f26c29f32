/*
 * Computes a void fraction by a few tagged correlations, each a static method that reads quality
 * and the two phase densities from VoidFractionInputs and returns one value; the attribute on each
 * method pairs it with a MCVoidFractionCorrelations member.
 */
using System;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
    public class MCVFCorrelationsCode
    {
        #region Returns the VF

        [HXCorrelationEnum(typeof(MCVoidFractionCorrelations), (int)MCVoidFractionCorrelations.Homogeneous)]
        public static double HomogeneousVoidFraction(VoidFractionInputs vfInputs)
        {
            double voidFraction;

            double x = vfInputs.Quality;
            double rhoL = vfInputs.LiquidDensity;
            double rhoV = vfInputs.VaporDensity;

            // Homogeneous form x / (x + (1 - x) rhoV / rhoL); with x = 0.5, rhoL = 1000 and rhoV =
            // 10 this gives 0.5 / 0.505 ≈ 0.990.
            voidFraction = x * Math.Pow((x + (1 - x) * rhoV / rhoL), -1);

            return voidFraction;
        }

        [HXCorrelationEnum(typeof(MCVoidFractionCorrelations), (int)MCVoidFractionCorrelations.AliSadatomiKawaji)]
        public static double AliSadatomiKawajiVoidFraction(VoidFractionInputs vfInputs)
        {
            double x = vfInputs.Quality;
            double rhoG = vfInputs.VaporDensity;
            double rhoL = vfInputs.LiquidDensity;

            // psi is the homogeneous value written another way, so the result is 0.8 times it: the
            // same inputs give psi ≈ 0.990 and 0.792, and x = 1 gives 0.8.
            double psi = 1 / (1 + (1 - x) / x * (rhoG / rhoL));
            double voidFraction = 0.8 * psi;

            return voidFraction;
        }

        [HXCorrelationEnum(typeof(MCVoidFractionCorrelations), (int)MCVoidFractionCorrelations.Armand)]
        public static double ArmandVoidFraction(VoidFractionInputs vfInputs)
        {
            double x = vfInputs.Quality;
            double rhoG = vfInputs.VaporDensity;
            double rhoL = vfInputs.LiquidDensity;

            double psi = 1 / (1 + (1 - x) / x * (rhoG / rhoL));
            // Same psi as above, scaled by 0.833 instead of 0.8.
            double voidFraction = 0.833 * psi;

            return voidFraction;
        }

        #endregion
    }
}
