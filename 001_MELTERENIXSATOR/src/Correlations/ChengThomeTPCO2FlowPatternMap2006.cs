/*
 * Computes a two-phase heat transfer coefficient for refrigerant flow in a round tube from a
 * RefrigerantHTCDPInputs bundle. GetRTPHTC is the public entry: it derives mass flux from mass
 * flow rate over the tube cross-section, then asks FlowRegime for an integer regime code from 1 to
 * 8 along with transition mass fluxes, the transition quality, the dry angle, a film thickness and
 * the void fraction. Codes below 7 go through htp, which blends a vapor-side coefficient over the
 * dry arc with a liquid-film coefficient over the wetted arc. Code 7 interpolates in quality
 * between htp and a mist coefficient, and code 8 uses the mist coefficient alone. VoidFraction and
 * ThetaStratified are pure helpers, and no state is kept between calls.
 */
using System;
using MELTEREN.Common;

namespace MELTEREN.IXSATOR.Correlations
{
//If you are not sure what you are doing, please make a backup or check your
//modifications before saving
    internal class ChengThomeTPCO2FlowPatternMap2006
    {
        private const double PI = Math.PI;

        /// <summary>
        /// Classifies the flow and returns a code from 1 to 8; the ref outputs receive the
        /// transition quality, the dry angle and void fraction at the actual quality, a film
        /// thickness at the transition quality, and the wavy and stratified transition mass fluxes
        /// (Gwavy after clamping). Mass flux G is tested in order: G &lt;= Gstrat gives 1;
        /// otherwise, below Xtt, the choice is 4, 3 or 2 by Gwavy and Gwavyn; at or above Xtt it is
        /// 5, 6, 7 or 8 by Gwavy, Gannular and Gintermittent.
        /// </summary>
        private int FlowRegime(RefrigerantHTCDPInputs refrigerantInputs, ref double xIA, ref double ThetaStratified, ref double deltaIA,
            ref double Gwavy, ref double Gstrat, ref double CSvoid)
        {

            double SF, Qual, RhoV, muV, RhoL, muL, D, MassFlux, x;

            //'Inputs
            SF = refrigerantInputs.SurfaceTension;
            Qual = refrigerantInputs.Quality;
            RhoV = refrigerantInputs.VaporDensity;
            muV = refrigerantInputs.VaporViscosity;
            RhoL = refrigerantInputs.LiquidDensity;
            muL = refrigerantInputs.LiquidViscosity;
            D = refrigerantInputs.TubeID;

            double AtP, Xtt, Fr, qb, taoIDs, paoIDs, EX, paoa, taoa, Psi, AoP, Gwavyn, Gintermittent, Gannular;
            qb = refrigerantInputs.HeatFlux;
            AtP = refrigerantInputs.LatentHeat;

            double rhov_0_5 = Math.Pow(RhoV, 0.5);
            double rho_drho_v_SF_0_25 = Math.Pow(9.81 * (RhoL - RhoV) * SF, 0.25);
            // Fr00 scales with latent heat, sqrt(RhoV) and (g*(RhoL-RhoV)*SF)^0.25; its ratio to
            // heat flux enters the intermittent and annular thresholds, so a zero heat flux makes
            // them infinite.
            double Fr00 = 0.131 * rhov_0_5 * AtP * rho_drho_v_SF_0_25; 

            AoP = 0.25 * PI * Math.Pow(D, 2);
            // Mass flux is mass flow over the circular bore area; for D = 0.01 the area is about
            // 7.85e-5, so a flow of 0.001 gives G of about 12.7.
            MassFlux = refrigerantInputs.MassFlowRate / AoP;
            Fr = Math.Pow(MassFlux / RhoL, 2) / (9.81 * D);

            CSvoid = VoidFraction(MassFlux, Qual, RhoV, RhoL, SF);
            x = 1 - CSvoid;
            // paoIDs and taoIDs are the liquid and vapor areas divided by D squared, which reduce
            // to 0.25*PI*(1-void) and 0.25*PI*void.
            paoIDs = AoP * x / Math.Pow(D, 2);
            taoIDs = AoP * CSvoid / Math.Pow(D, 2);
            ThetaStratified = this.ThetaStratified(CSvoid);
            EX = 0.5 * (1 - Math.Cos(PI - ThetaStratified / 2));
            Psi = MassFlux * MassFlux * D / (RhoL * SF);

            // Closed-form transition quality; the denominator is a positive term plus 1, so Xtt
            // lies strictly between 0 and 1 for positive densities and viscosities.
            Xtt = 1 / (Math.Pow(1.8, (8.0 / 7)) * Math.Pow(RhoV / RhoL, -(4.0 / 7)) * Math.Pow(muL / muV, -(1.0 / 7)) + 1);

            xIA = Xtt;
            // The same geometric groups are recomputed with Xtt in place of the actual quality;
            // they feed Gwavyn and the below-Xtt branch of Gstrat.
            double CS = VoidFraction(MassFlux, Xtt, RhoV, RhoL, SF);
            double x2 = 1 - CS;
            paoa = AoP * x2 / Math.Pow(D, 2);
            taoa = AoP * CS / Math.Pow(D, 2);
            double ThetaStrat2 = this.ThetaStratified(CS);
            double EX2 = 0.5 * (1 - Math.Cos(PI - ThetaStrat2 / 2));
            double Psi2 = MassFlux * MassFlux * D / (RhoL * SF);

            // Above Xtt, Gstrat uses the actual quality; otherwise it is evaluated at Xtt, so
            // below the transition quality it does not vary with quality.
            if (Qual > Xtt)
            {
                Gstrat = Math.Pow(Math.Pow(226.3 * taoIDs / Qual, 2) * paoIDs * RhoV * (RhoL - RhoV) * muL * 9.81 / ((1 - Qual) * Math.Pow(PI, 3)), 1.0 / 3);
            }
            else
            {
                Gstrat = Math.Pow(Math.Pow(226.3 * taoa / Xtt, 2) * paoa * RhoV * (RhoL - RhoV) * muL * 9.81 / ((1 - Xtt) * Math.Pow(PI, 3)), 1.0 / 3);
            }
            // Gwavy is evaluated at the actual quality and Gwavyn at Xtt; both add a constant 50
            // to the square-root term.
            Gwavy = Math.Pow(16 * Math.Pow(taoIDs, 3) * 9.81 * D * RhoL * RhoV * (PI * PI * Fr / (25 * EX * EX * Psi) + 1) / (Qual * Qual * PI * PI * Math.Pow(1 - Math.Pow(2 * EX - 1, 2), 0.5)), 0.5) + 50;
            Gwavyn = Math.Pow(16 * Math.Pow(taoa, 3) * 9.81 * D * RhoL * RhoV * (PI * PI * Fr / (25 * EX2 * EX2 * Psi2) + 1) / (Xtt * Xtt * PI * PI * Math.Pow(1 - Math.Pow(2 * EX2 - 1, 2), 0.5)), 0.5) + 50;

            Gintermittent = Math.Pow((1 / 0.0058) * (Math.Log(0.61 / Qual) + 0.57) * Math.Pow(RhoV * SF / D, 0.38) * Math.Pow(9.81 * D * RhoV * (RhoL - RhoV), 0.15) * Math.Pow(RhoV / RhoL, 0.09) * Math.Pow(Fr00 / qb, 0.27), 0.943);
            double deltaIS = 0.25 * PI * D * D * x2;

            double AoPH = 0;
            // With AoPH = 0 the divisor is 2*PI, so deltaIA is the film thickness if the liquid
            // area at Xtt covered the whole perimeter; for D = 0.01 and a liquid share of 0.1 the
            // liquid area is 7.85e-6, R^2 - 2A/(2*PI) = 2.25e-5, giving deltaIA of about 0.000257.
            deltaIA = (D / 2) - Math.Pow(((Math.Pow(D / 2, 2)) - (2 * deltaIS / (2 * PI - AoPH))), 0.5);
            Gannular = Math.Pow((1 / 0.67) * (Math.Log(0.58 / Qual) + 0.52) * Math.Pow(RhoV * SF / D, 0.17) * Math.Pow(9.81 * D * RhoV * (RhoL - RhoV), 0.348) * Math.Pow(RhoL / RhoV, 0.25) * Math.Pow(Fr00 / qb, 0.7), 0.965);

            // For Qual above about 0.976 the term Log(0.58/Qual)+0.52 turns negative, a fractional
            // power of a negative base yields NaN, and Gannular then falls back to 0 before the
            // clamps.
            if (double.IsNaN(Gannular)) Gannular = 0;
            // Clamp order matters: Gannular is raised to at least Gstrat, then capped at
            // Gintermittent, so the cap wins if Gstrat exceeds Gintermittent; Gwavy is then capped
            // at Gannular, and this clamped Gwavy is what the caller receives.
            if (Gstrat >= Gannular) Gannular = Gstrat;
            if (Gannular >= Gintermittent) Gannular = Gintermittent;
            if (Gwavy >= Gannular) Gwavy = Gannular;

            int regime;
            if (MassFlux <= Gstrat)
            {
                regime = 1;//'Stratified 
            }
            else if (Qual < Xtt)
            {
                if (MassFlux > Gwavy)
                {
                    regime = 4;
                }
                else if (MassFlux > Gwavyn)
                {
                    regime = 3;
                }
                else
                {
                    regime = 2;
                }
            }
            else if (MassFlux < Gwavy && Gwavy != Gannular)
            {
                regime = 5;
            }
            else if (MassFlux < Gannular && Gwavy != Gannular)
            {
                regime = 6;
            }
            else if (MassFlux < Gintermittent)
            {
                regime = 7;//dryout
            }
            else
            {
                regime = 8;//mist
            }
            return regime;
            
        }

        /// <summary>
        /// Same classification and thresholds as the overload above, without computing or returning
        /// the film thickness.
        /// </summary>
        private int FlowRegime(RefrigerantHTCDPInputs refrigerantInputs, ref double xIA, ref double ThetaStratified,
            ref double Gwavy, ref double Gstrat, ref double CSvoid)
        {

            double SF, Qual, RhoV, muV, RhoL, muL, D, MassFlux, x;

            SF = refrigerantInputs.SurfaceTension;
            Qual = refrigerantInputs.Quality;
            RhoV = refrigerantInputs.VaporDensity;
            muV = refrigerantInputs.VaporViscosity;
            RhoL = refrigerantInputs.LiquidDensity;
            muL = refrigerantInputs.LiquidViscosity;
            D = refrigerantInputs.TubeID;

            double AtP, Xtt, Fr, qb, taoIDs, paoIDs, EX, paoa, taoa, Psi, AoP, Gwavyn, Gintermittent, Gannular;
            qb = refrigerantInputs.HeatFlux;
            AtP = refrigerantInputs.LatentHeat;

            double rhov_0_5 = Math.Pow(RhoV, 0.5);
            double rho_drho_v_SF_0_25 = Math.Pow(9.81 * (RhoL - RhoV) * SF, 0.25);
            double Fr00 = 0.131 * rhov_0_5 * AtP * rho_drho_v_SF_0_25;

            AoP = 0.25 * PI * Math.Pow(D, 2);
            MassFlux = refrigerantInputs.MassFlowRate / AoP;
            Fr = Math.Pow(MassFlux / RhoL, 2) / (9.81 * D);

            CSvoid = VoidFraction(MassFlux, Qual, RhoV, RhoL, SF);
            x = 1 - CSvoid;
            paoIDs = AoP * x / Math.Pow(D, 2);
            taoIDs = AoP * CSvoid / Math.Pow(D, 2);
            ThetaStratified = this.ThetaStratified(CSvoid);
            EX = 0.5 * (1 - Math.Cos(PI - ThetaStratified / 2));
            Psi = MassFlux * MassFlux * D / (RhoL * SF);

            Xtt = 1 / (Math.Pow(1.8, (8.0 / 7)) * Math.Pow(RhoV / RhoL, -(4.0 / 7)) * Math.Pow(muL / muV, -(1.0 / 7)) + 1);

            xIA = Xtt;
            double CS = VoidFraction(MassFlux, Xtt, RhoV, RhoL, SF);
            double x2 = 1 - CS;
            paoa = AoP * x2 / Math.Pow(D, 2);
            taoa = AoP * CS / Math.Pow(D, 2);
            double ThetaStrat2 = this.ThetaStratified(CS);
            double EX2 = 0.5 * (1 - Math.Cos(PI - ThetaStrat2 / 2));
            double Psi2 = MassFlux * MassFlux * D / (RhoL * SF);

            if (Qual > Xtt)
            {
                Gstrat = Math.Pow(Math.Pow(226.3 * taoIDs / Qual, 2) * paoIDs * RhoV * (RhoL - RhoV) * muL * 9.81 / ((1 - Qual) * Math.Pow(PI, 3)), 1.0 / 3);
            }
            else
            {
                Gstrat = Math.Pow(Math.Pow(226.3 * taoa / Xtt, 2) * paoa * RhoV * (RhoL - RhoV) * muL * 9.81 / ((1 - Xtt) * Math.Pow(PI, 3)), 1.0 / 3);
            }
            Gwavy = Math.Pow(16 * Math.Pow(taoIDs, 3) * 9.81 * D * RhoL * RhoV * (PI * PI * Fr / (25 * EX * EX * Psi) + 1) / (Qual * Qual * PI * PI * Math.Pow(1 - Math.Pow(2 * EX - 1, 2), 0.5)), 0.5) + 50;
            Gwavyn = Math.Pow(16 * Math.Pow(taoa, 3) * 9.81 * D * RhoL * RhoV * (PI * PI * Fr / (25 * EX2 * EX2 * Psi2) + 1) / (Xtt * Xtt * PI * PI * Math.Pow(1 - Math.Pow(2 * EX2 - 1, 2), 0.5)), 0.5) + 50;

            Gintermittent = Math.Pow((1 / 0.0058) * (Math.Log(0.61 / Qual) + 0.57) * Math.Pow(RhoV * SF / D, 0.38) * Math.Pow(9.81 * D * RhoV * (RhoL - RhoV), 0.15) * Math.Pow(RhoV / RhoL, 0.09) * Math.Pow(Fr00 / qb, 0.27), 0.943);
            Gannular = Math.Pow((1 / 0.67) * (Math.Log(0.58 / Qual) + 0.52) * Math.Pow(RhoV * SF / D, 0.17) * Math.Pow(9.81 * D * RhoV * (RhoL - RhoV), 0.348) * Math.Pow(RhoL / RhoV, 0.25) * Math.Pow(Fr00 / qb, 0.7), 0.965);

            if (double.IsNaN(Gannular)) Gannular = 0;
            if (Gstrat >= Gannular) Gannular = Gstrat;
            if (Gannular >= Gintermittent) Gannular = Gintermittent;
            if (Gwavy >= Gannular) Gwavy = Gannular;

            int regime;
            if (MassFlux <= Gstrat)
            {
                regime = 1;//'Stratified 
            }
            else if (Qual < Xtt)
            {
                if (MassFlux > Gwavy)
                {
                    regime = 4;
                }
                else if (MassFlux > Gwavyn)
                {
                    regime = 3;
                }
                else
                {
                    regime = 2;
                }
            }
            else if (MassFlux < Gwavy && Gwavy != Gannular)
            {
                regime = 5;
            }
            else if (MassFlux < Gannular && Gwavy != Gannular)
            {
                regime = 6;
            }
            else if (MassFlux < Gintermittent)
            {
                regime = 7;//dryout
            }
            else
            {
                regime = 8;//mist
            }
            return regime;

        }

        /// <summary>
        /// Returns the dry angle in radians from the void fraction; with liquid share 1 the bracket
        /// equals PI and the angle is 0, and with void 1 the cube-root terms cancel and the angle
        /// is 2*PI.
        /// </summary>
        private double ThetaStratified(double CSvoid)
        {
            double x = PI;
            double paoIDs = 1 - CSvoid;
            //https://www.sciencedirect.com/science/article/pii/S000993590700323X?via%3Dihub#bib12
            //theta TCS (referenced):
            double ThetaStratified = 2 * x - 2 * (x * paoIDs + Math.Pow((3 * x / 2), 1.0 / 3) * (1 - 2 * paoIDs + Math.Pow(paoIDs, 1.0 / 3)
                - Math.Pow(CSvoid, 1.0 / 3)) - 0.005 * paoIDs * CSvoid * (1 - 2 * paoIDs) * (1 + 4 * (paoIDs * paoIDs + CSvoid * CSvoid)));

            return ThetaStratified;
        }

        /// <summary>
        /// Void fraction from mass flux, quality x, both densities and surface tension; at x = 0 it
        /// returns 0 and at x = 1 it returns 1. Here x is a quality, not the liquid share named x
        /// in the callers.
        /// </summary>
        private double VoidFraction(double G, double x, double rhoV, double rhoL, double sigma)
        {
        //https://www.sciencedirect.com/science/article/pii/S0017931009004173
            double va = x / rhoV /
               ((1 + 0.12 * (1 - x)) * (x / rhoV + (1 - x) / rhoL) +
                (1.18 * (1 - x)) * (Math.Pow(9.81 * sigma * (rhoL - rhoV), 0.25)) / (G * Math.Pow(rhoL, 0.5)));
            return va;
        }

        /// <summary>
        /// Angle-weighted average: ht1 is a vapor term applied over the dry arc ThetaDry, ht4 is
        /// the cube-root sum of the film term ht2 and the Sfac-scaled term ht3 over the wetted arc;
        /// with ThetaDry = 0 the result is ht4 alone. redPr must lie between 0 and 1 so that
        /// -Log10(redPr) is positive.
        /// </summary>
        private double htp(double ThetaDry, double delta, double Rev, double ReDelta,
            double PrV, double PrL, double D, double M, double kV, double kL, double q, double redPr, double Sfac)
        {
            double ht, ht1, ht2, ht3;
            double S = Sfac;

            ht1 = 0.023 * Math.Pow(Rev, 0.8) * Math.Pow(PrV, 0.4) * kV / D;
            ht2 = 0.0133 * Math.Pow(ReDelta, 0.69) * Math.Pow(PrL, 0.4) * kL / delta;
            ht3 = 131 * Math.Pow(redPr, -0.0063) * Math.Pow(-Math.Log10(redPr), -0.55) * Math.Pow(M, -0.5) * Math.Pow(q, 0.58);
            double ht4 = Math.Pow((Math.Pow(ht2, 3) + Math.Pow(S * ht3, 3)), (1.0 / 3));
            ht = (ThetaDry * ht1 + (2 * PI - ThetaDry) * ht4) / (2 * PI);

            return ht;
        }

        /// <summary>
        /// Looks up the flow code, then computes the coefficient by the branch for that code;
        /// FlowRegime returns only 1 to 8, so every path assigns htvAlt.
        /// </summary>
        public double GetRTPHTC(RefrigerantHTCDPInputs refrigerantInputs)
        {

            int i = 0;
            double Qual, RhoV, muV, RhoL, muL, D, MassFlux, x;
            double Xtt = 0, teta = 0, Gwavy = 0, Gstrat = 0, epsi = 0;

            double AoPH, AoP, deltaIA, Sfac;
            double htlIAlt, htvAlt = 0, htMist, HT1;
            double psia = 0, psiIDsa, Isa, Sa, psi2;
            double AtP, psiIDs, psiIAs, kV, kL, qb, SF, CpV, CpL, ctv, ctl, Psr, Dbubbly, Dstr, M;
            double rhov_0_5, rho_drho_v_SF_0_25, Fr00;
            double xDi, xDe, ReH, Ycorr;

            Qual = refrigerantInputs.Quality;
            RhoV = refrigerantInputs.VaporDensity;
            muV = refrigerantInputs.VaporViscosity;
            RhoL = refrigerantInputs.LiquidDensity;
            muL = refrigerantInputs.LiquidViscosity;
            D = refrigerantInputs.TubeID;
            qb = refrigerantInputs.HeatFlux;
            SF = refrigerantInputs.SurfaceTension;
            AtP = refrigerantInputs.LatentHeat;
            CpV = refrigerantInputs.VaporSpecificHeat;
            kV = refrigerantInputs.VaporConductivity;
            ctv = muV * CpV / kV; // Prandtl number
            CpL = refrigerantInputs.LiquidSpecificHeat;
            kL = refrigerantInputs.LiquidConductivity;
            ctl = muL * CpL / kL; // Prandtl number
            Psr = refrigerantInputs.Pressure / refrigerantInputs.PressureCritical;
            // Diameter threshold compared with D when choosing the Sfac factor.
            Dbubbly = 0.00753;
            Dstr = 0;
            M = refrigerantInputs.Molar; //Molar mass

            AoP = 0.25 * PI * Math.Pow(D, 2);
            MassFlux = refrigerantInputs.MassFlowRate / AoP;

            rhov_0_5 = Math.Pow(RhoV, 0.5);
            rho_drho_v_SF_0_25 = Math.Pow(9.81 * (RhoL - RhoV) * SF, 0.25);
            Fr00 = 0.131 * rhov_0_5 * AtP * rho_drho_v_SF_0_25; //g*

            // With six ref arguments this call binds to the first overload, so Dstr receives that
            // overload's film thickness at Xtt, which later divides deltaIA in Sfac; teta is the
            // dry angle and epsi the void fraction at the actual quality.
            i = FlowRegime(refrigerantInputs, ref Xtt, ref teta, ref Dstr, ref Gwavy, ref Gstrat, ref epsi);
            //i is the flow regime of the fluid
            x = 1 - epsi;
            // Liquid cross-sectional area at the actual quality, used to spread the film over the
            // wetted arc.
            AoPH = 0.25 * PI * D * D * x;

            if (i < 7)
            {
                if (i == 1)
                {
                    psia = teta; //stratified
                }
                else if (i == 2)
                {
                    // The dry angle is scaled by Qual/Xtt and by ((Gwavy - G)/(Gwavy -
                    // Gstrat))^0.61; e.g. Gwavy 200, Gstrat 50, G 125 gives 0.5^0.61, about 0.655.
                    psia = teta * Qual / Xtt * Math.Pow((Gwavy - MassFlux) / (Gwavy - Gstrat), 0.61); //wavy-stratified
                }
                else if (i == 3 || i == 4 || i == 6)
                {
                    // These codes use a fully wetted perimeter, so htp reduces to the film
                    // coefficient ht4.
                    psia = 0;
                }
                else if (i == 5)
                {
                    psia = teta * Math.Pow((Gwavy - MassFlux) / (Gwavy - Gstrat), 0.61); //wavy
                }
                // Film thickness from the liquid area spread over the wetted arc (2*PI - psia);
                // when the root goes negative the result is NaN, which the clamp also limits to
                // the radius.
                deltaIA = (D / 2) - Math.Pow(Math.Pow(D / 2, 2) - ((2 * AoPH) / (2 * PI - psia)), 0.5);
                if (deltaIA > D / 2 || double.IsNaN(deltaIA)) deltaIA = D / 2;
                // Vapor Reynolds number G*x*D/(muV*void) and film Reynolds number
                // 4*G*delta*(1-x)/(muL*(1-void)), passed to htp as Rev and ReDelta.
                psiIDsa = MassFlux * Qual * D / (muV * epsi);
                psiIAs = (4 * MassFlux * deltaIA * (1 - Qual)) / (muL * x);
                Sfac = 1;
                // Below Xtt the factor stays 1; at or above it, it falls with (1 -
                // deltaIA/Dstr)^2.2, and for D above Dbubbly the diameter ratio factor evaluates
                // to 1.
                if (Qual < Xtt)
                {
                    Sfac = 1;
                }
                else if (Qual >= Xtt)
                {
                    if (D > Dbubbly)
                    {
                        Sfac = 1 - 1.14 * Math.Pow(Dbubbly / Dbubbly, 2) * Math.Pow(1 - deltaIA / Dstr, 2.2);
                    }
                    else
                    {
                        Sfac = 1 - 1.14 * Math.Pow(D / Dbubbly, 2) * Math.Pow(1 - deltaIA / Dstr, 2.2);
                    }
                }
                htvAlt = htp(psia, deltaIA, psiIDsa, psiIAs, ctv, ctl, D, M, kV, kL, qb, Psr, Sfac);
            }
            else
            {
                if (i == 7)
                {
                    Isa = Math.Pow(MassFlux, 2) * D / (RhoV * SF);
                    Sa = MassFlux * MassFlux / (RhoV * (RhoL - RhoV) * 9.81 * D);
                    // xDi and xDe correspond to the Gannular and Gintermittent expressions solved
                    // for quality at the current mass flux, using the groups Isa and Sa.
                    xDi = 0.58 * Math.Exp(0.52 - 0.67 * Math.Pow(Isa, 0.17) * Math.Pow(Sa, 0.348) * Math.Pow(RhoV / RhoL, 0.25) * Math.Pow(qb / Fr00, 0.7));
                    xDe = 0.61 * Math.Exp(0.57 - 0.0058 * Math.Pow(Isa, 0.38) * Math.Pow(Sa, 0.15) * Math.Pow(RhoL / RhoV, 0.09) * Math.Pow(qb / Fr00, 0.27));
                    // Keeping xDe below 1 keeps (1 - xDe) positive in Ycorr.
                    if (xDe > 1) xDe = 0.9999999;
                    ReH = MassFlux * D / muV * (xDe + RhoV / RhoL * (1 - xDe));
                    Ycorr = 1 - 0.1 * Math.Pow((RhoL / RhoV - 1) * (1 - xDe), 0.4);
                    // Mist coefficient evaluated at quality xDe.
                    htMist = 0.0117 * Math.Pow(ReH, 0.79) * Math.Pow(ctv, 1.06) * Math.Pow(Ycorr, -1.83) * kV / D;
                    // Void fraction, liquid share and liquid area are recomputed at xDi.
                    epsi = VoidFraction(MassFlux, xDi, RhoV, RhoL, SF);
                    x = 1 - epsi;
                    AoPH = 0.25 * PI * D * D * x;
                    // A dry angle of 0 treats the perimeter as fully wetted at xDi.
                    psi2 = 0;
                    deltaIA = D / 2 - Math.Pow(Math.Pow(D / 2, 2) - 2 * AoPH / (2 * PI - psi2), 0.5);
                    if (deltaIA > D / 2) deltaIA = D / 2;
                    psiIDs = MassFlux * xDi * D / (muV * epsi);
                    psiIAs = 4 * MassFlux * deltaIA * (1 - xDi) / (muL * x);
                    Sfac = 1;
                    if (Qual < Xtt)
                    {
                        Sfac = 1;
                    }
                    else if (Qual >= Xtt)
                    {
                        if (D > Dbubbly)
                        {
                            Sfac = 1 - 1.14 * Math.Pow(Dbubbly / Dbubbly, 2) * Math.Pow(1 - deltaIA / Dstr, 2.2);
                        }
                        else
                        {
                            Sfac = 1 - 1.14 * Math.Pow(D / Dbubbly, 2) * Math.Pow(1 - deltaIA / Dstr, 2.2);
                        }
                    }
                    HT1 = htp(psi2, deltaIA, psiIDs, psiIAs, ctv, ctl, D, M, kV, kL, qb, Psr, Sfac);
                    // Linear interpolation in quality: Qual = xDi gives HT1 and Qual = xDe gives
                    // htMist; e.g. xDi 0.8, xDe 0.9 and Qual 0.85 give the midpoint.
                    htlIAlt = HT1 - (Qual - xDi) / (xDe - xDi) * (HT1 - htMist);
                    htvAlt = htlIAlt;
                }
                else if (i == 8)
                {
                    // Code 8 applies the mist correlation directly at the actual quality instead
                    // of at xDe.
                    ReH = MassFlux * D / muV * (Qual + RhoV / RhoL * (1 - Qual));
                    Ycorr = 1 - 0.1 * Math.Pow((RhoL / RhoV - 1) * (1 - Qual), 0.4);
                    htvAlt = 0.0117 * Math.Pow(ReH, 0.79) * Math.Pow(ctv, 1.06) * Math.Pow(Ycorr, -1.83) * kV / D;
                }
            }
            return htvAlt;
        }
    }
}
