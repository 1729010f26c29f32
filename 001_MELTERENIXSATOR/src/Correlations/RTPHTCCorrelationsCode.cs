using System;
using MELTEREN.Diagnostics;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// Class containing correlations for refrigerant two-phase HTC.
    /// </summary>
    public class RTPHTCCorrelationsCode
    {
        // Caches

        static double mDiameter;
        static double mMassFlowRate;
        /// <summary>
        /// Holds the area that GetCrossSection last returned, paired with the diameter cached
        /// beside it; GetCrossSection writes the two fields together.
        /// </summary>
        static double mCrossArea;
        static double mMassFlux;

        #region Private Constructor
        /// <summary>
        /// The constructor is private and every member is static, so no other class can create an
        /// instance and callers reach the methods through the type name.
        /// </summary>
        private RTPHTCCorrelationsCode()
        {

        }
        #endregion

        #region Helper Methods
        /// <summary>
        /// Returns the area of a circle of diameter inDiameter, π·d²/4, and keeps the last diameter
        /// and area in static fields so a repeated call with the same diameter skips the
        /// arithmetic. For d = 0.01 it stores and returns 3.1416 × 0.0001 / 4 ≈ 7.854e-5. Before
        /// any call both fields are 0, so a first call with 0 returns the cached 0, which matches
        /// the formula. Because the fields are static, every caller in the process shares this
        /// one-entry cache.
        /// </summary>
        public static double GetCrossSection(double inDiameter)
        {
            // The test is exact floating-point equality, so only a bit-identical diameter hits the
            // cache; 0.01 and 0.0100000001 are each computed.
            if (inDiameter == mDiameter)
                return mCrossArea;
            // The new diameter is stored before the area is recomputed, so when the method returns
            // the cached pair describes the same circle.
            mDiameter = inDiameter;
            mCrossArea = Math.PI * mDiameter * mDiameter / 4.0;
            return mCrossArea;
        }
        #endregion

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.SchalgerBerglesMicrofinTFRTPHTC)]
        public static double SchalgerBerglesMicrofinTFRTPHTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            // The microfin value is the smooth-tube JungRadermacherHTC result times a fixed 1.9,
            // so it needs every input that method needs; a smooth result of 2000 becomes 3800.
            double MicrofinHTC = 1.9 * JungRadermacherHTC(refrigerantInputs);
            return MicrofinHTC;
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.JungRadermacher)]
        public static double JungRadermacherHTC(RefrigerantHTCDPInputs inputs)
        {
            double id = inputs.TubeID;
            double mdot = inputs.MassFlowRate;
            double X = inputs.Quality;
            double HeatFlux = inputs.HeatFlux;
            double RhoL = inputs.LiquidDensity;
            double RhoG = inputs.VaporDensity;
            double mul = inputs.LiquidViscosity;
            double mug = inputs.VaporViscosity;
            double h_lg = inputs.LatentHeat;
            double Cp_l = inputs.LiquidSpecificHeat;
            double k_l = inputs.LiquidConductivity;
            double Tsat = inputs.Temperature;
            double sigma = inputs.SurfaceTension;
            double acr = inputs.TubePortCrossSectionArea;
            double dh = inputs.TubePortHydraulicDiameter;
            // beta is fixed at 35 and enters only the length scale c, so changing it rescales the
            // pool-boiling term through c.
            double beta = 35.0;
            // Lambda has the turbulent–turbulent Martinelli-parameter form. At X = 0.5 the quality
            // factor is 1, so Lambda reduces to √(RhoG/RhoL)·(mul/mug)^0.1. At X = 0 Lambda is
            // infinite. At X = 1 it is 0, which makes the 1/Lambda in S infinite.
            double Lambda = Math.Pow((1 - X) / X, 0.9) * Math.Pow(RhoG / RhoL, 0.5) *
                Math.Pow(mul / mug, 0.1);
            // G is the liquid-share mass flux through the port area. The absolute value drops the
            // flow direction, and (1 - X) keeps only the liquid part. With mdot = 0.01 kg/s, X =
            // 0.3 and acr = 1e-4 m², G = 0.007 / 1e-4 = 70.
            double G = Math.Abs(mdot * (1 - X)) / acr;
            // The boiling number uses the liquid-share G above, so at a fixed heat flux it rises
            // as quality rises.
            double Bo = HeatFlux / (G * h_lg);
            double Pr_l = mul * Cp_l / k_l;
            // The Reynolds number uses the port hydraulic diameter dh rather than TubeID; the
            // liquid share is already inside G.
            double Re_lo = G * dh / mul;
            // Dittus–Boelter form 0.023·Re^0.8·Pr^0.4; the next line turns it into a coefficient
            // with k_l/dh.
            double Nu_l = 0.023 * Math.Pow(Re_lo, 0.8) * Math.Pow(Pr_l, 0.4);
            double h_l = k_l * Nu_l / dh;
            // F grows with both Lambda and Bo, so the nucleate term is strongest at low quality
            // and high heat flux. A heat flux of zero gives Bo = 0 and F = 0, which removes the
            // nucleate term.
            double F = 4048.0 * Math.Pow(Lambda, 1.22) * Math.Pow(Bo, 1.13);
            // S adds 0.29 to 1/Lambda before the 0.85 power, so it stays finite as Lambda grows;
            // for 1/Lambda = 1 it is 2.37·1.29^0.85 ≈ 2.94.
            double S = 2.37 * Math.Pow(0.29 + 1 / Lambda, 0.85);
            // c is the capillary length √(2σ/(g·(RhoL − RhoG))) scaled by 0.0146·beta. Equal
            // densities make it infinite, and RhoG above RhoL makes it NaN.
            double c = 0.0146 * beta *
                Math.Pow(2 * sigma / (9.81 * (RhoL - RhoG)), 0.5);
            // The pool-boiling coefficient uses c as its length and takes inputs.Temperature
            // directly as the temperature in the heat-flux group, so the unit of that field
            // changes the result.
            double Boiling = 207 * k_l / c *
                Math.Pow(HeatFlux * c / (k_l * Tsat), 0.745) *
                Math.Pow(RhoG / RhoL, 0.581) * Math.Pow(Pr_l, 0.533);
            // The sum of the enhanced nucleate term and the enhanced liquid convective term is the
            // returned coefficient.
            double dP = F * Boiling + S * h_l;
            return dP;
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.KellyEtAlNH3SmoothEvapHTC2002)]
        public static double KellyEtAlNH3SmoothEvapHTC2002(RefrigerantHTCDPInputs refrigerantInputs)
        {
            // Computes a separated-flow coefficient in four steps. A drift-flux void fraction sets
            // a dry angle fai. The tube perimeter is then split into a liquid-wetted part and a
            // vapour part, each with its own hydraulic diameter and Reynolds number. Finally, a
            // wetted-wall coefficient and a vapour coefficient are weighted by the share of the
            // circumference each phase covers. All locals start at zero and are assigned below.
            double htc = 0;
            double rhoV = 0;
            double rhoL = 0;
            double g = 0;
            double sigma = 0;
            double diameter = 0;
            double m_dot = 0;
            double quality = 0;
            double flowArea = 0;
            double G = 0;
            double radius = 0;
            double CpV = 0;
            double CpL = 0;
            double muV = 0;
            double muL = 0;
            double KV = 0;
            double KL = 0;
            double qflux = 0;

            double Pr = 0;
            double Pstar = 0;

            double conPrL = 0;
            double conPrV = 0;

            double alpha = 0;
            double fai = 0;
            double areaL = 0;
            double areaV = 0;
            double dh_L = 0;
            double dh_V = 0;
            double Re_L = 0;
            double Re_V = 0;

            double Nu_L = 0;
            double Nu_V = 0;

            rhoV = refrigerantInputs.VaporDensity;
            rhoL = refrigerantInputs.LiquidDensity;
            sigma = refrigerantInputs.SurfaceTension;

            // Standard gravity 9.80665 m/s² is used only in the drift term of the void fraction.
            g = 9.80665;
            m_dot = refrigerantInputs.MassFlowRate;
            quality = refrigerantInputs.Quality;
            flowArea = refrigerantInputs.TubePortCrossSectionArea;
            // Total mass flux on the port area. No absolute value is taken here, so a negative
            // MassFlowRate gives a negative G.
            G = m_dot / flowArea;

            diameter = refrigerantInputs.TubeID;
            // radius is half of TubeID; it is used only to turn the dry angle fai into an arc
            // length.
            radius = 0.5 * diameter;

            CpV = refrigerantInputs.VaporSpecificHeat;
            CpL = refrigerantInputs.LiquidSpecificHeat;

            muV = refrigerantInputs.VaporViscosity;
            muL = refrigerantInputs.LiquidViscosity;

            KV = refrigerantInputs.VaporConductivity;
            KL = refrigerantInputs.LiquidConductivity;

            qflux = refrigerantInputs.HeatFlux;

            // The local named Pr holds the Molar field, which goes into the −0.5 power of the
            // nucleate-boiling term below.
            Pr = refrigerantInputs.Molar;
            // Reduced pressure. The nucleate term needs 0 < Pstar < 1 so that −log10(Pstar) is
            // positive. At Pstar = 1 the log is 0 and its −0.55 power is infinite; above 1 the
            // base is negative and Math.Pow returns NaN.
            Pstar = refrigerantInputs.Pressure / refrigerantInputs.PressureCritical;

            // Vapour and liquid Prandtl numbers for the two Dittus–Boelter-type terms below.
            conPrV = CpV * muV / KV;
            conPrL = CpL * muL / KL;

            // Drift-flux void fraction with constants 0.12 and 1.18. At quality 0 the numerator is
            // zero, so alpha is 0. At quality 1 the drift term vanishes and alpha =
            // (1/rhoV)/(1/rhoV) = 1.
            alpha = quality / rhoV * 1 / ((1 + 0.12 * (1 - quality)) * (quality / rhoV + (1 - quality) / rhoL) + 1.18 * (1 - quality) * Math.Pow(g * sigma * (rhoL - rhoV), 0.25) / (G * Math.Pow(rhoL, 0.5)));

            // fai is the angle of tube wall treated as dry, 2π(1 − acos(2α − 1)/π). α = 0 gives
            // acos(−1) = π and fai = 0; α = 0.5 gives fai = π; α = 1 gives fai = 2π. Math.Acos
            // returns NaN if 2α − 1 falls outside [−1, 1].
            fai = 2 * Math.PI*(1 - Math.Acos(2 * alpha - 1) / Math.PI);


            // Liquid-wetted perimeter: the full circumference πD minus the dry arc r·fai. At fai =
            // π it is πD/2.
            areaL = Math.PI * diameter - radius * fai;
            // The vapour perimeter adds the interface chord D·sin(fai/2) to the dry arc.
            areaV = Math.PI * diameter - areaL + diameter * Math.Sin(fai / 2);

            // The port area is split by void fraction, so the vapour and liquid flow areas add up
            // to TubePortCrossSectionArea.
            double flowAreaV = alpha * flowArea;
            double flowAreaL = flowArea - flowAreaV;

            // Phase hydraulic diameters, 4·area/perimeter, each built from its own flow area and
            // perimeter.
            dh_L = 4 * flowAreaL / areaL;
            dh_V = 4 * flowAreaV / areaV;

            // The phase Reynolds numbers use actual phase velocities. The liquid mass flux G(1 −
            // x) is divided by the liquid area share 1 − α, and the vapour flux G·x is divided by
            // α.
            Re_L = G * (1 - quality) * dh_L / ((1 - alpha) * muL);
            Re_V = G * quality * dh_V / (alpha * muV);

            // LIQUID
            if (Re_L <= 2300)
            {
                // Laminar liquid branch. Math.Pow(Re_L, 0) is 1, so the value is a constant 56.07
                // times Pr^0.4. Multiplying by KL/dh_L makes Nu_L a coefficient rather than a
                // Nusselt number.
                Nu_L = 56.07 * Math.Pow(Re_L, 0) * Math.Pow(conPrL, 0.4) * KL / dh_L;
            }
            // Turbulent liquid branch. Together the two tests cover every number, but a NaN Re_L
            // passes neither and Nu_L keeps its initial 0.
            if (Re_L > 2300)
            {
                Nu_L = 0.653 * Math.Pow(Re_L, 0.608) * Math.Pow(conPrL, 0.4) * KL / dh_L;
            }


            // Vapour-side coefficient in Dittus–Boelter form, already scaled by KV/dh_V.
            Nu_V = 0.023 * Math.Pow(Re_V, 0.8) * Math.Pow(conPrV, 0.4) * KV / dh_V;

            double htc_nb = 0;

            // Nucleate-boiling coefficient 55·Molar^−0.5·q^0.67·Pstar^0.12·(−log10 Pstar)^−0.55; a
            // heat flux of zero makes it 0.
            htc_nb = 55 * Math.Pow(Pr, -0.5) * Math.Pow(qflux, 0.67) * Math.Pow(Pstar, 0.12) * Math.Pow(-Math.Log10(Pstar), -0.55);

            double exp = 1.0 / 3.0;
            // The nucleate and wetted-wall convective coefficients are combined as a cube-root
            // sum, so the larger one dominates; 3 and 4 combine to (27 + 64)^(1/3) ≈ 4.50.
            double valueToPowerOfExp = Math.Pow(Math.Pow(htc_nb, 3) + Math.Pow(Nu_L, 3), exp);
            // The wetted fraction 1 − fai/2π takes the combined wall value and the dry fraction
            // fai/2π takes the vapour coefficient. At fai = π each gets half.
            htc = valueToPowerOfExp * (1 - fai / 2 / Math.PI) + Nu_V * (fai / 2 / Math.PI);
            return htc;
        }

        public static double ThomeTPEvapFlowPatternMap2005HTC(RefrigerantHTCDPInputs inputs)
        {
            // A new ThomeTPFlowPatternMap2005 is built on each call and its GetRTPHTC result is
            // returned, so this method reuses no instance between calls.
            ThomeTPFlowPatternMap2005 correlation = new ThomeTPFlowPatternMap2005();
            return correlation.GetRTPHTC(inputs);
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.ChengThomeTPCO2EvapFlowPatternMap2006HTC)]
        public static double ChengThomeTPCO2EvapFlowPatternMap2006HTC(RefrigerantHTCDPInputs inputs)
        {
            // Same delegation as the method above, with a new ChengThomeTPCO2FlowPatternMap2006
            // per call.
            ChengThomeTPCO2FlowPatternMap2006 correlation = new ChengThomeTPCO2FlowPatternMap2006();
            return correlation.GetRTPHTC(inputs);
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.ChengThomeTPCO2EvapFlowPatternMap2008HTC)]
        public static double ChengThomeTPCO2EvapFlowPatternMap2008HTC(RefrigerantHTCDPInputs inputs)
        {
            // Same delegation, with a new ChengThomeTPCO2FlowPatternMap2008 per call.
            ChengThomeTPCO2FlowPatternMap2008 correlation = new ChengThomeTPCO2FlowPatternMap2008();
            return correlation.GetRTPHTC(inputs);
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.ShahEvap)]
        public static double ShahEvap(RefrigerantHTCDPInputs inputs)
        {
            // Computes the ratio Nu_lo of the two-phase coefficient to the liquid coefficient. The
            // ratio is the larger of a convective estimate and a nucleate estimate. Which nucleate
            // formula applies depends on the Froude-corrected convection number fr_1 and on the
            // boiling number. The ratio then multiplies the liquid-share Dittus–Boelter
            // coefficient.
            double acr = inputs.TubePortCrossSectionArea;
            double dh = inputs.TubePortHydraulicDiameter;
            double id = inputs.TubeID;
            double mdot = inputs.MassFlowRate;
            double X = inputs.Quality;
            double HeatFlux = inputs.HeatFlux;
            double RhoG = inputs.VaporDensity;
            double RhoL = inputs.LiquidDensity;
            double h_lg = inputs.LatentHeat;
            double mul = inputs.LiquidViscosity;
            double Cp_l = inputs.LiquidSpecificHeat;
            double k_l = inputs.LiquidConductivity;
            double Tsat = inputs.Temperature;
            //resulting HTC in W/m^2K
            double ConvectionHTC;

            // Mass flux on the port area with the flow direction dropped, so reversed flow gives
            // the same coefficient.
            double G = Math.Abs(mdot) / acr;
            double Bo = HeatFlux / (G * h_lg);
            // Convection number √(RhoG/RhoL)·((1 − X)/X)^0.8, without the viscosity factor that
            // the Lambda of other methods carries.
            double Lambda = Math.Pow(RhoG / RhoL, 0.5) *
                            Math.Pow((1 - X) / X, 0.8);
            // Liquid-only Froude number G²/(RhoL²·g·D) on TubeID, whereas the liquid coefficient
            // below uses the hydraulic diameter.
            double fr_1dot = G * G / (RhoL * RhoL * 9.81 * id);

            double Nu_lo;

            // At or above 0.04 the Froude number leaves the convection number unchanged. Below
            // 0.04 the number is scaled by 0.38·Fr^−0.3; at Fr = 0.01 that factor is 0.38·3.98 ≈
            // 1.51.
            double fr_1 = (fr_1dot >= 0.04) ? Lambda : 0.38 * Math.Pow(fr_1dot, -0.3) * Lambda;

            double coefficient;

            // The constant for the nucleate formula at fr_1 ≤ 1 depends on the boiling number:
            // 14.70 at Bo ≥ 0.0011, otherwise 15.40.
            if (Bo >= 11.0 * Math.Pow(10, -4))
            {
                coefficient = 14.70;
            }
            else
            {
                coefficient = 15.40;
            }

            double convection_1;

            // Convective estimate 1.8·N^−0.8. It equals 1.8 at N = 1 and rises as N falls.
            convection_1 = 1.8 * Math.Pow(fr_1, -0.8);

            double boiling_nc;

            // Above N = 1 the nucleate estimate depends on Bo alone. At N = 1.2 the convective
            // estimate is 1.8·1.2^−0.8 ≈ 1.56. Bo = 1e-4 is above 0.3e-4 and gives 230·0.01 = 2.3.
            // The larger value, 2.3, becomes Nu_lo.
            if (fr_1 > 1)
            {
                if (Bo > 0.3 * Math.Pow(10, -4))
                {
                    boiling_nc = 230 * Math.Sqrt(Bo);
                }
                else
                {
                    boiling_nc = 1 + 46 * Math.Sqrt(Bo);
                }

                if (convection_1 > boiling_nc)
                    Nu_lo = convection_1;
                else
                    Nu_lo = boiling_nc;
            }
            else
            {
                double boiling_c;
                // At or below N = 1 the nucleate estimate also depends on N. It uses the pair 2.74
                // and −0.1 above N = 0.1, and 2.47 and −0.15 at or below it. The larger of this
                // estimate and the convective one is kept.
                if (fr_1 > 0.1)
                {
                    boiling_c = coefficient * Math.Pow(Bo, 0.5) *
                              Math.Exp(2.74 * Math.Pow(fr_1, -0.1));
                }
                else
                {
                    boiling_c = coefficient * Math.Pow(Bo, 0.5) *
                              Math.Exp(2.47 * Math.Pow(fr_1, -0.15));
                }
                if (boiling_c > convection_1)
                    Nu_lo = boiling_c;
                else
                    Nu_lo = convection_1;
            }

            // Liquid-phase Dittus–Boelter Nusselt number on the liquid share G(1 − X) and the
            // hydraulic diameter.
            double Pr_l = mul * Cp_l / k_l;
            double Re_lo = G * (1 - X) * dh / mul;
            double Nu_l = 0.023 * Math.Pow(Re_lo, 0.8) * Math.Pow(Pr_l, 0.4);

            // The ratio Nu_lo multiplies the liquid coefficient k_l·Nu_l/dh to give the two-phase
            // coefficient.
            ConvectionHTC = Nu_lo * k_l * Nu_l / dh;
            return ConvectionHTC;
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.GungorWinterton)]
        public static double GungerWinterton(RefrigerantHTCDPInputs inputs)
        {
            // Computes an enhancement-plus-suppression sum. An enhancement factor SUPR multiplies
            // the liquid coefficient, and a suppression factor SUBR multiplies a pool-boiling
            // coefficient. Both factors are reduced when the liquid-only Froude number is below
            // 0.05.
            double dh = inputs.TubePortHydraulicDiameter;
            double mdot = inputs.MassFlowRate;
            double X = inputs.Quality;
            double HeatFlux = inputs.HeatFlux;
            double h_lg = inputs.LatentHeat;
            double Cp_l = inputs.LiquidSpecificHeat;
            double k_l = inputs.LiquidConductivity;
            double Tsat = inputs.Temperature;
            double sigma = inputs.SurfaceTension;
            double RhoG = inputs.VaporDensity;
            double RhoL = inputs.LiquidDensity;
            //resulting HTC in W/m^2K
            double ConvectionHTC;

            double mul = inputs.LiquidViscosity;
            double mug = inputs.VaporViscosity;
            // The local named Pr holds the Molar field, which goes into the −0.5 power of the
            // pool-boiling term.
            double Pr = inputs.Molar;
            // Reduced pressure; the pool-boiling term needs 0 < Pstar < 1 so that −log10(Pstar) is
            // positive.
            double Pstar = inputs.Pressure / inputs.PressureCritical;

            double Lambda = Math.Pow((1 - X) / X, 0.9) * Math.Pow(RhoG / RhoL, 0.5) *
                Math.Pow(mul / mug, 0.1);
            double acr = inputs.TubePortCrossSectionArea;

            // Mass flux on the port area. The boiling and Froude numbers use it; Re_lo does not.
            double G = Math.Abs(mdot) / acr;
            double Bo = HeatFlux / (G * h_lg);
            double Pr_l = mul * Cp_l / k_l;
            // The liquid Reynolds number is the mass flow through a circle of diameter dh, 4·|ṁ(1
            // − X)|/(μ·π·dh). It equals G(1 − X)·dh/μ only when acr is π·dh²/4.
            double Re_lo = 4 * Math.Abs(mdot * (1 - X)) / (mul * Math.PI * dh);
            double Nu_l = 0.023 * Math.Pow(Re_lo, 0.8) * Math.Pow(Pr_l, 0.4);
            double h_l = k_l * Nu_l / dh;
            // Liquid-only Froude number on dh; it decides the stratified correction below.
            double fr_lo = G * G / (RhoL * RhoL * 9.81 * dh);

            // The enhancement factor is 1 plus a boiling contribution and a convective
            // contribution; at Bo = 0 and Lambda = 1 it is 1 + 1.37 = 2.37.
            double SUPR = 1 + 24000 * Math.Pow(Bo, 1.16) + 1.37 * Math.Pow(1 / Lambda, 0.86);
            // The suppression factor falls from 1 as SUPR and Re_lo grow. It is computed from SUPR
            // before the Froude correction is applied.
            double SUBR = 1 / (1 + 1.15 * Math.Pow(10, -6) * Math.Pow(SUPR, 2) *
                Math.Pow(Re_lo, 1.17));
            // Correction below Froude 0.05. At Fr = 0.01, SUPR is multiplied by 0.01^0.08 ≈ 0.69
            // and SUBR by √0.01 = 0.1.
            if (fr_lo < 0.05)
            {
                double alpha = Math.Pow(fr_lo, 0.1 - 2 * fr_lo);
                double beta = Math.Sqrt(fr_lo);
                SUPR = SUPR * alpha;
                SUBR = SUBR * beta;
            }

            // Pool-boiling coefficient of the same form as the nucleate term in
            // KellyEtAlNH3SmoothEvapHTC2002.
            double Nu_nboil = 55 * Math.Pow(Pstar, 0.12) *
                              Math.Pow(Pr, -0.5) * Math.Pow(HeatFlux, 0.67) * Math.Pow(-Math.Log10(Pstar), -0.55);

            // The result is the enhanced convective coefficient plus the suppressed nucleate
            // coefficient.
            ConvectionHTC = SUPR * h_l + SUBR * Nu_nboil;
            return ConvectionHTC;
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.Dobson)]
        public static double Dobson(RefrigerantHTCDPInputs inputs)
        {
            // Computes pure convective condensation: the liquid-share Dittus–Boelter coefficient
            // times 1 + 2.22/Lambda^0.89. Heat flux and wall temperature play no part.
            double dh = inputs.TubePortHydraulicDiameter;
            double mdot = inputs.MassFlowRate;
            double X = inputs.Quality;
            double RhoG = inputs.VaporDensity;
            double RhoL = inputs.LiquidDensity;
            double h_lg = inputs.LatentHeat;
            double mul = inputs.LiquidViscosity;
            double mug = inputs.VaporViscosity;
            double Cp_l = inputs.LiquidSpecificHeat;
            double k_l = inputs.LiquidConductivity;
            //resulting HTC in W/m^2K
            double ConvectionHTC;

            double acr = inputs.TubePortCrossSectionArea;
            double G = Math.Abs(mdot) / acr;
            double Lambda = Math.Pow((1 - X) / X, 0.9) * Math.Pow(RhoG / RhoL, 0.5) *
                    Math.Pow(mul / mug, 0.1);
            double Pr_l = mul * Cp_l / k_l;
            // Liquid-share Reynolds number on the port hydraulic diameter.
            double Re_lo = G * dh * (1 - X) / mul;
            // At Lambda = 1 the multiplier is 3.22. As quality falls, Lambda grows and the
            // multiplier approaches 1.
            double Nu_l = 0.023 * Math.Pow(Re_lo, 0.8) * Math.Pow(Pr_l, 0.4) *
                    (1 + 2.22 / Math.Pow(Lambda, 0.89));
            ConvectionHTC = k_l * Nu_l / dh;
            return ConvectionHTC;
        }

        /// <summary>
        /// The attribute gives this method a mass-flux range of 10 to 300 kg/m²s at Caution
        /// severity.
        /// </summary>
        [HXRCorrelationInputRange(RCorrelationInputs.G, "MassFlux (kg/m^2s)", 10, 300, 0,
            SeverityLevel.Caution, "")]
        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.ShahCond2009HTC)]
        public static double ShahCond2009(RefrigerantHTCDPInputs inputs)
        {
            // Chooses between two condensation regimes by a dimensionless vapour velocity. Below a
            // threshold set by the convection group, a gravity-film term Fr1 is added to the
            // forced-convection term; otherwise the forced-convection term stands alone. Both
            // terms already carry conductivity over length, so the sum is returned directly as the
            // coefficient.
            double acr = inputs.TubePortCrossSectionArea;
            double dh = inputs.TubePortHydraulicDiameter;
            double id = inputs.TubeID;
            double mdot = inputs.MassFlowRate;
            double X = inputs.Quality;
            double RhoG = inputs.VaporDensity;
            double RhoL = inputs.LiquidDensity;
            double mul = inputs.LiquidViscosity;
            double mug = inputs.VaporViscosity;
            double Cp_l = inputs.LiquidSpecificHeat;
            double k_l = inputs.LiquidConductivity;
            double Pstar = inputs.Pressure / inputs.PressureCritical;
            //resulting HTC in W/m^2K
            double ConvectionHTC;

            double G = Math.Abs(mdot) / acr;

            // Convection group Z = (1/X − 1)^0.8·Pstar^0.4; at X = 0.5 and Pstar = 0.2 it is
            // 0.2^0.4 ≈ 0.525.
            double convection = Math.Pow(1.0 / X - 1, 0.8) * Math.Pow(Pstar, 0.4);

            // The local named Bo is the dimensionless vapour velocity X·G/√(g·dh·RhoG·(RhoL −
            // RhoG)).
            double Bo = X * G / Math.Pow(9.81 * dh * RhoG * (RhoL - RhoG), 0.5);

            double Pr_l = mul * Cp_l / k_l;

            double Re_lo = G * dh / mul;
            // Liquid-only coefficient with the Reynolds number on dh and the k_l/id factor on
            // TubeID.
            double Nu_lo = 0.023 * k_l / id * Math.Pow(Re_lo, 0.8) *
                           Math.Pow(Pr_l, 0.4);
            // The viscosity-ratio exponent grows linearly with reduced pressure: 0.0058 at Pstar =
            // 0 and 0.1172 at Pstar = 0.2.
            double n = 0.0058 + 0.557 * (Pstar);
            // Forced-convection coefficient: the liquid-only value times a viscosity correction
            // and the same quality-and-pressure multiplier that ShahCond uses.
            double Nu_Convect = Nu_lo *
                                Math.Pow(mul / (14 * mug), n) *
                                (Math.Pow(1 - X, 0.8) + 3.8 *
                                Math.Pow(X, 0.76) * Math.Pow(1 - X, 0.04) /
                                Math.Pow(Pstar, 0.38));
            double Re_l = G * (1 - X) * dh / mul;
            double Re_g = G * dh / mug;
            // Gravity-film term 1.32·Re_l^−1/3·(RhoL(RhoL − RhoG)·g·k³/μ²)^1/3. The k³ inside the
            // cube root gives it coefficient units, which is why it can be added to Nu_Convect.
            double Fr1 = 1.32 * Math.Pow(Re_l, -1.0 / 3) * Math.Pow(RhoL * (RhoL - RhoG) *
                         9.81 * Math.Pow(k_l, 3) / mul / mul, 1.0 / 3);

            double Nu_CB;

            // At Z = 1 the threshold is 0.98·1.263^−0.62 ≈ 0.848; a vapour velocity below it adds
            // the two terms.
            if (Bo < 0.98 * Math.Pow(convection + 0.263, 
                     -0.62))
            {
                Nu_CB = Nu_Convect + Fr1;
            }
            else
            {
                Nu_CB = Nu_Convect;
            }

            ConvectionHTC = Nu_CB;
            return ConvectionHTC;
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.KoyamaMicroFinCond2006HTC)]
        public static double KoyamaMicroFin2006HTC(RefrigerantHTCDPInputs inputs)
        {
            // Computes microfin condensation in three stages. Fin height, apex and spiral angles,
            // count, pitch and tip width set an area ratio M and a Bond number E. A blended void
            // fraction X_cal drives the free-convection term CPb1, and the vapour multiplier
            // drives the forced-convection term CConvection1. The two terms combine as √(a² + b²)
            // and are converted with kL/dh and M. TDew − TWallInner enters through a phase-change
            // number.
            double TSat = inputs.Temperature;
            double X = inputs.Quality;
            double RhoL = inputs.LiquidDensity;
            double RhoV = inputs.VaporDensity;
            double muL = inputs.LiquidViscosity;
            double muV = inputs.VaporViscosity;
            double g = 9.81;
            double dh = inputs.TubeID - inputs.MicrofinHeight;
            double Pr = inputs.Pressure;
            double t = inputs.MicrofinTipWidth;
            double Sigma = inputs.SurfaceTension;
            double CpL = inputs.LiquidSpecificHeat;
            double TDew = inputs.TDew;
            double TWi = inputs.TWallInner;
            double h_lg = inputs.LatentHeat;
            double kL = inputs.LiquidConductivity;
            //resulting HTC in W/m^2K
            double HTC;

            g = 9.81;
            dh = inputs.TubeID - inputs.MicrofinHeight;
            double h = inputs.MicrofinHeight;
            double gamma = inputs.MicrofinApexAngle;
            double beta = inputs.MicrofinSpiralAngle;
            int N = inputs.MicrofinCount;
            double p = inputs.MicrofinPitch;

            // b is dh minus the fin height again, which is TubeID minus twice MicrofinHeight.
            double b = dh - h;
            // Extra flank length of N fins, 2hN(1 − sin(γ/2)). Divided by π·b·cos(γ/2) and
            // increased by 1, it gives the ratio of finned to smooth perimeter.
            double Spect1 = 2.0 * h * N * (1.0 - Math.Sin(gamma / 2.0));
            double Lmicrofin = Spect1 / (Math.PI * b * Math.Cos(gamma / 2.0)) + 1;
            // Dividing by cos β adds the spiral path; at β = 0, M equals Lmicrofin.
            double M = Lmicrofin / Math.Cos(beta);

            double Ax = inputs.TubePortCrossSectionArea;
            double dhi = dh;
            // The flow area is the circle on dh = TubeID − MicrofinHeight, not
            // TubePortCrossSectionArea. G is MassFlowRate over that area with no absolute value.
            double Acr = 0.25 * dhi * dhi * Math.PI;
            double G = inputs.MassFlowRate / Acr;

            double Pr_L = CpL * muL / kL;

            // The local named Xtt is the homogeneous void fraction X/(X + (1 − X)·RhoV/RhoL).
            double Xtt = X * Math.Pow(X + ((1 - X) * RhoV / RhoL), -1);

            double RhoL_RhoV_AVG = RhoL / RhoV + 0.4 * ((1 - X) / X);
            double RhoL_RhoV_AVG2 = 1 + 0.4 * ((1 - X) / X);

            // Entrainment ratio 0.4 + 0.6·√(AVG/AVG2). At X = 1 the (1 − X)/X terms vanish and it
            // becomes 0.4 + 0.6·√(RhoL/RhoV).
            double C_RhoL_RhoV_AVG = 0.4 + (1 - 0.4) * Math.Sqrt(RhoL_RhoV_AVG / RhoL_RhoV_AVG2);

            // Void fraction using that ratio. At X = 1 it is 1/(1 + 0) = 1.
            double g_Rho = 1 / (1 + ((1 - X) / X) * (RhoV / RhoL) * C_RhoL_RhoV_AVG);

            // The blended void fraction is 0.81 of g_Rho plus 0.19 of the homogeneous value
            // weighted by X raised to 100·(RhoV/RhoL)^0.8.
            double X_cal = 0.81 * g_Rho + 0.19 * Math.Pow(X,
                100 * Math.Pow(RhoV / RhoL, 0.8)) * Xtt;
            // Ret is ξ + (10(1 − ξ)^0.1 − 8.9)·√ξ·(1 − √ξ) of the blended void fraction ξ. It is 0
            // at ξ = 0 and 1 at ξ = 1.
            double Ret = X_cal + (10.0 * Math.Pow(1.0 - X_cal, 0.1) -
                8.9) * Math.Sqrt(X_cal) * (1.0 - Math.Sqrt(X_cal));

            // Bond number (p − t)·dh·g·(RhoL − RhoV)/σ, built on the gap between fin tips.
            double E1 = (p - t) * dh * g * (RhoL - RhoV);
            double E2 = Sigma;
            double E = E1 / E2;

            // Galileo number g·dh³·RhoL²/μL².
            double Cz11 = g * dh * dh * dh * RhoL * RhoL / (muL * muL);
            // Phase-change number CpL(TDew − TWallInner)/h_lg. It is 0 when the wall is at the dew
            // temperature, which makes the quotient in CPb1 infinite.
            double Cz22 = CpL * (TDew - TWi) / h_lg;

            // Free-convection term 1.98·Ret/(√M·E^0.1)·(Ga·Pr/Ph)^0.25.
            double CPb1 = 1.98 * Ret / (Math.Pow(M, 0.5) *
                Math.Pow(E, 0.1)) * Math.Pow(Cz11 * Pr_L / Cz22,
                0.25);

            // Fin factor √M·(1/cos β)^0.75, which divides the turbulent term Nut.
            double C1 = Math.Pow(M, 0.5) * Math.Pow(1 / Math.Cos(beta), 0.75);

            // Equivalent diameter 4·Acr/(π·dh·M). Since Acr = π·dh²/4 it equals dh/M, for example
            // 0.01/1.5 ≈ 0.00667.
            double hL = 4 * Acr / (dh * Math.PI * M);
            // Liquid-share and vapour-share Reynolds numbers, both on the equivalent diameter hL.
            double Cz1 = G * (1 - X) * hL / muL;
            double Cz2 = G * X * hL / muV;
            // Nut = 0.046·Re_V^−0.2 divided by the fin factor.
            double Nut = 0.046 / Math.Pow(Cz2, 0.2) / C1;
            double Cz3 = Math.Pow((1 - X) / X, 0.9) * Math.Pow(RhoV / RhoL, 0.5) *
                Math.Pow(muL / muV, 0.1);
            // Froude-type mass flux. RhoV·(RhoL/RhoV) reduces to RhoL, so the denominator is
            // √(g·dh·RhoL).
            double Cz4 = G / Math.Sqrt(g * dh * RhoV * (RhoL / RhoV));
            // Vapour two-phase multiplier 1 + 1.2·Cz4^0.05·Cz3^0.5, where Cz3 has the
            // Martinelli-parameter form.
            double PhiV = 1 + 1.2 * Math.Pow(Cz4, 0.05) * Math.Pow(Cz3, 0.5);

            // Forced-convection term. The factor X/(1 − X) makes it infinite at X = 1.
            double CConvection1 = 2.12 * Math.Sqrt(Nut) * PhiV * Math.Pow(RhoL / RhoV, 0.1) *
               (X / (1 - X)) * Math.Pow(Cz1, 0.5) *
               Math.Pow(Pr_L, 0.5);
            // Vector sum of the two terms; 3 and 4 give 5.
            double Ccom = Math.Sqrt(CPb1 * CPb1 + CConvection1 * CConvection1);

            // C# evaluates left to right, so this is (kL·Ccom/dh)·M.
            HTC = kL * Ccom / dh * M;
            return HTC;
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.KoyamaMicroFinCO2Cond2008HTC)]
        public static double KoyamaMicroFin2008CO2HTC(RefrigerantHTCDPInputs inputs)
        {
            //resulting HTC in W/m^2K
            double TSat = inputs.Temperature;
            // Follows the same path as KoyamaMicroFin2006HTC, with these differences: a slip term
            // C_Slip in the void fraction, exponent 0.17 in Ret, a density-difference factor in
            // the Galileo number, constant 3.12 in the free-convection term, and 1.7, 0.01 and
            // 0.55 in the vapour multiplier.
            double X = inputs.Quality;
            double RhoL = inputs.LiquidDensity;
            double RhoV = inputs.VaporDensity;
            double muL = inputs.LiquidViscosity;
            double muV = inputs.VaporViscosity;
            double g = 9.81;
            double dh = inputs.TubeID - inputs.MicrofinHeight;
            double Pr = inputs.Pressure;
            double t = inputs.MicrofinTipWidth;
            double Sigma = inputs.SurfaceTension;
            double CpL = inputs.LiquidSpecificHeat;
            double TDew = inputs.TDew;
            double TWi = inputs.TWallInner;
            double h_lg = inputs.LatentHeat;
            double kL = inputs.LiquidConductivity;
            double HTC;

            g = 9.81;
            dh = inputs.TubeID - inputs.MicrofinHeight;
            double h = inputs.MicrofinHeight;
            double gamma = inputs.MicrofinApexAngle;
            double beta = inputs.MicrofinSpiralAngle;
            int N = inputs.MicrofinCount;
            double p = inputs.MicrofinPitch;

            double b = dh - h;
            double Spect1 = 2.0 * h * N * (1.0 - Math.Sin(gamma /
                                                   2.0));
            double Lmicrofin = Spect1 / (Math.PI * b * Math.Cos(gamma /
                                                    2.0)) + 1;
            double M = Lmicrofin / Math.Cos(beta);

            double Ax = inputs.TubePortCrossSectionArea;
            double dhi = inputs.TubeID - inputs.MicrofinHeight;
            double Acr = 0.25 * dhi * dhi * Math.PI;
            double G = inputs.MassFlowRate / Acr;

            double Pr_L = CpL * muL / kL;

            // Equivalent diameter dhi/M, as in the 2006 method; the literal equals Math.PI.
            double hL = 4 * Acr / (3.141592653589793 * dhi * M);
            // The local named RhoL_RhoV_AVG is the homogeneous void fraction ε. The next two lines
            // are 1 + 0.4(1 − ε)/ε and RhoV/RhoL + 0.4(1 − ε)/ε.
            double RhoL_RhoV_AVG = X / (X + (1 - X) * RhoV / RhoL);
            double RhoL_RhoV_AVG2 = 1 + 0.4 * (1 - RhoL_RhoV_AVG) / RhoL_RhoV_AVG;
            double RhoV_RhoL_AVG = RhoV / RhoL + 0.4 * (1 - RhoL_RhoV_AVG) / RhoL_RhoV_AVG;

            // Entrainment ratio. At ε = 1 both 0.4 terms vanish and it becomes 0.4 +
            // 0.6·√(RhoL/RhoV).
            double C_RhoL_RhoV_AVG = 0.4 + (1 - 0.4) * Math.Sqrt(RhoL_RhoV_AVG2 / RhoV_RhoL_AVG);

            // Slip correction from the quality, density and viscosity ratios and a Froude-type
            // mass flux on hL. At X = 1, (1 − X)/X is 0 and its −0.75 power is infinite.
            double C_Slip = 0.31 * Math.Pow((1 - X) / X, -0.75) * Math.Pow(RhoV / RhoL, -0.42) *
                            Math.Pow(muL / muV, 0.35) *
                            Math.Pow(G / Math.Sqrt(g * hL * RhoV * (RhoL - RhoV)), -0.78);

            // Void fraction with C_RhoL_RhoV_AVG + C_Slip as the total slip factor; a larger total
            // gives a smaller X_cal.
            double X_cal = X / (X + (C_RhoL_RhoV_AVG + C_Slip) * (1 - X) * RhoV / RhoL);

            // Same function of ξ as in the 2006 method but with exponent 0.17; it is still 0 at ξ
            // = 0 and 1 at ξ = 1.
            double Ret = (X_cal + (10.0 * Math.Pow(1.0 - X_cal, 0.17) - 8.9) *
                    Math.Sqrt(X_cal) * (1 - Math.Sqrt(X_cal)));



            double E1 = (p - t) * dh * g * (RhoL - RhoV);
            double E2 = Sigma;
            double E = E1 / E2;

            // Galileo number scaled by (RhoL − RhoV)/RhoL.
            double Cz11 = g * dh * dh * dh * RhoL * RhoL / (muL * muL) * (RhoL - RhoV) / RhoL;
            double Cz22 = CpL * (TDew - TWi) / h_lg;

            double CPb1 = 3.12 * Ret / (Math.Pow(M, 0.5) *
                                        Math.Pow(E, 0.1)) * Math.Pow(Cz11 * Pr_L / Cz22,
                                            0.25);

            double C1 = Math.Pow(M, 0.5) * Math.Pow(1 / Math.Cos(beta), 0.75);
            double Cz1 = G * (1 - X) * hL / inputs.LiquidViscosity;
            double Cz2 = G * X * hL / inputs.VaporViscosity;
            double Nut = 0.046 / Math.Pow(Cz2, 0.2) / C1;
            double Cz3 = Math.Pow((1 - X) / X, 0.9) * Math.Pow(RhoV / RhoL, 0.5) *
                         Math.Pow(muL / muV, 0.1);
            double Cz4 = G / Math.Sqrt(g * dh * RhoV * (RhoL / RhoV));

            // Vapour multiplier with constant 1.7 and exponents 0.01 and 0.55.
            double PhiV = 1 + 1.7 * Math.Pow(Cz4, 0.01) * Math.Pow(Cz3, 0.55);

            double CConvection1 = 2.12 * Math.Sqrt(Nut) * PhiV * Math.Pow(RhoL / RhoV, 0.1) *
                                  (X / (1 - X)) * Math.Pow(Cz1, 0.5) *
                                  Math.Pow(Pr_L, 0.5);
            double Ccom = Math.Sqrt(CPb1 * CPb1 + CConvection1 * CConvection1);
            // Evaluated left to right as (kL·Ccom/dh)·M, as in the 2006 method.
            HTC = kL * Ccom / dh * M;

            return HTC;
        }

        /// <summary>
        /// The attributes tie this method to a refrigerant input value of 2 with a Warning-level
        /// message and mark it as needing a wall temperature. The body itself does not check the
        /// refrigerant.
        /// </summary>
        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.FangCO2Evap)]
        [HXRCorrelationInputRange(RCorrelationInputs.Refrigerant, "Refrigerant", 2,
            SeverityLevel.Warning,
            "Refrigerant must be CO2.")]
        [HXRCorrelationInput(RCorrelationInputNeeds.NeedsTWallForCalculation)]
        public static double FangCO2Evap(RefrigerantHTCDPInputs inputs)
        {
            // Computes a two-phase Nusselt number from a boiling term and a quality term. Both are
            // scaled by a Weber-weighted Reynolds number and divided by the log of the
            // bulk-to-wall liquid viscosity ratio, and the result is converted with k_l/dh.
            double acr = inputs.TubePortCrossSectionArea;
            double dh = inputs.TubePortHydraulicDiameter;
            double id = inputs.TubeID;
            double mdot = inputs.MassFlowRate;
            double X = inputs.Quality;
            // Only the local X is clamped to [0.05, 0.95]; for example 0.99 becomes 0.95. X/(1 −
            // X) then stays between about 0.053 and 19.
            if (X < 0.05)
                X = 0.05;
            else if (X > 0.95)
                X = 0.95;
            double HeatFlux = inputs.HeatFlux;
            double RhoG = inputs.VaporDensity;
            double RhoL = inputs.LiquidDensity;
            double h_lg = inputs.LatentHeat;
            double mul = inputs.LiquidViscosity;
            double Cp_l = inputs.LiquidSpecificHeat;
            double k_l = inputs.LiquidConductivity;
            double Tsat = inputs.Temperature;
            double muwi = inputs.LiquidViscosityTWallInner;
            double sigma = inputs.SurfaceTension;
            double G = Math.Abs(mdot) / acr;
            // Boiling number on the |mdot| mass flux.
            double Bo = HeatFlux / (G * h_lg);
            double Re_lo = G * (1 - X) * dh / mul;
            // Boiling term 41000·Bo^1.13 − 0.275; at Bo = 0 it is −0.275.
            double BoTerm = 41000 * Math.Pow(Bo, 1.13) - 0.275;
            // The local named WeL is (RhoL − RhoG)·σ/(G²·dh).
            double WeL = (RhoL - RhoG) * sigma / G / G / dh;
            // Liquid-share Reynolds number weighted by WeL^0.11; this value selects the exponent
            // band below.
            double Re_Relo = Re_lo * Math.Pow(WeL, 0.11);
            double noisetB;
            // The quality-term exponent comes from three bands of the weighted Reynolds number,
            // and the bands meet at their edges. At 600 the polynomial gives 0.48 + 1.205 − 0.814
            // ≈ 0.871, and at 6000, 160.8/6000^0.6 ≈ 0.870; both match the constant 0.87.
            if (Re_Relo < 600)
            {
                noisetB = 0.48 + 0.00524 * Math.Pow(Re_Relo, 0.85) -
                          0.0000059 * Math.Pow(Re_Relo, 1.85);
            }
            else if (Re_Relo >= 600 && Re_Relo <= 6000)
            {
                noisetB = 0.87;
            }
            else
            {
                noisetB = 160.8 / Math.Pow(Re_Relo, 0.6);
            }

            // Quality term (X/(1 − X))^B·(RhoL/RhoG)^0.4, using the clamped X.
            double noisetV = Math.Pow(X / (1 - X), noisetB) *
                             Math.Pow(RhoL / RhoG, 0.4);
            double Pr_l = mul * Cp_l / k_l;
            // Divides by ln(1.024·μ_bulk/μ_wall), with the wall value read from
            // LiquidViscosityTWallInner. A ratio of 1 gives ln 1.024 ≈ 0.0237. A ratio of 1/1.024
            // gives 0 and an infinite result, and smaller ratios flip the sign.
            double TPHTC = 0.00061 * (BoTerm + noisetV) * Re_Relo * Math.Pow(Pr_l, 0.4) /
                           Math.Log(1.024 * mul / muwi);
            // The Nusselt number is converted to a coefficient on dh.
            double ConvectionHTC = TPHTC * k_l / dh;
            return ConvectionHTC;
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.ShahCond2013HTC)]
        public static double ShahCond2013(RefrigerantHTCDPInputs inputs)
        {
            // Uses the same terms as ShahCond2009, plus a third, lower regime: at the smallest
            // dimensionless vapour velocities only the gravity-film term Fr1 is kept.
            double acr = inputs.TubePortCrossSectionArea;
            double dh = inputs.TubePortHydraulicDiameter;
            double id = inputs.TubeID;
            double mdot = inputs.MassFlowRate;
            double X = inputs.Quality;
            double RhoG = inputs.VaporDensity;
            double RhoL = inputs.LiquidDensity;
            double mul = inputs.LiquidViscosity;
            double mug = inputs.VaporViscosity;
            double Cp_l = inputs.LiquidSpecificHeat;
            double k_l = inputs.LiquidConductivity;
            double Pstar = inputs.Pressure / inputs.PressureCritical;
            //resulting HTC in W/m^2K
            double ConvectionHTC;

            double G = Math.Abs(mdot) / acr;
            double convection = Math.Pow(1.0 / X - 1, 0.8) * Math.Pow(Pstar, 0.4);
            double Bo = X * G / Math.Pow(9.81 * dh * RhoG * (RhoL - RhoG), 0.5);
            double Pr_l = mul * Cp_l / k_l;
            double Re_lo = G * dh / mul;
            double Nu_lo = 0.023 * k_l / id * Math.Pow(Re_lo, 0.8) *
                           Math.Pow(Pr_l, 0.4);
            double n = 0.0058 + 0.557 * (Pstar);
            double Nu_Convect = Nu_lo *
                                Math.Pow(mul / (14 * mug), n) *
                                (Math.Pow(1 - X, 0.8) + 3.8 *
                                Math.Pow(X, 0.76) * Math.Pow(1 - X, 0.04) /
                                Math.Pow(Pstar, 0.38));
            double Re_l = G * (1 - X) * dh / mul;
            double Re_g = G * dh / mug;
            double Fr1 = 1.32 * Math.Pow(Re_l, -1.0 / 3) * Math.Pow(RhoL * (RhoL - RhoG) *
                 9.81 * Math.Pow(k_l, 3) / mul / mul, 1.0 / 3);

            double Nu_CB;

            // At Z = 1 the lower bound is 0.95/(1.254 + 2.27) ≈ 0.270 and the upper bound is
            // 0.848. Velocities up to 0.270 use Fr1 alone, those between the bounds use the sum,
            // and those from 0.848 up use Nu_Convect alone.
            if (Bo <= 0.95 / (1.254 + 2.27 * Math.Pow(convection, 1.249)))
            {
                Nu_CB = Fr1;
            }
            else if (Bo < 0.98 * Math.Pow(convection + 0.263, -0.62))
            {
                Nu_CB = Nu_Convect + Fr1;
            }
            else
            {
                Nu_CB = Nu_Convect;
            }

            ConvectionHTC = Nu_CB;
            return ConvectionHTC;
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.ShahCond)]
        [HXRCorrelationInputRange(RCorrelationInputs.G, "MassFlux (kg/m^2s)", 10, 300, 0,
            SeverityLevel.Caution, "")]
        public static double ShahCond(RefrigerantHTCDPInputs inputs)
        {
            // Simplest condensation form here: the liquid-only coefficient times a
            // quality-and-pressure multiplier, with no regime choice.
            double acr = inputs.TubePortCrossSectionArea;
            double dh = inputs.TubePortHydraulicDiameter;
            double id = inputs.TubeID;
            double mdot = inputs.MassFlowRate;
            double X = inputs.Quality;
            double RhoG = inputs.VaporDensity;
            double RhoL = inputs.LiquidDensity;
            double mul = inputs.LiquidViscosity;
            double mug = inputs.VaporViscosity;
            double Cp_l = inputs.LiquidSpecificHeat;
            double k_l = inputs.LiquidConductivity;
            double Pstar = inputs.Pressure / inputs.PressureCritical;
            //resulting HTC in W/m^2K
            double ConvectionHTC;

            double G = Math.Abs(mdot) / acr;
            // At X = 0.5 and Pstar = 0.2 the first part is 0.5^0.8 ≈ 0.574 and the second is
            // 3.8·0.590·0.973/0.543 ≈ 4.02, so fr ≈ 4.60. At X = 0 the multiplier is 1.
            double fr = Math.Pow(1 - X, 0.8) + 3.8 * Math.Pow(X, 0.76) * Math.Pow(1 - X, 0.04) / Math.Pow(Pstar, 0.38);
            double Pr_l = mul * Cp_l / k_l;

            double Re_lo = G * dh / mul;
            // As in ShahCond2009, the Reynolds number uses dh and the conductivity factor uses
            // TubeID.
            double Nu_lo = 0.023 * k_l / id * Math.Pow(Re_lo, 0.8) *
                           Math.Pow(Pr_l, 0.4);

            ConvectionHTC = fr * Nu_lo;
            return ConvectionHTC;
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.Traviss)]
        public static double Traviss(RefrigerantHTCDPInputs inputs)
        {
            // Computes film condensation. A liquid-share Reynolds number picks a dimensionless
            // film temperature yplus from three bands. The Nusselt number
            // 0.15·Pr·Re^0.9/yplus·(1/Lambda + 2.85/Lambda^0.476) is then converted on TubeID. All
            // lengths and areas come from TubeID; port area and hydraulic diameter are not read.
            double id = inputs.TubeID;
            double mdot = inputs.MassFlowRate;
            double X = inputs.Quality;
            double RhoG = inputs.VaporDensity;
            double RhoL = inputs.LiquidDensity;
            double mul = inputs.LiquidViscosity;
            double mug = inputs.VaporViscosity;
            double Cp_l = inputs.LiquidSpecificHeat;
            double k_l = inputs.LiquidConductivity;
            //resulting HTC in W/m^2K
            double ConvectionHTC;


            // Mass flux on a circle of diameter TubeID, with the flow direction dropped.
            double G = 4 * Math.Abs(mdot) / (Math.PI * Math.Pow(id, 2));
            double Lambda = Math.Pow((1 - X) / X, 0.9) * Math.Pow(RhoG / RhoL, 0.5) *
                Math.Pow(mul / mug, 0.1);
            double Pr_l = mul * Cp_l / k_l;

            // Liquid-share Reynolds number on TubeID.
            double Y_lo = G * id * (1 - X) / mul;

            double yplus;
            // Bands are above 1125, from 50 to 1125, and at or below 50. For example, Re = 1000
            // uses the logarithmic middle formula.
            if (Y_lo > 1125)
            {
                yplus = 5 * Pr_l + 5 * Math.Log(1 + 5 * Pr_l) + 2.5 * Math.Log(0.0031 * Math.Pow(Y_lo, 0.812));
            }
            else if (Y_lo > 50)
            {
                yplus = 5 * Pr_l + 5 * Math.Log(1 + Pr_l * (0.0964 * Math.Pow(Y_lo, 0.585) - 1));
            }
            else
            {
                yplus = 0.707 * Pr_l * Math.Pow(Y_lo, 0.5);
            }

            // The Lambda factor rises steeply as Lambda falls, so the result grows with quality.
            double eps_TPFlow = 0.15 * Pr_l * Math.Pow(Y_lo, 0.9) / yplus * (1 / Lambda + 2.85 / Math.Pow(Lambda, 0.476));
            ConvectionHTC = eps_TPFlow * k_l / id;
            return ConvectionHTC;
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.SteinerVDIAtlasEvapRTPHTC)]
        public static double SteinerVDIAtlasRTPHTC(RefrigerantHTCDPInputs Inputs)
        {
            // Combines a convective and a nucleate coefficient by a cube-root sum. The convective
            // part blends Gnielinski coefficients for all-liquid and all-vapour flow by quality
            // and density ratio. The nucleate part starts from a per-refrigerant reference
            // coefficient alpha_0 at reference flux q_0. It is then scaled for heat flux, reduced
            // pressure, diameter, roughness, Molar and mass velocity. The local G holds
            // MassFlowRate itself, not a flux.
            double G = Inputs.MassFlowRate;
            double H = Inputs.TubeRoughness;
            double epsilon = H;
            double rho_v;
            double rho_l;
            double k_l;
            double k_v;
            double cp_l;
            double cp_v;
            double mu_l;
            double mu_v;
            double sigma;
            double h_lg;
            double diameter;
            double massVelocity;
            double Tboil;
            double g;
            double Pstar;
            double PhaseHeatFlux;
            double x;
            // delta is the 1e-7 reference against which TubeRoughness is compared in the roughness
            // factor.
            double delta = 0.0000001;
            double alpha_0;
            double q_0;

            double R_P, F, X_a, X_p, magnification;
            double a_NB;
            double delta_eddy;
            double a_TwoPhase;

            rho_l = Inputs.LiquidDensity;
            rho_v = Inputs.VaporDensity;
            k_l = Inputs.LiquidConductivity;
            k_v = Inputs.VaporConductivity;
            cp_l = Inputs.LiquidSpecificHeat;
            cp_v = Inputs.VaporSpecificHeat;
            mu_l = Inputs.LiquidViscosity;
            mu_v = Inputs.VaporViscosity;
            sigma = Inputs.SurfaceTension;
            g = 9.81;
            h_lg = Inputs.LatentHeat;
            diameter = Inputs.TubePortHydraulicDiameter;
            var area = Inputs.TubePortCrossSectionArea;
            // Mass velocity on the port area; it is used only in the nucleate magnification term.
            massVelocity = Inputs.MassFlowRate / area;
            Tboil = Inputs.Temperature;

            Pstar = Inputs.Pressure / Inputs.PressureCritical;
            PhaseHeatFlux = Inputs.HeatFlux;
            x = Inputs.Quality;

            // The two Clone results become a liquid input set and a vapour input set. The property
            // fields below are written to these clones, not to Inputs.
            var origSubclassingIePlease = (RefrigerantHTCDPInputs)Inputs.Clone();
            var vaporPhaseCalcualtionInputs = (RefrigerantHTCDPInputs)Inputs.Clone();

            // Picks the reference pair alpha_0 and q_0 by refrigerant. Any refrigerant not listed
            // falls to the default of 3500 and 20000.
            switch ((Fluids.Refrigerant)Inputs.Refrigerant)
            {
                case Fluids.Refrigerant.R11:
                    alpha_0 = 3610;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R132a:
                    alpha_0 = 3290;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R170:
                    alpha_0 = 25580;
                    q_0 = 150000;
                    break;
                case Fluids.Refrigerant.R40://R40_Methyl_Chloride
                    alpha_0 = 8060;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R123:
                    alpha_0 = 5210;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R125:
                    alpha_0 = 4000;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R12:
                    alpha_0 = 3300;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R134a:
                    alpha_0 = 3070;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R13:
                    alpha_0 = 2940;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R143a:
                    alpha_0 = 2870;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R152a:
                    alpha_0 = 2420;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R161:
                    alpha_0 = 2420;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R21:
                    alpha_0 = 2730;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R22:
                    alpha_0 = 2770;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R23:
                    alpha_0 = 2690;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R124:
                    alpha_0 = 3290;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R113:
                    alpha_0 = 3910;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R114:
                    alpha_0 = 3930;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R114B2:
                    alpha_0 = 4870;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.RE134:
                    alpha_0 = 2180;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.RE143:
                    alpha_0 = 2460;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.RE245:
                    alpha_0 = 2890;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.RE347:
                    alpha_0 = 2600;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R142b:
                    alpha_0 = 3500;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R152:
                    alpha_0 = 4000;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R141b:
                    alpha_0 = 3800;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R500:
                    alpha_0 = 2710;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R502:
                    alpha_0 = 2900;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R22B1:
                    alpha_0 = 4500;
                    q_0 = 20000;
                    break;
                case Fluids.Refrigerant.R123A:
                    alpha_0 = 1990;
                    q_0 = 1000;
                    break;
                case Fluids.Refrigerant.R717:
                    alpha_0 = 12220;
                    q_0 = 10000;
                    break;
                case Fluids.Refrigerant.R744:
                    alpha_0 = 8920;
                    q_0 = 10000;
                    break;
                case Fluids.Refrigerant.R290:
                    alpha_0 = 4380;
                    q_0 = 10000;
                    break;
                case Fluids.Refrigerant.R600:
                    alpha_0 = 3840;
                    q_0 = 10000;
                    break;
                case Fluids.Refrigerant.R600a:
                    alpha_0 = 4120;
                    q_0 = 10000;
                    break;
                case Fluids.Refrigerant.R502R13Mixture:
                    alpha_0 = 36650;
                    q_0 = 150000;
                    break;
                case Fluids.Refrigerant.R13B1:
                    alpha_0 = 18890;
                    q_0 = 150000;
                    break;
                case Fluids.Refrigerant.R23R116Mixture:
                    alpha_0 = 12230;
                    q_0 = 150000;
                    break;

                default:
                    alpha_0 = 3500;
                    q_0 = 20000;
                    break;
            }

            // vapor values evaluated at the same bulk temperatures
            vaporPhaseCalcualtionInputs.Density = rho_v;
            // The vapour clone takes the vapour density, viscosity, conductivity and specific
            // heat, all at the bulk temperature Tboil.
            vaporPhaseCalcualtionInputs.Viscosity = mu_v;
            vaporPhaseCalcualtionInputs.Temperature = Tboil;
            vaporPhaseCalcualtionInputs.ThermalConductivity = k_v;
            vaporPhaseCalcualtionInputs.SpecificHeat = cp_v;

            // The liquid clone takes the liquid properties at the same temperature.
            origSubclassingIePlease.Density = rho_l;
            origSubclassingIePlease.Viscosity = mu_l;
            origSubclassingIePlease.Temperature = Tboil;
            origSubclassingIePlease.ThermalConductivity = k_l;
            origSubclassingIePlease.SpecificHeat = cp_l;

            // Both clones use the port hydraulic diameter as their tube diameter.
            origSubclassingIePlease.TubeID =
                vaporPhaseCalcualtionInputs.TubeID =
                    diameter;

            // Both clones take the full mass flow, so each Gnielinski call treats the whole flow
            // as a single phase.
            origSubclassingIePlease.MassFlowRate =
                vaporPhaseCalcualtionInputs.MassFlowRate =
                    G;

            // The two calls return the all-liquid coefficient and the all-vapour coefficient;
            // their ratio appears in the blend below.
            var a_liquidPhaseOrig = RLHTCCorrelations.Gnielinski(
                origSubclassingIePlease);
            var a_reversedFlow = RLHTCCorrelations.Gnielinski(
                vaporPhaseCalcualtionInputs);

            // The convective coefficient is a_L·[(1 − x)^0.01·(...)^−2.2 +
            // x^0.01·(a_V/a_L)·(...)^−2]^−0.5. At x = 0 the first term is 1 and the second is 0,
            // so a_NC equals the all-liquid coefficient.
            var enhancementFraction = Math.Pow(1 - x, 0.01) *
                                      Math.Pow(1 - x + 1.2 * Math.Pow(x, 0.4) * Math.Pow(rho_l / rho_v, 0.37), -2.2);
            var enhancementFactor = Math.Pow(x, 0.01) *
                                    (a_reversedFlow / a_liquidPhaseOrig) *
                                    Math.Pow(1 + 8 * Math.Pow(1 - x, 0.7) *
                                             Math.Pow(rho_l / rho_v, 0.67), -2);
            var a_NC = a_liquidPhaseOrig *
                       Math.Pow(enhancementFraction + enhancementFactor, -0.5);
            // R_P is the reduced pressure itself.
            R_P = Pstar / 1.0; // pstar = p/pcrit
            // The heat-flux exponent falls with pressure; at R_P = 0.1 it is 0.9 − 0.36·0.741 ≈
            // 0.633.
            F = 0.9 - 0.36 * Math.Pow(R_P, 0.13);
            X_a = 100;
            // X_a = 100 is the mass-velocity scale. X_p is a heat-flux scale built from latent
            // heat, vapour density and a capillary term, and it vanishes at R_P = 1.
            X_p = 2.79 * Math.Pow(R_P, 0.4) * (1 - R_P) * 0.13 * h_lg * Math.Pow(rho_v, 0.5) * Math.Pow(sigma * g * (rho_l - rho_v), 0.25);

            // Magnification (G/100)^0.25·(1 − x·R_P^0.1·(q/X_p)^0.3); at G = 100 and x = 0 it is
            // 1.
            magnification = Math.Pow(massVelocity / X_a, 0.25) *
                            (1 - x * Math.Pow(R_P, 0.1) * Math.Pow(PhaseHeatFlux / X_p, 0.3));

            // Pressure function 2.692·p^0.43 + 1.6·p^6.5/(1 − p^4.4). At p = 0.1 it is about 1.00,
            // and at p = 1 the denominator is 0.
            var factor1 = 2.692 * Math.Pow(R_P, 0.43);
            var factor2 = 1.6 * Math.Pow(R_P, 6.5) / (1 - Math.Pow(R_P, 4.4));
            var fFaktor = factor1 + factor2;

            var delta_ref = 0.01;
            // Diameter factor √(0.01/d): 1 at d = 0.01 m and 1.41 at 0.005 m.
            delta_eddy = Math.Sqrt(delta_ref / diameter);
            // Molar factor 0.73·Molar^0.11.
            var Faktor1 = 0.73 * Math.Pow(Inputs.Molar, 0.11);


            // The roughness factor is (ε/1e-7)^0.133, so ε = 1e-6 gives 10^0.133 ≈ 1.36. A
            // roughness of 0 makes a_NB zero, and the result then equals a_NC.
            a_NB = alpha_0 * Faktor1 * Math.Pow(PhaseHeatFlux / q_0, 
                F) * fFaktor * delta_eddy * Math.Pow(epsilon / delta, 
                 0.133) * magnification;

            // Cube-root combination of the convective and nucleate terms.
            a_TwoPhase = Math.Pow(Math.Pow(a_NC, 3) + Math.Pow(a_NB, 3), 
                1.0 / 3.0);

            return a_TwoPhase;
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.Kandlikar)]
        public static double Kandlikar(RefrigerantHTCDPInputs inputs)
        {

            // fd multiplies the boiling-number terms; refrigerants not listed, and R502, use 1.
            // The switch compares the int Refrigerant field with enum values cast to int.
            double fd;

            switch (inputs.Refrigerant)
            {
                case (int)Refrigerant.R11:
                    fd = 1.3;
                    break;
                case (int)Refrigerant.R12:
                    fd = 1.5;
                    break;
                case (int)Refrigerant.R123:
                    fd = 2.2;
                    break;
                case (int)Refrigerant.R124:
                    fd = 1.3;
                    break;
                case (int)Refrigerant.R125:
                    fd = 1.24;
                    break;
                case (int)Refrigerant.R134a:
                    fd = 1.63;
                    break;
                case (int)Refrigerant.R13B1:
                    fd = 3.3;
                    break;
                case (int)Refrigerant.R23:
                    fd = 1.8;
                    break;
                case (int)Refrigerant.R22:
                    fd = 1.1;
                    break;
                case (int)Refrigerant.R502:
                    fd = 1;
                    break;
                default:
                    fd = 1;
                    break;
            }


            double id = inputs.TubeID;
            double acr = inputs.TubePortCrossSectionArea;
            double dh = inputs.TubePortHydraulicDiameter;
            double mdot = inputs.MassFlowRate;
            double X = inputs.Quality;
            double HeatFlux = inputs.HeatFlux;
            double RhoG = inputs.VaporDensity;
            double RhoL = inputs.LiquidDensity;
            double h_lg = inputs.LatentHeat;
            double mul = inputs.LiquidViscosity;
            double Cp_l = inputs.LiquidSpecificHeat;
            double k_l = inputs.LiquidConductivity;

            // Mass flux on the port area, with the flow direction dropped.
            double G = Math.Abs(mdot) / acr;
            double Bo = HeatFlux / (G * h_lg);

            // Convection number of the same form as in ShahEvap.
            double Lambda = Math.Pow(RhoG / RhoL, 0.5) *
                            Math.Pow((1 - X) / X, 0.8);

            double Pr_l = mul * Cp_l / k_l;
            // The Reynolds number uses the total G; the (1 − X)^0.8 factors below supply the
            // liquid share.
            double Re_lo = G * dh / mul;
            double Nu_lo = 0.023 * Math.Pow(Re_lo, 0.8) * Math.Pow(Pr_l, 0.4);
            // Liquid-only coefficient that both regime estimates scale.
            double ConvectionHTC = k_l * Nu_lo / dh;


            //resulting HTC in W/m^2K
            double ConvectionFormula = 0.6683 * Math.Pow(Lambda, -0.2) * Math.Pow(1 - X,
                                .8) * ConvectionHTC + 1058.0 * Math.Pow(Bo, 0.7) *
                                       Math.Pow(1 - X, 0.8) * fd * ConvectionHTC;
            // Nucleate-region estimate with constants 1.136, −0.9 and 667.2 in place of the
            // convective ones.
            double Nucleate = 1.136 * Math.Pow(Lambda, -0.9) * Math.Pow(1 - X,
                                  .8) * ConvectionHTC + 667.2 * Math.Pow(Bo, 0.7) *
                              Math.Pow(1 - X, 0.8) * fd * ConvectionHTC;

            double TPFlow;
            // The larger estimate is returned. At Co = 1, Bo = 0.001 and fd = 1 (Bo^0.7 ≈
            // 0.00794), the convective factor is 0.668 + 8.40 = 9.07 against 1.136 + 5.30 = 6.43,
            // so the convective estimate wins.
            if (ConvectionFormula >= Nucleate)
            {
                TPFlow = ConvectionFormula;
            }
            else
            {
                TPFlow = Nucleate;
            }

            return TPFlow;
        }

        [HXCorrelationEnum(typeof(TFRTPHTCCorrelations), (int)TFRTPHTCCorrelations.CavalliniCondensation)]
        public static double CavalliniCondensation(RefrigerantHTCDPInputs refrigerantInputs)
        {
            // Chooses the regime by the dimensionless vapour velocity Frn and the Martinelli-form
            // Bak2. Above 2.5 it returns an annular value from wall shear stress and film
            // temperature. Below 2.5 it interpolates from the annular value at the 2.5 boundary
            // toward a stratified value, with an extra quality blend when Bak2 > 1.6. Frn exactly
            // 2.5, or Bak2 exactly 1.6 with Frn below 2.5, matches no branch and returns 0.
            double quality = refrigerantInputs.Quality;
            double rhoV = refrigerantInputs.VaporDensity;
            double rhoL = refrigerantInputs.LiquidDensity;

            double rhoBar = rhoV * rhoL /
                            ((1 - quality) * rhoV + quality * rhoL);
            double muV = refrigerantInputs.VaporViscosity;
            double muL = refrigerantInputs.LiquidViscosity;
            double diameter = refrigerantInputs.TubeID;
            // Circular flow area on TubeID; the mass velocity keeps the sign of MassFlowRate.
            double area = Math.PI * Math.Pow(0.5 * diameter, 2);
            double massVelocity = refrigerantInputs.MassFlowRate / area;

            double sigma = refrigerantInputs.SurfaceTension;

            double CpL = refrigerantInputs.LiquidSpecificHeat;
            // Liquid-share Reynolds number; it selects the film-thickness formula in the annular
            // branch.
            double Re_TP = massVelocity * (1 - quality) * diameter / muL;

            // Vapour Weber number G²·D/(rhoV·σ).
            double We_TP = Math.Pow(massVelocity, 2) *
                           diameter / (rhoV * sigma);

            // Property group of density and viscosity ratios used in every two-phase multiplier
            // below.
            double Fr_L = Math.Pow(rhoL / rhoV, 0.3278) *
                          Math.Pow(muV / muL, -1.181) *
                          Math.Pow(1 - muV / muL, 3.477);
            // Mixture viscosity; the Reynolds number built on it selects turbulent or laminar
            // friction factors.
            double muBar = muL * muV /
                           ((1 - quality) * muV + quality * muL);
            double kL = refrigerantInputs.LiquidConductivity;
            double kV = refrigerantInputs.VaporConductivity;
            double Pr_TP = CpL * muL / kL;

            var h_lg = refrigerantInputs.LatentHeat;
            double eta = 0; //dimensionless film thickness parameter


            double Boiling_TP = massVelocity * diameter / muBar;
            // Dimensionless vapour velocity x·G/√(g·D·rhoV·(rhoL − rhoV)).
            double Frn = quality * massVelocity / Math.Pow(9.81 * diameter * rhoV * (rhoL - rhoV), 0.5);
            // Martinelli-form parameter; it decides between the two branches below Frn = 2.5.
            double Bak2 = Math.Pow(muL / muV, 0.1) * Math.Pow(rhoV / rhoL, 0.5) * Math.Pow((1 - quality) / quality, 0.9);

            double Jap = 0;
            double yy = 0;
            if (Frn > 2.5)
            {
                if (Boiling_TP > 2000)
                {
                    // Turbulent friction factors 0.046·Re^−0.2 for all-liquid and all-vapour flow
                    // at the total mass velocity.
                    double cf1_L = 0.046 * Math.Pow(massVelocity * diameter / muL, -0.2);
                    double cf1_V = 0.046 * Math.Pow(massVelocity * diameter / muV, -0.2);
                    // a11 = (1 − x)² + x²·rhoL·f_V/(rhoV·f_L).
                    double a11 = Math.Pow(1 - quality, 2) + Math.Pow(quality, 2) * (rhoL * cf1_V) / (rhoV * cf1_L);
                    double a12 = Math.Pow(quality, 0.6978);

                    // The two-phase multiplier adds 1.262·x^0.6978·Fr_L/We^0.1458 to a11.
                    double trace = a11 + 1.262 * a12 * Fr_L / Math.Pow(We_TP, 0.1458);

                    // Frictional pressure gradient: the multiplier times 2·f_L·G²/(D·rhoL).
                    double f_TP = trace * 2 * cf1_L * Math.Pow(massVelocity, 2) / (diameter * rhoL);

                    // Wall shear stress, the gradient times D/4.
                    Jap = f_TP * diameter / 4;

                    // Film thickness δ+ is √(0.5·Re) up to Re = 1145 and 0.0504·Re^0.875 above.
                    if (Re_TP <= 1145)
                    {
                        double yplus = Math.Pow(0.5 * Re_TP, 0.5);
                        // The film temperature T+ has three bands that meet. At δ+ = 5 the middle
                        // formula gives 5·Pr, equal to δ+·Pr. At δ+ = 30 the third formula's ln(1)
                        // term is 0, matching the middle one.
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus < 30 && yplus > 5)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus / 5.0 - 1.0)));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP) + 0.495 * Math.Log(yplus / 30.0));
                        }
                    }
                    else
                    {
                        double yplus = 0.0504 * Math.Pow(Re_TP, 0.875);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus < 30 && yplus > 5)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus / 5 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                                0.495 * Math.Log(yplus / 30.0, Math.E));
                        }
                    }
                }
                else if (Boiling_TP <= 2000)
                {
                    // At a mixture Reynolds number up to 2000 the laminar factors 16/Re replace
                    // the turbulent ones; the rest follows the turbulent branch.
                    double cf1_L = 16 / (massVelocity * diameter / muL);
                    double cf1_V = 16 / (massVelocity * diameter / muV);
                    double a11 = Math.Pow(1 - quality, 2) + Math.Pow(quality, 2) * (rhoL * cf1_V) / (rhoV * cf1_L);
                    double a12 = Math.Pow(quality, 0.6978);
                    double trace = a11 + 1.262 * a12 * Fr_L / Math.Pow(We_TP, 0.1458);

                    double f_TP = trace * 2 * cf1_L * Math.Pow(massVelocity, 2) / (diameter * rhoL);

                    Jap = f_TP * diameter / 4;

                    if (Re_TP <= 1145)
                    {
                        double yplus = Math.Pow(0.5 * Re_TP, 0.5);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus > 5 && yplus < 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus * 0.2 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                                0.495 * Math.Log(yplus / 30.0, Math.E));
                        }
                    }
                    else
                    {
                        double yplus = 0.0504 * Math.Pow(Re_TP, 0.875);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus > 5 && yplus < 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus * 0.2 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                                0.495 * Math.Log(yplus / 30.0, Math.E));
                        }
                    }
                }
                // Annular coefficient rhoL·CpL·√(τ/rhoL)/T+, the friction velocity carried across
                // the film temperature.
                yy = rhoL * CpL * Math.Pow(Jap / rhoL, 0.5) / eta;
            }
            else if (Frn < 2.5 && Bak2 < 1.6)
            {
                // hL is the mass velocity at which Frn would equal 2.5 for this quality, so the
                // annular formulas below are evaluated at the boundary; this branch uses g = 9.8.
                double hL = 2.5 * Math.Pow(9.8 * diameter * rhoV * (rhoL - rhoV), 0.5) / quality;
                // Void fraction with exponent 0.66. faiD is the angle share from acos(2α − 1)/π; α
                // = 0.5 gives 0.5.
                double a1 = quality / (quality + (1.0 - quality) * Math.Pow(rhoV / rhoL, 0.66));
                double faiD = Math.Acos(2 * a1 - 1) / Math.PI;
                // Liquid-only coefficient on the total mass velocity. N_naV scales it by (1 −
                // x)^0.8 for the pool in the tube bottom.
                double N_naB = 0.023 * (kL / diameter) * Math.Pow(massVelocity * diameter / muL, 0.8) *
                    Math.Pow(CpL * muL / kL, 0.4);

                double N_naV = N_naB * Math.Pow(1 - quality, 0.8);
                // Saturation-to-wall temperature difference. A value of 0 makes the film term
                // infinite, and a negative value gives NaN from the 0.25 power.
                double delT = refrigerantInputs.Temperature - refrigerantInputs.TWallInner;

                // Stratified coefficient: a falling-film term on the upper wall plus the pool
                // coefficient weighted by faiD.
                double N_VertB = 0.725 * (1.0 / (1 + 0.82 * Math.Pow((1 - quality) / quality, 0.268))) *
                    Math.Pow(Math.Pow(kL, 3) * rhoL * (rhoL - rhoV) * 9.8 * h_lg /
                    (muL * diameter * delT), 0.25) + N_naV * faiD;
                // Same friction and film steps as the annular branch, with hL in place of the mass
                // velocity.
                if (Boiling_TP > 2000)
                {
                    double Re_hL = hL * (1 - quality) * diameter / muL;
                    double Tuwon1 = Math.Pow(hL, 2) * diameter / (rhoV * sigma);
                    double Lmd1_L = 0.046 * (1.0 / Math.Pow(hL * diameter / muL, 0.2));
                    double Lmd1_V = 0.046 * (1.0 / Math.Pow(hL * diameter / muV, 0.2));


                    double Trace1 = Math.Pow(1 - quality, 2) + Math.Pow(quality, 2) * (rhoL * Lmd1_V) /
                              (rhoV * Lmd1_L);
                    double Trace2 = Math.Pow(quality, 0.6978);
                    double Trace3 = Trace1 + 1.262 * Trace2 * Fr_L / Math.Pow(Tuwon1, 0.1458);
                    double Lmd1 = Trace3 * 2 * Lmd1_L * Math.Pow(hL, 2) / (diameter * rhoL);
                    Jap = Lmd1 * diameter / 4;

                    if (Re_hL <= 1145)
                    {
                        double yplus = Math.Pow(0.5 * Re_hL, 0.5);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus > 5 && yplus < 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus / 5.0 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            // yplus·0.033333 stands in for yplus/30 here.
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                                0.495 * Math.Log(yplus * 0.033333, Math.E));
                        }
                    }
                    else
                    {
                        double yplus = 0.0504 * Math.Pow(Re_hL, 0.875);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus > 5 && yplus < 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus / 5.0 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                                0.495 * Math.Log(yplus * 0.0333333, Math.E));
                        }
                    }
                }
                else
                {
                    double Re_hL = hL * (1 - quality) * diameter / muL;
                    double Tuwon1 = Math.Pow(hL, 2) * diameter / (rhoV * sigma);
                    double Lmd1_L = 16.0 / (hL * diameter / muL);
                    double Lmd1_V = 16.0 / (hL * diameter / muV);
                    double Trace1 = Math.Pow(1 - quality, 2) + Math.Pow(quality, 2) * (rhoL * Lmd1_V) /
                              (rhoV * Lmd1_L);
                    double Trace2 = Math.Pow(quality, 0.6978);
                    double Trace3 = Trace1 + 1.262 * Trace2 * Fr_L / Math.Pow(
                                        Tuwon1, 0.1458);
                    double Lmd1 = Trace3 * 2 * Lmd1_L * Math.Pow(hL, 2) / (diameter * rhoL);
                    Jap = Lmd1 * diameter / 4;
                    if (Re_hL <= 1145)
                    {
                        double yplus = Math.Pow(0.5 * Re_hL, 0.5);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus > 5 && yplus < 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus / 5.0 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                        0.495 * Math.Log(yplus * 0.033333, Math.E));
                        }
                    }
                    else
                    {
                        double yplus = 0.0504 * Math.Pow(Re_hL, 0.875);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus > 5 && yplus < 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus / 5.0 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                                0.495 * Math.Log(yplus * 0.0333333, Math.E));
                        }
                    }
                }
                // Annular coefficient at the boundary velocity.
                double yyV = rhoL * CpL * Math.Pow(Jap / rhoL, 0.5) / eta;
                // Linear interpolation in Frn. At Frn = 1.25 the result is halfway between the
                // stratified and boundary values, and as Frn nears 2.5 it approaches the boundary
                // value.
                yy = N_VertB + (yyV - N_VertB) * Frn / 2.5;
            }
            else if (Frn < 2.5 && Bak2 > 1.6)
            {
                // Builds the same stratified value and boundary annular value as the branch above,
                // then blends the interpolated value with N_naB by quality.
                double a1 = quality / (quality + (1.0 - quality) *
                                             Math.Pow(rhoV / rhoL, 0.66));
                double faiD = Math.Acos(2 * a1 - 1) / Math.PI;
                double N_naB = 0.023 * (kL / diameter) *
                                   Math.Pow(massVelocity * diameter / muL, 0.8) *
                                   Math.Pow(CpL * muL / kL, 0.4);
                double N_naV = N_naB * Math.Pow(1 - quality, 0.8);
                double delT = refrigerantInputs.Temperature - refrigerantInputs.TWallInner;

                double N_VertB = 0.725 * Math.Pow(1 + 0.82 * Math.Pow((1 - quality) / quality, 0.268), -1)
                *
                Math.Pow(Math.Pow(kL, 3) * rhoL * (rhoL - rhoV) * 9.8 * h_lg /
                         (muL * diameter * delT), 0.25) + N_naV * faiD;

                // K_FV = a/(1.686 + a) with a = (muL/muV)^0.1111·(rhoV/rhoL)^0.5556, so it lies
                // between 0 and 1.
                double K_FV = Math.Pow(muL / muV, 0.1111) * Math.Pow(rhoV / rhoL, 0.5556) / (1.686 +
                                 Math.Pow(muL / muV, 0.1111) *
                                 Math.Pow(rhoV / rhoL, 0.5556));

                if (Boiling_TP > 2000)
                {
                    // At a mixture Reynolds number above 2000 this branch, like the one below,
                    // uses the 2.5 boundary.
                    double hL = 2.5 * Math.Pow(9.8 * diameter * rhoV * (rhoL - rhoV), 0.5) / quality;
                    double Re_hL = hL * ((1 - quality) * diameter / muL);
                    double Tuwon1 = Math.Pow(hL, 2) * diameter / (rhoV * sigma);
                    double Lmd1_L = 0.046 * (1.0 / (Math.Pow(hL * diameter / muL, 0.2)));
                    double Lmd1_V = 0.046 * (1.0 / (Math.Pow(hL * diameter / muV, 0.2)));
                    double Trace1 = Math.Pow(1 - quality, 2) + Math.Pow(quality, 2) * (rhoL * Lmd1_V) / (rhoV *
                              Lmd1_L);
                    double Trace2 = Math.Pow(quality, 0.6978);
                    double Trace3 = Trace1 + 1.262 * Trace2 * Fr_L / Math.Pow(Tuwon1, 0.1458);
                    double Lmd1 = Trace3 * 2.0 * Lmd1_L * Math.Pow(hL, 2) / (diameter * rhoL);
                    Jap = Lmd1 * diameter / 4.0;

                    if (Re_hL <= 1145)
                    {
                        double yplus = Math.Pow(0.5 * Re_hL, 0.5);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus > 5 && yplus < 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus / 5 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                                     0.495 * Math.Log(yplus / 30.0, Math.E));
                        }
                    }
                    else
                    {
                        double yplus = 0.0504 * Math.Pow(Re_hL, 0.875);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus > 5 && yplus < 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus / 5 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                                     0.495 * Math.Log(yplus / 30.0, Math.E));
                        }
                    }
                }
                else
                {
                    double hL = 2.5 * Math.Pow(9.8 * diameter * rhoV * (rhoL - rhoV), 0.5) / quality;
                    double Re_hL = hL * ((1 - quality) * diameter / muL);
                    double Tuwon1 = Math.Pow(hL, 2) * diameter / (rhoV * sigma);
                    double Lmd1_L = 16.0 / (hL * diameter / muL);
                    double Lmd1_V = 16.0 / (hL * diameter / muV);
                    double Trace1 = Math.Pow(1 - quality, 2) + Math.Pow(quality, 2) * (rhoL * Lmd1_V) / (rhoV *
                              Lmd1_L);
                    double Trace2 = Math.Pow(quality, 0.6978);
                    double Trace3 = Trace1 + 1.262 * Trace2 * Fr_L / Math.Pow(Tuwon1, 0.1458);
                    double Lmd1 = Trace3 * 2.0 * Lmd1_L * Math.Pow(hL, 2) / (diameter * rhoL);
                    Jap = Lmd1 * diameter / 4.0;
                    if (Re_TP <= 1145)
                    {
                        double yplus = Math.Pow(0.5 * Re_hL, 0.5);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus > 5 && yplus < 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus / 5.0 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                                     0.495 * Math.Log(yplus * 0.033333, Math.E));
                        }
                    }
                    else
                    {
                        double yplus = 0.0504 * Math.Pow(Re_hL, 0.875);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus > 5 && yplus < 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus / 5.0 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                                     0.495 * Math.Log(yplus * 0.0333333, Math.E));
                        }
                    }
                    if (Re_hL <= 1145)
                    {
                        double yplus = Math.Pow(0.5 * Re_hL, 0.5);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus > 5 && yplus < 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus / 5.0 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                        0.495 * Math.Log(yplus * 0.033333, Math.E));
                        }
                    }
                    else
                    {
                        double yplus = 0.0504 * Math.Pow(Re_hL, 0.875);
                        if (yplus <= 5)
                        {
                            eta = yplus * Pr_TP;
                        }
                        else if (yplus > 5 && yplus < 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + Pr_TP * (yplus / 5.0 - 1.0), Math.E));
                        }
                        else if (yplus >= 30)
                        {
                            eta = 5 * (Pr_TP + Math.Log(1.0 + 5.0 * Pr_TP, Math.E) +
                                0.495 * Math.Log(yplus * 0.0333333, Math.E));
                        }
                    }
                }
                // Annular coefficient at the boundary velocity, using the eta from the second film
                // step above.
                double yyV = rhoL * CpL * Math.Pow(Jap / rhoL, 0.5) / eta;
                // Same linear interpolation in Frn as in the other low-velocity branch.
                double yyT = N_VertB + (yyV - N_VertB) * (Frn / 2.5);
                // Quality blend toward the liquid-only coefficient: at quality 0 it gives N_naB,
                // and when quality equals K_FV it gives yyT.
                yy = N_naB + quality * (yyT - N_naB) / K_FV;
            }
            return yy;
        }

    }

}
