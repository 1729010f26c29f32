/*
 * Computes a two-phase void fraction by many empirical correlations, one static method each, all
 * taking the same VoidFractionInputs and returning a single value; the attribute pairs each method
 * with a TFVoidFractionCorrelations member. They combine quality with the vapour-to-liquid density
 * ratio and, in several, the viscosity ratio. The methods that use TubeID divide MassFlowRate by
 * an area built from it to get a flux. No state is shared. PremoliVoidFraction falls back to
 * HomogeneousVoidFraction, and HughmarkVoidFraction solves for its value iteratively with SIGN.
 */
using System;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
    public class RVFCorrelations
    {

        /// <summary>
        /// Private, so the class is not instantiated and only its static methods are used.
        /// </summary>
        RVFCorrelations() { }

        #region Returns the VF

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.Homogeneous)]
        public static double HomogeneousVoidFraction(VoidFractionInputs vfInputs)
        {
            double voidFraction;

            double x = vfInputs.Quality;
            double rhoL = vfInputs.LiquidDensity;
            double rhoV= vfInputs.VaporDensity;

            // With x = 0.5, rhoL = 1000 and rhoV = 10 this gives 0.5 / 0.505 ≈ 0.990; x = 0 gives
            // 0.
            voidFraction = x * Math.Pow(x + (1 - x) * rhoV / rhoL, -1);

            return voidFraction;
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.Rigot)]
        public static double RigotVoidFraction(VoidFractionInputs vfInputs)
        {
            double x = vfInputs.Quality;
            double rhoV = vfInputs.VaporDensity;
            double rhoL = vfInputs.LiquidDensity;
           
            // Fixed slip ratio of 2 that multiplies the density term in the denominator.
            double v = 2;

            // With x = 0.5 and rhoV / rhoL = 0.01 this is 1 / 1.02 ≈ 0.980; at x = 0, (1 - x) / x
            // is infinite and the result is 0.
            double voidFraction = 1 / (1 + (1 - x) / x * rhoV / rhoL * v);

            return voidFraction;
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.Thom)]
        public static double ThomVoidFraction(VoidFractionInputs vfInputs)
        {
            double x = vfInputs.Quality;
            double rhoV = vfInputs.VaporDensity;
            double rhoL = vfInputs.LiquidDensity;
            double muV = vfInputs.VaporViscosity;
            double muL = vfInputs.LiquidViscosity;
            // Coefficients of the psi fit in papa below; papa must be positive, because the d and
            // e terms divide by its square root and its square.
            double a = 0.93895989334638105;
            double b = -0.17850902479517355;
            double c = 0.047937068913402416;
            double d = 0.19157831448298276;
            double e = -1.5297245679253206e-007;
            double z = rhoV / rhoL;
            // papa scales the density ratio z by (muL / muV)^0.2.
            double papa = Math.Pow(muL / muV, 0.2) * z;
            double psi = a + b * papa + c * Math.Pow(papa,3) + d / Math.Sqrt(papa) + e / Math.Pow(papa, 2);
            // psi acts as a slip factor on z; psi = 1 would reduce this to the homogeneous value.
            double voidFraction = 1 / (1 + (1 - x) / x * z * psi);

            return voidFraction;
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.Zivi)]
        public static double ZiviVoidFraction(VoidFractionInputs vfInputs)
        {
            double x = vfInputs.Quality;
            double rhoV = vfInputs.VaporDensity;
            double rhoL = vfInputs.LiquidDensity;

            // Slip ratio (rhoV / rhoL)^(-1/3). For a ratio of 0.01 it is about 4.64, giving 1 /
            // 1.0464 ≈ 0.956 at x = 0.5.
            double s = Math.Pow((rhoV / rhoL), (-1.0 / 3.0));

            double voidFraction = 1 / (1 + (1 - x) / x * rhoV / rhoL * s);

            return voidFraction;

        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.Smith)]
        public static double SmithVoidFraction(VoidFractionInputs vfInputs)
        {
            double x = vfInputs.Quality;
            double rhoV = vfInputs.VaporDensity;
            double rhoL = vfInputs.LiquidDensity;
            // k weights the square-root term of the slip ratio s.
            double k = 0.4;

            // At x = 0.5 with rhoL / rhoV = 100, sqrt(100.4 / 1.4) ≈ 8.47, so s ≈ 0.4 + 0.6 × 8.47
            // ≈ 5.48 and the void fraction ≈ 1 / 1.0548 ≈ 0.948.
            double s = k + (1 - k) * Math.Sqrt((rhoL / rhoV + k * (1 - x) / x) / (1 + k * (1 - x) / x));

            double voidFraction = 1 / (1 + (1 - x) / x * rhoV / rhoL * s);

            return voidFraction;
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.LockhartMartinelli)]
        public static double LockhartMartinelliVoidFraction(VoidFractionInputs vfInputs)
        {
            double x = vfInputs.Quality;
            double rhoV = vfInputs.VaporDensity;
            double rhoL = vfInputs.LiquidDensity;
            double muV = vfInputs.VaporViscosity;
            double muL = vfInputs.LiquidViscosity;

            // z grows as quality falls. For x = 0.1, rhoV / rhoL = 0.01 and muL / muV = 20: 9^0.9
            // ≈ 7.23, sqrt(0.01 × 1.82) ≈ 0.135, so z ≈ 0.98.
            double z = Math.Pow((1 - x) / x, 0.9) * Math.Sqrt(rhoV / rhoL * Math.Pow(muL / muV, 0.2));
            double voidFraction;

            // Two fits split at z = 10, where the power form gives about 0.47 and the log form
            // about 0.46.
            if (z <= 10)
            {   
                // For z ≈ 0.98 this is (1 + 0.98)^-0.378 ≈ 0.77.
                voidFraction = Math.Pow(1 + Math.Pow(z, 0.8), -0.378);
            }

            else
            {
                // Log form for large z; it falls as z grows and reaches 0 near z ≈ 189.
                voidFraction = 0.823 - 0.157 * Math.Log(z);
            }
         
            return voidFraction;
        
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.Baroczy)]
        public static double BaroczyVoidFraction(VoidFractionInputs vfInputs)
        {
            double x = vfInputs.Quality;
            double rhoL = vfInputs.LiquidDensity;
            double rhoV = vfInputs.VaporDensity;
            double muL = vfInputs.LiquidViscosity;
            double muV = vfInputs.VaporViscosity;

            // Power-law product of the quality, density and viscosity ratios; at x = 1 the first
            // factor is 0 and the result is 1.
            double voidFraction = 1.0 / (1 + Math.Pow((1 - x) / x, 0.74) * Math.Pow(rhoV / rhoL, 0.65) * Math.Pow(muL/muV,0.13));

            return voidFraction;
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.Tandon)]
        public static double TandonVarmaGuptaVoidFraction(VoidFractionInputs vfInputs)
        {
            double d = vfInputs.TubeID;
            double massFlux = vfInputs.MassFlowRate;
            double x = vfInputs.Quality;
            double rhoV = vfInputs.VaporDensity;
            double rhoL = vfInputs.LiquidDensity;
            double muV = vfInputs.VaporViscosity;
            double muL = vfInputs.LiquidViscosity;

            // G divides MassFlowRate by the circular cross-section, and reL treats the whole flux
            // G as liquid.
            double A = (System.Math.PI * d * d) / 4;
            double G = massFlux / A;
            double reL = G * d / muL;
            double X = Math.Pow(muL / muV, 0.1) * Math.Pow((1 - x) / x, 0.9) * Math.Pow(rhoV / rhoL, 0.5);
            // phi combines 1 / X and X^-0.476, so it falls as X grows; both branches divide by phi
            // and by phi squared.
            double phi = 0.15 * ((1 / X) + 2.85 * Math.Pow(X, -0.476));
            double voidFraction;

            // reL below 1125 picks the first fit and anything else the second; the two share a
            // form but differ in coefficients and exponents.
            if (reL < 1125)
            {
                voidFraction = 1 - 1.928 * Math.Pow(reL, -0.315) * Math.Pow(phi, -1.0) + 0.9293 * Math.Pow(reL, -0.63) * Math.Pow(phi, -2.0);
            }
            else
            {
                voidFraction = 1 - 0.38 * Math.Pow(reL, -0.088) * Math.Pow(phi, -1.0) + 0.0361 * Math.Pow(reL, -0.176) * Math.Pow(phi, -2.0);
            }

            return voidFraction;

        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.Premoli)]
        public static double PremoliVoidFraction(VoidFractionInputs vfInputs)
        {
            double d = vfInputs.TubeID;
            double massFlux = vfInputs.MassFlowRate;
            double x = vfInputs.Quality;
            double rhoL = vfInputs.LiquidDensity;
            double rhoV = vfInputs.VaporDensity;
            double muL = vfInputs.LiquidViscosity;
            double sigma = vfInputs.SurfaceTension;

            double A = (System.Math.PI * d * d) / 4;
            double G = massFlux / A;
            // reLF uses the whole flux with liquid viscosity, and We uses the surface tension and
            // liquid density.
            double reLF = G * d / muL;
            double We = G * G * d / (sigma * rhoL);
            // j is the homogeneous volumetric vapour fraction, so tt1 = j / (1 - j) is the ratio
            // of vapour to liquid volume flow.
            double j = (rhoL * x) / (rhoL * x + rhoV * (1 - x));
            double tt1 = j / (1 - j);
            double Fpts = 1.578 * Math.Pow(reLF, -0.19) * Math.Pow(rhoL / rhoV, 0.22);
            double Fpout = 0.0273 * We * Math.Pow(reLF, -0.51) * Math.Pow(rhoL / rhoV, -0.08);
            // W must be positive for the square root in E; otherwise the method returns the
            // homogeneous void fraction for the same inputs.
            double W = tt1 / (1 + tt1 * Fpout) - tt1 * Fpout;
            double E, voidFraction;

            if (W > 0)
            {
                E = 1 + Fpts * Math.Sqrt(W);
                // E is the slip ratio on the density term; E = 1 would give the homogeneous
                // result.
                voidFraction = 1 / (1 + E * (1 - x) * rhoV / (x * rhoL));
            }
            else
            {
                voidFraction = HomogeneousVoidFraction(vfInputs);
            }

            return voidFraction;
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.Yahsar)]
        public static double YasharEtAlVoidFraction(VoidFractionInputs vfInputs)
        {
            double g = 9.81;
            double d = vfInputs.TubeID;
            double x = vfInputs.Quality;
            double massFlowRate = vfInputs.MassFlowRate;
            double rhoV = vfInputs.VaporDensity;
            double rhoL = vfInputs.LiquidDensity;
            double muV = vfInputs.VaporViscosity;
            double muL = vfInputs.LiquidViscosity;

            double A = System.Math.PI * d * d / 4;
            double G = massFlowRate/A;
            // y grows with G and quality. At x = 1, y becomes infinite, 1 / y and k below are 0,
            // and the result is 1.
            double y = Math.Sqrt((G * G * Math.Pow(x, 3)) / ((1 - x) * rhoV * rhoV * g * d));
            double k = Math.Pow((1 - x) / x, 0.9) * Math.Sqrt(rhoV / rhoL) * Math.Pow(muL / muV, 0.1);
            // The terms 1, 1 / y and k are summed before the -0.321 power, so a larger y or a
            // smaller k moves the result toward 1.
            double voidFraction = Math.Pow(1 + (1 / y) + k, -0.321);

            return voidFraction;
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.Hughmark)]
        public static double HughmarkVoidFraction(VoidFractionInputs vfInputs)
        {
            // Coefficients of a rational fit f1(vara): a0, a2, a4, a6 and a8 form the numerator,
            // and 1 plus the a1, a3, a5 and a7 terms the denominator, each evaluated in Horner
            // form below.
            const double a0 = -1.0262059764954622e-001;
            const double a1 = 5.3207113334701996e-002;
            const double a2 = 2.2176601854153313e-001;
            const double a3 = 2.6784881290434500e-002;
            const double a4 = 4.2660825582507625e-003;
            const double a5 = 8.5240891144684520e-003;
            const double a6 = 7.1661198663298285e-003;
            const double a7 = 8.1662804078423000e-005;
            const double a8 = 9.0414594961056070e-005;
            const double g = 9.81;
            double d = vfInputs.TubeID;
            double massFlux = vfInputs.MassFlowRate;
            double x2 = vfInputs.Quality;
            double rhoV = vfInputs.VaporDensity;
            double rhoL = vfInputs.LiquidDensity;
            double muV = vfInputs.VaporViscosity;
            double muL = vfInputs.LiquidViscosity;
          
            double A = System.Math.PI * d * d / 4;
            double G = massFlux / A;
            // fpp is the homogeneous void fraction. The answer is the r at which f1 × fpp,
            // evaluated with viscosity muL + r (muV - muL), equals r.
            double fpp = 1 / (1 + (1 - x2) / x2 * rhoV / rhoL);
            // f2 and f3 depend only on the inputs, so they are computed once, outside the search.
            double f2 = Math.Pow(G * x2 / (fpp * rhoV), 2) / (g * d);
            double f3 = 1 - fpp;
            double varc, vara, f1, alphe;
            // The search runs at most 60 iterations, with tolerance tolx on both the step and the
            // bracket width.
            int maxiter = 60;
            // Starting value far outside [0, 1], so the first step cannot pass the convergence
            // test.
            double xmax = -1.11e+30;
            int i;
            double xl, fl, fh, yri, deltax, sqrtTerm, rl, rh, fn, xnew;
            // The search range for r is 0 to 1.
            double ri = 0.0;
            double rf = 1.0;
            double tolx = (1.0e-7);

            // Residual alphe - r at the low end, r = 0.
            varc = d * G / (muL + ri * (muV - muL));
            vara = Math.Pow(varc, (1.0 / 6.0)) * Math.Pow(f2, 0.125) / Math.Pow(f3, 0.25);
            f1 = (a0 + vara * (a2 + vara * (a4 + vara * (a6 + vara * a8))))
            / (1.0 + vara * (a1 + vara * (a3 + vara * (a5 + vara * a7))));
            alphe = f1 * fpp;
            fl = alphe - ri;

            // Residual at the high end, r = 1.
            varc = d * G / (muL + rf * (muV - muL));
            vara = Math.Pow(varc, (1.0 / 6.0)) * Math.Pow(f2, 0.125) / Math.Pow(f3, 0.25);
            f1 = (a0 + vara * (a2 + vara * (a4 + vara * (a6 + vara * a8))))
            / (1.0 + vara * (a1 + vara * (a3 + vara * (a5 + vara * a7))));
            alphe = f1 * fpp;
            fh = alphe - rf;

            // The search starts only if the two end residuals differ in sign; otherwise the method
            // returns rf, which is 1.0.
            if ((fl > 0.0 && fh < 0.0) || (fl < 0.0 && fh > 0.0))
            {
                rl = ri;
                rh = rf;
                xl = xmax;
                for (i = 0; i < maxiter; i++)
                {
                    // Midpoint of the current bracket and its residual yri.
                    fn = 0.5 * (rl + rh);
                    varc = d * G / (muL + fn * (muV - muL));
                    vara = Math.Pow(varc, (1.0 / 6.0))
                    * Math.Pow(f2, 0.125) / Math.Pow(f3, 0.25);
                    f1 = (a0 + vara * (a2 + vara * (a4 + vara * (a6 + vara * a8))))
                    / (1.0 + vara * (a1 + vara * (a3 + vara * (a5 + vara * a7))));
                    alphe = f1 * fpp;
                    yri = alphe - fn;

                    // Ridders-style step. Because fl and fh have opposite signs, yri² - fl·fh is
                    // positive, so the square root is real.
                    sqrtTerm = System.Math.Sqrt(yri * yri - fl * fh);
                    if (sqrtTerm == 0.0)
                    {
                        return xl;
                    }

                    // The new estimate moves from the midpoint by (fn - rl) × yri / sqrtTerm, with
                    // the sign set by which end residual is larger.
                    xnew = fn + (fn - rl) * ((fl >= fh ? 1.0 : -1.0) * yri / sqrtTerm);
                    // Stops when successive estimates differ by at most tolx and returns the
                    // previous estimate xl.
                    if (System.Math.Abs(xnew - xl) <= tolx)
                    {
                        return xl;
                    }

                    xl = xnew;
                    varc = d * G / (muL + xl * (muV - muL));
                    vara = Math.Pow(varc, (1.0 / 6.0))
                    * Math.Pow(f2, 0.125) / Math.Pow(f3, 0.25);
                    f1 = (a0 + vara * (a2 + vara * (a4 + vara * (a6 + vara * a8))))
                    / (1.0 + vara * (a1 + vara * (a3 + vara * (a5 + vara * a7))));
                    alphe = f1 * fpp;
                    deltax = alphe - xl;
                    // An exact zero residual at the new estimate ends the search.
                    if (deltax == 0.0)
                    {
                        return xl;
                    }

                    //Updating the root bracket:
                    if (SIGN(yri, deltax) != yri)
                    {
                        // yri and deltax differ in sign, so the midpoint and the new estimate
                        // become the new bracket.
                        rl = fn;
                        fl = yri;
                        rh = xl;
                        fh = deltax;
                    }
                    else if (SIGN(fl, deltax) != fl)
                    {
                        // fl and deltax differ in sign, so the low end stays and the high end
                        // moves to xl.
                        rh = xl;
                        fh = deltax;
                    }
                    else if (SIGN(fh, deltax) != fh)
                    {
                        // fh and deltax differ in sign, so the low end moves to xl.
                        rl = xl;
                        fl = deltax;
                    }
                    else
                    {
                        // Reached only when no pair of residuals differs in sign.
                        throw new ApplicationException("never get here.");
                    }

                    // A bracket narrower than tolx also ends the search.
                    if (System.Math.Abs(rh - rl) <= tolx)
                        return xl;
                }

                // All 60 iterations ran without meeting either tolerance.
                throw new ApplicationException("zriddr ealphaceed maalphaimum iterations");
            }

            return rf;
        }

        /// <summary>
        /// Returns |a| with the sign of b, counting b = 0 as positive. SIGN(yri, deltax) != yri
        /// therefore tests whether yri and deltax have opposite signs; a zero yri never counts as
        /// different.
        /// </summary>
        public static double SIGN(double a, double b)
        {
            return (b >= 0.0 ? Math.Abs(a) : -Math.Abs(a));
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.Harms)]
        public static double GrollHarmsEtAlVoidFraction(VoidFractionInputs vfInputs)
        {
            double d = vfInputs.TubeID;
            double massFlowRate = vfInputs.MassFlowRate;
            double x = vfInputs.Quality;
            double rhoV = vfInputs.VaporDensity;
            double rhoL = vfInputs.LiquidDensity;
            double muV = vfInputs.VaporViscosity;
            double muL = vfInputs.LiquidViscosity;

            double A = System.Math.PI * d * d / 4;
            double G = massFlowRate / A;
            // L is a Reynolds number that uses only the liquid share (1 - x) of the flux.
            double L = (1 - x) * G * d / muL;
            // Y is built from the quality, density and viscosity ratios with exponents 0.9, 0.5
            // and 0.1.
            double Y = Math.Pow((1 - x) / x, 0.9) * Math.Sqrt(rhoV / rhoL) * Math.Pow(muL / muV, 0.1);

            double alpha = Math.Pow(1 - 10.06 * Math.Pow(L, -0.875) * Math.Pow(1.74 + 0.104 * Math.Pow(L, 0.5), 2.0) * Math.Pow(1.376 + 7.242 / Math.Pow(Y, 1.655), -0.5), 2.0);
            return alpha;
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.RouhaniAxelsson)]
        public static double RouhaniAxelssonVoidFraction(VoidFractionInputs vfInputs)
        {
            double g = 9.81;
            double d = vfInputs.TubeID;
            double massFlowRate = vfInputs.MassFlowRate;
            double x = vfInputs.Quality;
            double rhoV = vfInputs.VaporDensity;
            double rhoL = vfInputs.LiquidDensity;
            double sigma = vfInputs.SurfaceTension;

            double A = System.Math.PI * d * d / 4;
            double G = massFlowRate / A;
            double C0 = 0;

            // C0 steps from 1.54 to 1.12 at G = 200; G = 200 itself takes 1.12.
            if (G < 200)
                C0 = 1.54;
            else
                C0 = 1.12;
            // Drift-flux form: x / rhoV divided by C0 times the total specific volume flow, plus a
            // drift term that falls as 1 / G.
            double voidFraction = (x / rhoV) / (C0 * (x / rhoV + (1 - x) / rhoL) +
                 1.18 / G * Math.Pow(sigma * g * (rhoL - rhoV) / (Math.Pow(rhoL, 2.0)), 0.25));

            return voidFraction;
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.JassimNewellProbabilisticMapHXTFVF)]
        public static double JassimNewellProbabilisticMapHXTFVF(VoidFractionInputs inputs)
        {
            double G = 0;
            double D = 0;
            double x = 0;
            double rhoL = 0;
            double rhov = 0;
            double muv = 0;
            double mul = 0;
            double sigL = 0;
            double n = 0;
            double q = 0;
            double z = 0;
            double X = 0;
            double C = 0;
            double K = 0;
            double beta = 0;
            double m = 0;
            double v = 0;
            double o = 0;
            double p = 0;
            double voidFraction = 0;

            x = inputs.Quality;
            D = inputs.TubeID;
            // G is MassFlowRate divided by a constant times TubeID squared, the same area shape
            // the other flux-based methods use.
            G = inputs.MassFlowRate / (0.7853981633974483 * inputs.TubeID * inputs.TubeID);
            rhoL = inputs.LiquidDensity;
            rhov = inputs.VaporDensity;
            muv = inputs.VaporViscosity;
            mul = inputs.LiquidViscosity;
            sigL = inputs.SurfaceTension;

            // X has the same form as k in YasharEtAlVoidFraction.
            X = Math.Pow((1.0 - x) / x, 0.9) * Math.Pow((rhov / rhoL), 0.5) * Math.Pow(((mul / muv)), 0.1);
            C = Math.Pow(G, 2.0) * D / (rhov * sigL);
            q = Math.Pow(C, 0.4) * (rhoL / rhov);

            // n grows linearly with q and is the exponent in the weights beta and o.
            n = 0.0243 * q + 8.07;
            beta = Math.Pow(1.0 - x, n);
            m = Math.Pow(G, 2.0) / (Math.Pow(rhov, 2.0) * 9.81 * D);

            double CC = Math.Pow(m, 0.5) * Math.Pow((rhov / rhoL), 0.65);
            K = 1 / (0.45 * CC) + 1.0 / (0.025 * Math.Pow((CC), 4.44));
            // CCC = x^(K / sqrt(x)) depends on K, which depends only on CC, and it shifts weight o
            // away from beta.
            double CCC = Math.Pow(x, (K / Math.Pow(x, 0.5)));
            o = Math.Pow(1.0 - CCC, n) - Math.Pow(1.0 - x, n);
            // p = 1 - beta - o, so the three weights beta, o and p sum to 1.
            p = 1.0 - beta - o;
            // z has the same form as y in YasharEtAlVoidFraction.
            z = Math.Pow(Math.Pow(x, 3.0) * Math.Pow(G, 2.0) / (Math.Pow(rhov, 2.0) * 9.81 * D * (1 - x)), (1.0 / 2.0));
            double a;
            double aaaaaaa;

            // Below z = 0.01032 the value weighted by beta is 0; otherwise it is 1 - exp of a
            // quadratic in ln z.
            if (z < 1.032E-2)
            {
                a = 0.0;
            }
            else
            {
                aaaaaaa = -1 - 0.3 * Math.Log(z) - 0.0328 * Math.Pow(Math.Log(z), 2.0);


                a = 1.0 - Math.Exp(aaaaaaa);
            }
            // hh is the YasharEtAlVoidFraction formula evaluated with z and X.
            double hh = Math.Pow(1.0 + 1.0 / z + X, -0.321);
            double ggg = 1.0 + 0.12 * (1.0 - x);
            double alphhhh = x / rhov + (1.0 - x) / rhoL;
            double nn = 1.18 * (1.0 - x) * Math.Pow(9.81 * sigL * (rhoL - rhov), 0.25) / (G * Math.Pow(rhoL, 0.5));

            // v has the drift-flux shape of RouhaniAxelssonVoidFraction, with C0 = 1 + 0.12 (1 -
            // x) and the drift term scaled by (1 - x).
            v = (x / rhov) * (Math.Pow(ggg * alphhhh + nn, -1.0));
            // Blend of the three values: a weighted by beta, hh by o and v by p.
            voidFraction = beta * a + o * hh + p * v;

            return voidFraction;
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.DingEtAlTBHarmsCond)]
        public static double DingEtAlTBHarmsCond(VoidFractionInputs voidFractionInputs)
        {
            double alpha_H = 0;
            double X = 0;
            double la = 0;
            double ga = 0;
            double lf = 0;
            double gf = 0;
            double g = 0;
            double omegaH = 0;
            double reHTP = 0;
            double G = 0;
            double A = 0;
            double MFlux = 0;

            X = voidFractionInputs.Quality;
            la = voidFractionInputs.LiquidViscosity;
            ga = voidFractionInputs.VaporViscosity;
            lf = voidFractionInputs.LiquidDensity;
            gf = voidFractionInputs.VaporDensity;
            MFlux = voidFractionInputs.MassFlowRate;
            // Here G holds TubeID and reHTP below holds MassFlowRate over the area, so the
            // formulas use G as the diameter and reHTP as the flux.
            G = voidFractionInputs.TubeID;

            A = 0.7853981633974483 * G * G;
            reHTP = MFlux / A;
            g = 9.80665;


            // omegaH has the same form as X in the other methods; the value 0.653 chooses the
            // branch.
            omegaH = Math.Pow((1.0 - X) / X, 0.9) * Math.Pow(la / ga, 0.1) * Math.Pow(gf / lf, 0.5);

            // The two conditions cover every number, but a NaN omegaH matches neither and the
            // method returns 0.
            if (omegaH >= 0.653)
            {
                alpha_H = 1.0 / (1.2 + 1.2 * ((1.0 - X) / X) * (gf / lf) + 0.35 / (X * reHTP / (gf * Math.Pow(g * G, 0.5))));
            }
            if (omegaH < 0.653)
            {
                // Same shape as GrollHarmsEtAlVoidFraction, with (1 - X) reHTP G / la as its L and
                // 1.375 in the last factor.
                alpha_H = Math.Pow(1.0 - 10.06 * Math.Pow((1.0 - X) * reHTP * G / la, -0.875) * Math.Pow(1.74 + 0.104 * Math.Pow((1.0 - X) * reHTP * G / la, .5), 2.0) * Math.Pow(1.375 + 7.242 / Math.Pow(omegaH, 1.655), -0.5), 2.0);
            }

            return alpha_H;
        }

        [HXCorrelationEnum(typeof(TFVoidFractionCorrelations), (int)TFVoidFractionCorrelations.DingEtAlTBPremoliEvap)]
        public static double DingEtAlTBPremoliEvap(VoidFractionInputs voidFractionInputs)
        {
            double alpha_pr = 0;
            double X = 0;
            double la = 0;
            double ga = 0;
            double lf = 0;
            double gf = 0;
            double g = 0;
            double omegaH = 0;
            double reHTP = 0;
            double G = 0;
            double A = 0;
            double MFlux = 0;
            double j = 0;
            double Fpts = 0;
            double Fpout = 0;
            double reLF = 0;
            double We = 0;
            double E = 0;
            double sigL = 0;

            

            X = voidFractionInputs.Quality;
            la = voidFractionInputs.LiquidViscosity;
            ga = voidFractionInputs.VaporViscosity;
            lf = voidFractionInputs.LiquidDensity;
            gf = voidFractionInputs.VaporDensity;
            MFlux = voidFractionInputs.MassFlowRate;
            G = voidFractionInputs.TubeID;

            A = 0.7853981633974483 * G * G;
            reHTP = MFlux / A;
            g = 9.80665;
            sigL = voidFractionInputs.SurfaceTension;
            


            // Clamping X to [0.01, 0.99] keeps (1 - X) / X between about 0.0101 and 99, away from
            // infinite or zero ratios.
            if (X < 0.01)
            {
                X = 0.01;
            }
            else if (X > 0.99)
            {
                X = 0.99;
            }

            omegaH = Math.Pow((1.0 - X) / X, 0.9) * Math.Pow(la / ga, 0.1) * Math.Pow(gf / lf, 0.5);

            if (omegaH >= 0.653)
            {
                alpha_pr = 1.0 / (1.2 + 1.2 * ((1.0 - X) / X) * (gf / lf) + 0.35 / (X * reHTP / (gf * Math.Pow(g * G, 0.5))));
            }
            if (omegaH < 0.653)
            {

                // j here is the vapour-to-liquid volume flow ratio, (X / gf) over ((1 - X) / lf).
                j = X * lf / ((1 - X) * gf);
                reLF = reHTP * G / la;
                We = reHTP * reHTP * G / (sigL * lf);
                Fpts = 1.578 * Math.Pow(reLF, -0.19) * Math.Pow(lf / gf, 0.22);
                Fpout = 0.0273 * We * Math.Pow(reLF, -0.51) * Math.Pow(lf / gf, -0.08);
                // There is no homogeneous fallback here; if the base under the 0.5 power is
                // negative, Math.Pow returns NaN.
                E = 1 + Fpts * Math.Pow(j / (1 + j * Fpout) - j * Fpout, 0.5);
                // 1 / X - 1 equals (1 - X) / X, so this is the slip form with E as the slip ratio.
                alpha_pr = 1 / (1 + (1 / X - 1) * E * gf / lf);
            }

            return alpha_pr;
        }
        #endregion
    }
}
