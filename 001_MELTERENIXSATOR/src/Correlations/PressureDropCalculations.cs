using System;

using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    ///  Class defining all of the methods regarding the two phase bend pressure drop
    /// </summary>
    public class RTwoPhaseBendDP
    {
        RTwoPhaseBendDP()
        {

        }

        /// <summary>
        /// Correlation for the Chen R410A 2 Phase Reversing Bend Pressure Drop.  This is not recommended for use, no equation numbers are
        /// listed after reviewing the reference but the Chen/Wang equation follows a standard form, and their paper referenced
        /// both the Chen as well as a paper by Geary(Which has been implemented for the bKip calc).
        /// </summary>
        public static double ChenWangLinR410ABendDP(RefrigerantHTCDPInputs inparams)
        {
            // All lengths must share one unit, since the correlation only uses the ratios R/d and
            // LU/d and a mass flux built from d.
            double d = inparams.TubeID, R = inparams.BendRadius, LU = inparams.BendLength;
            double m = inparams.MassFlowRate;
            double Vape = inparams.VaporDensity, Vle = inparams.LiquidDensity, Xvae = inparams.VaporViscosity;
            double Xle = inparams.LiquidViscosity;
            double XQ = inparams.Quality; double TR = inparams.SurfaceTension;
            double Gm = CorrelationUtilities.GetMassFlux(m, d);
            // Vapor-only Reynolds number; with zero quality it is zero, and the Math.Pow(XQ, 1.26)
            // denominator below then gives an infinite friction factor.
            double Re = Gm * XQ * d / Xvae;
            double Rel = Gm * (1.0 - XQ) * d / Xle;
            double Rett = Re + Rel;
            // Dimensionless group of mass flux squared, diameter, vapor density and surface
            // tension; its 0.12 power damps the friction factor as flux grows.
            double X = Math.Pow(Gm, 2) * d / (Vape * TR);
            double f = Math.Pow(10.0, -2.0) * Math.Pow(Rett, 0.35) / (Math.Pow(X, 0.12) * Math.Exp(0.388 * R / d) * Math.Pow(XQ, 1.26));
            double U = Gm * XQ / Vape;
            // Darcy-style loss across the bend length using only the vapor velocity and density,
            // so liquid properties read above do not enter the result.
            double dP = f * (LU / d) * Math.Pow(U, 2.0) * Vape / 2;
            return dP;
        }
        /// <summary>
        /// Correlation for the Chen, Huang, Wang Reversing Bend 2-Phase Pressure drops.  Requires input of the bend radius, tube id,
        /// bend length, vapor and liquid densities, and input vapor and liquid viscosities.  No assumptions are necessary.
        /// </summary>
        public static double ChenHuangWangBendDP(RefrigerantHTCDPInputs inparams)
        {
            // LT is the total straight length before the bend (segment length times segment count)
            // and only enters through the (1 + LT/d)^-2.2 terms.
            double LT = inparams.SegmentLength * inparams.Segments, d = inparams.TubeID, R = inparams.BendRadius, LU = inparams.BendLength;
            double m = inparams.MassFlowRate;
            double Vape = inparams.VaporDensity, Vle = inparams.LiquidDensity, Xvae = inparams.VaporViscosity;
            double Xle = inparams.LiquidViscosity;
            double XQ = inparams.Quality, TR = inparams.SurfaceTension;
            double Gm = CorrelationUtilities.GetMassFlux(m, d);
            double Re = Gm * XQ * d / Xvae;
            // Dean-type ratio, Re divided by the curvature ratio 2R/d; for example Re 2000 with
            // R/d 5 gives X = 200.
            double X = Re / (2 * R / d);
            // Math.Log of a non-positive argument gives NaN or negative infinity, so vapor
            // Reynolds number must be above zero, which needs quality above zero.
            double fvg = 0.05 * Math.Log(Math.Pow(X, 4.85) * (2 * R / d));
            double Aa = 0.75 - 0.035 * Math.Log(Math.Pow(Re, 2));
            double Ap = 1.0 + 0.5 * Math.Pow(Re, 0.85) *Math.Pow(X, -4.0) * Math.Pow(1+LT/d,-2.2);
            // The liquid side repeats the vapor steps with Rel; quality of exactly one makes Rel
            // zero and the 16/Rel term below infinite.
            double Rel = Gm * (1.0 - XQ) * d / Xle;
            double XY = Rel/(2*R/d);
            double fvl = 0.05 * Math.Log(Math.Pow(XY, 4.85) * (2 * R / d));
            double Al = 0.75 - 0.035 * Math.Log(Math.Pow(Rel, 2));
            double Ap2 = 1.0 + 0.5 * Math.Pow(Rel, 0.85) * Math.Pow(XY, -4.0) * Math.Pow(1 + LT / d, -2.2);
            // Laminar 16/Re base scaled by a curvature factor that falls from 36 toward 1 as R/d
            // grows, then by an exponential correction.
            double fl_vg =  16.0 / Re * (1.0+35.0*Math.Exp(-2.0*R/d))* Math.Exp((fvg - Aa)* Ap);
            double fl_vl = 16.0 / Rel * (1.0 + 35.0 * Math.Exp(-2.0 * R / d)) * Math.Exp((fvl - Al) * Ap2);
            double GV = Gm * XQ / Vape;
            double GL = Gm * (1.0 - XQ) / Vle;
            // Liquid Froude number from superficial liquid velocity, with 9.81 taken as gravity in
            // SI units, so inputs are expected in SI.
            double Fr = Math.Pow(GL, 2) / (9.81*d);
            double dPl_vg = fl_vg * (LU / d) * Math.Pow(GV, 2.0) * Vape / 2;
            double dPl_vl = fl_vl * (LU / d) * Math.Pow(GL, 2.0) * Vle / 2;

            // Lockhart-Martinelli style parameter: the square root of liquid-only over vapor-only
            // bend loss.
            double X2 = Math.Sqrt(dPl_vl / dPl_vg);
            double Xtt = 0.9116 * Math.Pow(X2, -0.0546) * Math.Pow(Fr, 0.0785) * (1.0 + 10 / X2 + Math.Pow(X2, -2));
            // The two-phase loss is the liquid-only loss scaled by the multiplier, so it follows
            // dPl_vl in sign and magnitude.
            double dP = Xtt * dPl_vl;
            return dP;
        }
        /// <summary>
        /// Correlation for Geary Reversing Bend 2-Phase Pressure drops.  Requires input of the bend radius, tube id,
        /// bend length, vapor and liquid densities, and input vapor and liquid viscosities.  No assumptions are necessary.
        /// </summary>
        public static double GearyBendDP(RefrigerantHTCDPInputs inparams)
        {
            double R = inparams.BendRadius, LU = inparams.BendLength, d = inparams.TubeID;
            double m = inparams.MassFlowRate;
            double Vape = inparams.VaporDensity, Vle = inparams.LiquidDensity, Xvae = inparams.VaporViscosity;
            double Xle = inparams.LiquidViscosity;
            double XQ = inparams.Quality;
            double Gm = CorrelationUtilities.GetMassFlux(m, d);
            double Re = Gm * XQ * d / Xvae;
            // Friction factor rises with the square root of vapor Reynolds number and falls with
            // bend curvature and quality; zero quality divides by zero.
            double Fvg = 0.00080352 * Math.Sqrt(Re) / (Math.Exp(0.215 * 2 * R / d) * Math.Pow(XQ, 1.25));
            double G1vg = Gm * XQ / Vape;
            // Same vapor-only velocity head as the Chen form, multiplied by LU/d.
            double dP = Fvg * LU / d * Math.Pow(G1vg, 2.0) * Vape / 2;
            return dP;
        }
    }
    /// <summary>
    ///  Class defining all of the methods regarding the two phase header pressure drops
    /// </summary>
    public class RTwoPhaseHeaderDP
    {
        public RTwoPhaseHeaderDP()
        {
        }

        /// <summary>
        ///  Coleman 2Phase Contraction Header Pressure Drop Correlation
        /// </summary>
        public static double Coleman2PhaseContractionDP(RefrigerantHTCDPInputs inputs)
        {
            double tubeID = inputs.TubeID;
            
            double headerID = inputs.HeaderID;
            double rhoVapor = inputs.VaporDensity;
            double rhoLiquid = inputs.LiquidDensity;
            double quality = inputs.Quality;
            double massFlowRate = inputs.MassFlowRate;
            double tubeArea = inputs.TubePortCrossSectionArea;
            // Area ratio x is tube port area over header area and is expected to lie between 0 and
            // 1 for a contraction.
            double headerArea = CorrelationUtilities.GetCrossSectionArea(headerID);
            double x = tubeArea / headerArea;
            // Slip-dependent factor from quality and the density ratio; at quality 0 it is 0 and
            // at quality 1 it is 1, and both ends divide by zero in the next line.
            double C0coleman = 1.0 - 2.0 * Math.Pow((1.0 - quality), 2.0) / (1.0 - 2.0 * quality + Math.Sqrt(1.0 + 4.0 * quality * (1.0 - quality) * (rhoLiquid / rhoVapor - 1.0)));
            // Effective two-phase density, the inverse of a momentum-weighted sum of the vapor and
            // liquid shares.
            double potentialColeman = Math.Pow((Math.Pow(quality, 2.0) / (rhoVapor * C0coleman) + Math.Pow(1.0 - quality, 2.0) / (rhoLiquid * (1.0 - C0coleman))), -1);
            // Contraction coefficient; at x = 0 it is 1 - 1/2.6171, about 0.618, and at x = 1 it
            // is 1.
            double lossCoefficientDivColeman = 1.0 - (1.0 - x) / (2.08 * (1.0 - x) + 0.5371);
            double C_coleman = 2.26;
            // U here is mass flux (mass flow over port area), not velocity; the next two steps
            // keep it in mass flux units.
            double U = massFlowRate / tubeArea;
            double Vtube = C_coleman * U;
            // Velocity head over effective density times the contraction bracket; despite its name
            // this value is the pressure drop returned.
            double mdotColeman = Math.Pow(Vtube, 2.0) / (2.0 * potentialColeman) * (1.0 - Math.Pow(x * lossCoefficientDivColeman, 2.0) - 2.0 * lossCoefficientDivColeman * (1.0 - lossCoefficientDivColeman));
            double dPdBnaColeman = mdotColeman;
            return (dPdBnaColeman);
        }
    }

    public class RVDPCorrelations
    {
        public RVDPCorrelations() { }

        /// <summary>
        /// VDP HTC Enhancements Based on Goto et al.(2011).  This applies to corrugated fins, specifically cross herringbone wavy.  Input segment length of the
        /// heat transfer region.
        /// </summary>
        [HXCorrelationEnum(typeof(TFRVDPCorrelations), 3)]
        public static double GotoEtAlHerringbone2011RVDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            double Gr = 0.0, DH = 0.0, Muref = 0.0, fturb = 0.0;
            double VDPturb = 0.0, LT = 0.0, Rhoref = 0.0, Re = 0.0;
            LT=refrigerantInputs.SegmentLength;
            // Mass flux per port area, used both for Reynolds number and the G squared term below.
            Gr = refrigerantInputs.MassFlowRate/refrigerantInputs.TubePortCrossSectionArea; //NOTE don't get confused by G vs g
            DH=refrigerantInputs.TubePortHydraulicDiameter;
            Muref=refrigerantInputs.Viscosity;
            Rhoref=refrigerantInputs.Density;
            Re = Gr * DH/ Muref;
            // Three Reynolds bands with separate friction fits; at 3900 the middle fit is used,
            // and above 11500 the factor is held constant.
            if (Re < 3900)
            {
                fturb = 2.17 * Math.Pow(10.0, -2) * Math.Pow(Re, -0.08);
            }
            else if (Re >= 3900 && Re <= 11500)
            {
                fturb = 1.1 * Math.Pow(10.0, -3) * Math.Pow(Re, 0.28);
            }
            else if (Re > 11500)
            {
                fturb = 1.53 * Math.Pow(10.0, -2);
            }
            // Fanning-style loss over the segment length only, so the result scales linearly with
            // SegmentLength.
            VDPturb = (LT * 2.0 * fturb * Gr * Gr / (Rhoref * DH));

            return VDPturb;
        }
    }
}
