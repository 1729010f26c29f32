/*
 * Computes a frictional pressure drop and a heat transfer coefficient for one two-phase tube
 * segment from the properties in RefrigerantHTCDPInputs. Both public methods first call
 * FlowRegime, which derives a void fraction, a stratified angle, a transition quality xIA and
 * boundary mass fluxes, picks one RTPFlowRegime value and returns its intermediate values through
 * ref parameters. GetRTPDP then applies the friction formula for that regime, and GetRTPHTC
 * weights a vapor-side and a film-side coefficient by the dry angle of the perimeter. A NaN result
 * becomes 0 for the pressure drop and 5000 for the coefficient.
 */
using System;

namespace MELTEREN.IXSATOR.Correlations
{

    class ChengThomeTPCO2FlowPatternMapFT2008
    {
        /// <summary>
        /// Returns the vapor area fraction for quality x: x = 0 gives 0 and x = 1 gives exactly 1,
        /// because both (1 - x) terms vanish and the rest reduces to (1/rhoV)/(1/rhoV). The last
        /// denominator term grows as G falls, so a lower mass flux gives a smaller void fraction at
        /// the same quality.
        /// </summary>
        double VoidFraction(double G, double x, double rhoV, double rhoL, double sigma)
        {
            double var = (x / rhoV) / ((1 + 0.12 * (1 - x)) * (x / rhoV + (1 - x) / rhoL) + (1.18 * (1 - x) * Math.Pow(9.81 * sigma * (rhoL - rhoV), 0.25)) / (G * Math.Pow(rhoL, 0.5)));
            return var;
        }

        /// <summary>
        /// Maps the void fraction to an angle in radians between 0 and 2π. CSvoid = 1 gives 2π,
        /// CSvoid = 0 gives 0, and CSvoid = 0.5 gives π, because the cube-root bracket and the
        /// 0.005 term both cancel at i = 0.5.
        /// </summary>
        double ThetaStratified(double CSvoid)
        {
            double pi = Math.PI;
            double i = 1 - CSvoid;
            double BaseVariable = 2 * pi - 2 * (pi * i + Math.Pow(((3 * pi) / 2), 0.3333333333333333) * (1 - 2 * i + Math.Pow(i, 0.3333333333333333) - Math.Pow(CSvoid, 0.3333333333333333)) - 0.005 * i * CSvoid * (1 - 2 * i) * (1 + 4 * (Math.Pow(i, 2) + Math.Pow(CSvoid, 2))));
            return BaseVariable;
        }

        /// <summary>
        /// Averages two coefficients by perimeter: ht1 (vapor, on the dry angle ThetaDry) and ht4
        /// (on the wet angle 2π - ThetaDry), where ht4 is the cube root of the summed cubes of the
        /// film term ht2 and the nucleate term ht3 scaled by Sfac. ThetaDry = 0 returns ht4, and
        /// ThetaDry = π returns the mean of ht1 and ht4. -Math.Log10(redPr) is positive only for
        /// redPr between 0 and 1; at 1 or above, ht3 becomes infinite or NaN.
        /// </summary>
        double htp(double ThetaDry, double Delta, double ReV, double ReDelta, double PrV, double PrL, double D, double M, double kV, double kL, double q, double redPr, double Sfac)
        {
            double Sfac0 = Sfac;
            double ht1 = 0.023 * Math.Pow(ReV, 0.8) * Math.Pow(PrV, 0.4) * kV / D;
            double ht2 = 0.0133 * Math.Pow(ReDelta, 0.69) * Math.Pow(PrL, 0.4) * kL / Delta;
            double ht3 = 131 * Math.Pow(redPr, -0.0063) * Math.Pow(-Math.Log10(redPr), -0.55) * Math.Pow(M, -0.5) * Math.Pow(q, 0.58);
            double ht4 = Math.Pow((Math.Pow(ht2, 3) + Math.Pow((Sfac0 * ht3), 3)), 0.3333333333333333);
            double htp = (ThetaDry * ht1 + (2 * Math.PI - ThetaDry) * ht4) / (2 * Math.PI);
            return htp;
        }

        /// <summary>
        /// Finds the thickness of a liquid ring that fills the wet sector (angle 2π - ThetaDry)
        /// with the liquid area fd1. Example: D = 0.01, CSvoid = 0.75, ThetaDry = 0 give fd1 ≈
        /// 1.96e-5, a root of sqrt(2.5e-5 - 6.25e-6) ≈ 0.00433, and Delta ≈ 0.00067.
        /// </summary>
        double Delta(double CSvoid, double ThetaDry, double D)
        {
            double Delta;
            double pi = Math.PI;
            double fd1 = pi * D * D / 4 * (1 - CSvoid);
            Delta = D / 2 - Math.Pow((Math.Pow(D / 2, 2) - 2 * fd1 / (2 * pi - ThetaDry)), 0.5);
            // The root is NaN when the liquid area is more than the wet sector can hold, so the
            // film is then limited to the full radius.
            if ((Delta > D / 2) || double.IsNaN(Delta))
            {
                Delta = D / 2;
            }
            return Delta;
        }

        /// <summary>
        /// Each ref argument is overwritten: deltaIA, xIA, ThetaStratified, Gwavy (after capping),
        /// Gstrat and CSvoid for the actual quality. The method returns a value from 1 to 8 that
        /// matches RTPFlowRegime.
        /// </summary>
        int FlowRegime(RefrigerantHTCDPInputs refrigerantInputs, ref double deltaIA, ref double xIA, ref double ThetaStratified, ref double Gwavy, ref double Gstrat, ref double CSvoid)
        {
            double sigma, x, rhoL, rhoV, miuL, miuV, dp, mflux, D, A, ReGvis, G, q;
            double pi = Math.PI;
            sigma = refrigerantInputs.SurfaceTension;
            x = refrigerantInputs.Quality;
            rhoV = refrigerantInputs.VaporDensity;
            miuV = refrigerantInputs.VaporViscosity;
            rhoL = refrigerantInputs.LiquidDensity;
            miuL = refrigerantInputs.LiquidViscosity;
            // Gives the diameter of a circle with the port area, so πD²/4 equals A. Example: A =
            // 7.854e-5 gives D = 0.01.
            D = Math.Sqrt((refrigerantInputs.TubePortCrossSectionArea * 4 / 3.141592653589793));
            q = refrigerantInputs.HeatFlux;
            mflux = refrigerantInputs.LatentHeat;
            // Only the ratio dp/q is used, inside Gmist and Gdry.
            dp = 0.131 * Math.Pow(rhoV, 0.5) * mflux * Math.Pow((9.81 * (rhoL - rhoV) * sigma), 0.25);
            A = refrigerantInputs.TubePortCrossSectionArea;
            G = refrigerantInputs.MassFlowRate / A;
            // Uses the squared liquid velocity over g·D, a Froude-type group.
            ReGvis = Math.Pow((G / rhoL), 2) / (9.81 * D);
            CSvoid = VoidFraction(G, x, rhoV, rhoL, sigma);

            double epsL = 1 - CSvoid;
            // AL and AV are the liquid and vapor areas divided by D². Because A = πD²/4, AV equals
            // (π/4)·CSvoid.
            double AL = A * epsL / Math.Pow(D, 2);
            double AV = A * CSvoid / Math.Pow(D, 2);
            ThetaStratified = this.ThetaStratified(CSvoid);
            double WeL = G * G * D / (rhoL * sigma);
            // fn1 is the liquid height over D for a wet arc of 2π - ThetaStratified, and PiD is
            // the interface chord over D. θ = π gives fn1 = 0.5 and PiD = 1, and θ = 0 gives fn1 =
            // 1.
            double fn1 = 0.5 * (1 - Math.Cos(pi - ThetaStratified / 2));
            double PiD = Math.Sin(pi - 0.5 * ThetaStratified);

            // The exponents are 8/7, -4/7 and -1/7. Example: rhoV/rhoL = 0.1 and miuL/miuV = 5
            // give 1.958·3.728·0.7945 ≈ 5.80, so xIA ≈ 1/6.80 ≈ 0.147.
            xIA = 1 / (Math.Pow(1.8, 1.1428571428571428) * Math.Pow((rhoV / rhoL), -0.5714285714285714) * Math.Pow((miuL / miuV), -0.14285714285714285) + 1);
            double CSvoidIA = VoidFraction(G, xIA, rhoV, rhoL, sigma);
            double epsLIA = 1 - CSvoidIA;
            double ALIA = A * epsLIA / Math.Pow(D, 2);
            double AVIA = A * CSvoidIA / Math.Pow(D, 2);
            double ThetaStratIA = this.ThetaStratified(CSvoidIA);
            double fn1IA = 0.5 * (1 - Math.Cos(pi - ThetaStratIA / 2));

            // Below xIA, Gstrat is taken at xIA, so the stratified boundary stays flat for lower
            // qualities.
            if (x >= xIA)
            {
                Gstrat = Math.Pow((Math.Pow((226.3 * AV / x), 2) * AL * rhoV * (rhoL - rhoV) * miuL * 9.81) / ((1 - x) * Math.Pow(pi, 3)), (1.0 / 3.0));
            }
            else
            {
                Gstrat = Math.Pow((Math.Pow((226.3 * AVIA / xIA), 2) * ALIA * rhoV * (rhoL - rhoV) * miuL * 9.81) / ((1 - xIA) * Math.Pow(pi, 3)), (1.0 / 3.0));
            }

            // Dividing by x·x makes Gwavy grow sharply as x approaches 0. The constant 50 is added
            // after the square root.
            Gwavy = Math.Pow((16 * Math.Pow(AV, 3) * 9.81 * D * rhoL * rhoV * (pi * pi * ReGvis / (25.0 * fn1 * fn1 * WeL) + 1) / (x * x * pi * pi * Math.Pow((1 - Math.Pow((2 * fn1 - 1), 2)), 0.5))), 0.5) + 50;
            // This is the same wavy boundary evaluated at xIA, and it is used only in the x < xIA
            // branch of the decision below.
            double GwavyIA = Math.Pow((16 * Math.Pow(AVIA, 3) * 9.81 * D * rhoL * rhoV * (pi * pi * ReGvis / (25.0 * fn1IA * fn1IA * WeL) + 1) / (xIA * xIA * pi * pi * Math.Pow((1 - Math.Pow((2 * fn1IA - 1), 2)), 0.5))), 0.5) + 50;

            // The expressions in brackets go negative once the log term does. For Gdry that
            // happens above x = 0.58·e^0.52 ≈ 0.976, and the fractional power then yields NaN.
            double Gmist = Math.Pow(((1 / 0.502) * (Math.Log(0.61 / x) + 0.57) * Math.Pow((rhoV * sigma / D), 0.16) * Math.Pow((9.81 * D * rhoV * (rhoL - rhoV)), 0.15) * Math.Pow((rhoV / rhoL), 0.09) * Math.Pow((dp / q), 0.72)), 1.613);
            double Gdry = Math.Pow(((1 / 0.236) * (Math.Log(0.58 / x) + 0.52) * Math.Pow((rhoV * sigma / D), 0.17) * Math.Pow((9.81 * D * rhoV * (rhoL - rhoV)), 0.17) * Math.Pow((rhoL / rhoV), 0.25) * Math.Pow((dp / q), 0.27)), 1.471);
            if (double.IsNaN(Gdry))
            {
                Gdry = 0;
            }

            // With no dry angle, the root simplifies to (D/2)·sqrt(CSvoidIA), so deltaIA =
            // (D/2)·(1 - sqrt(CSvoidIA)) and cannot be NaN. Example: CSvoidIA = 0.81 gives deltaIA
            // = 0.05·D.
            double ALIAArea = 0.25 * pi * D * D * epsLIA;
            double ThetaDryIA = 0;
            deltaIA = D / 2 - Math.Pow((Math.Pow(D / 2, 2) - 2 * ALIAArea / (2 * pi - ThetaDryIA)), 0.5);

            // Gdry is first raised to Gstrat and then capped at Gmist, and Gwavy is then capped at
            // Gdry. The equalities these caps can create are what the later tests Gstrat != Gdry
            // and Gwavy != Gdry detect.
            if (Gstrat >= Gdry)
            {
                Gdry = Gstrat;
            }
            if (Gdry >= Gmist)
            {
                Gdry = Gmist;
            }
            if (Gwavy >= Gdry)
            {
                Gwavy = Gdry;
            }

            double BaseIntermittent = 0;
            // The exponent is 4/7. This bubbly/intermittent limit is consulted only when x < xIA.
            BaseIntermittent = Math.Pow((256 * AV * AL * AL * Math.Pow(D, 1.25) * rhoL * (rhoL - rhoV) * 9.81) / (0.3164 * Math.Pow((1 - x), 1.75) * pi * pi * PiD * Math.Pow(miuL, 0.25)), 0.5714285714285714);

            // The boundaries are tested in order. Example with x ≥ xIA, Gstrat = 50, Gwavy = 200,
            // Gdry = 400 and Gmist = 600: G = 150 gives StratifiedWavy, G = 300 gives Annular, G =
            // 500 gives Dryout and G = 700 gives Mist.
            int regime = 0;
            if (G <= Gstrat)
            {
                regime = (int)RTPFlowRegime.Stratified;
            }
            else if (x < xIA)
            {
                if (G > GwavyIA)
                {
                    if (G > BaseIntermittent)
                    {
                        regime = (int)RTPFlowRegime.Bubbly;
                    }
                    else
                    {
                        regime = (int)RTPFlowRegime.Intermittent;
                    }
                }
                else
                {
                    regime = (int)RTPFlowRegime.SlugStratifiedWavy;
                }
            }
            else if ((G < Gwavy) && (Gstrat != Gdry))
            {
                regime = (int)RTPFlowRegime.StratifiedWavy;
            }
            else if ((G < Gdry) && (Gwavy != Gdry))
            {
                regime = (int)RTPFlowRegime.Annular;
            }
            else if (G < Gmist)
            {
                regime = (int)RTPFlowRegime.Dryout;
            }
            else
            {
                regime = (int)RTPFlowRegime.Mist;
            }
            return regime;
        }

        /// <summary>
        /// Builds a vapor Reynolds number from the actual vapor velocity and a liquid Weber number
        /// from uD = G(1 - x)/(rhoL(1 - CSvoid)), then returns 3.128·Re^-0.454·We^-0.0308. The mass
        /// flux, quality and properties are read from refrigerantInputs.
        /// </summary>
        double fiA(RefrigerantHTCDPInputs refrigerantInputs, double CSvoid, double D, double rhoL, double rhoV, double sigma, double miuV, double miuL, double WeL)
        {
            double fi;
            double mdot = refrigerantInputs.MassFlowRate / refrigerantInputs.TubePortCrossSectionArea;
            double ReDvoid = mdot * refrigerantInputs.Quality * D / (refrigerantInputs.VaporViscosity * CSvoid);
            double uD = mdot * (1 - refrigerantInputs.Quality) / (refrigerantInputs.LiquidDensity * (1 - CSvoid));
            WeL = refrigerantInputs.LiquidDensity * uD * uD * D / refrigerantInputs.SurfaceTension;
            fi = 3.128 * Math.Pow(ReDvoid, -0.454) * Math.Pow(WeL, -0.0308);
            return fi;
        }

        /// <summary>
        /// Uses the same formula as fiA, but at a supplied quality xdi and its void fraction
        /// CSVoidxdi instead of the input quality. GetRTPDP calls it at the quality where dryout
        /// begins.
        /// </summary>
        double FADi(RefrigerantHTCDPInputs refrigerantInputs, double xdi, double CSVoidxdi, double D, double rhoL, double rhoV, double sigma, double miuV, double miuL, double WeL)
        {
            double fi;
            double mdot = refrigerantInputs.MassFlowRate / refrigerantInputs.TubePortCrossSectionArea;
            double ReDvoid = mdot * xdi * D / (refrigerantInputs.VaporViscosity * CSVoidxdi);
            double uD = mdot * (1 - xdi) / (refrigerantInputs.LiquidDensity * (1 - CSVoidxdi));
            WeL = refrigerantInputs.LiquidDensity * uD * uD * D / refrigerantInputs.SurfaceTension;
            fi = 3.128 * Math.Pow(ReDvoid, -0.454) * Math.Pow(WeL, -0.0308);
            return fi;
        }

        #region Properties/Fields
        /// <summary>
        /// FlowRegime returns these values as ints, and both public methods compare against them.
        /// </summary>
        private enum RTPFlowRegime
        {
            Stratified = 1,
            SlugStratifiedWavy = 2,
            StratifiedWavy = 3,
            Intermittent = 4,
            Annular = 5,
            Dryout = 6,
            Mist = 7,
            Bubbly = 8
        }
        #endregion

        //DP
        public double GetRTPDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            // Returns the frictional pressure drop over segLen. Every term has the Fanning form
            // 4·f·(segLen/D)·ρu²/2, using either vapor density with the actual vapor velocity JV
            // or liquid density with G²/(2·rhoL) for all-liquid flow.
            double dpf = 0;
            double xIAH = 0;
            double gwavy = 0;
            double gstrat = 0;
            double ThetaStrat = 0;
            double CSvoid2 = 0;
            double delta = 0;
            int flowRegime = 0;
            double segLen = refrigerantInputs.SegmentLength;
            double sigma, x, rhoL, rhoV, miuL, miuV, D, GvisL, rev;
            double pi = Math.PI;
            rhoV = refrigerantInputs.VaporDensity;
            miuV = refrigerantInputs.VaporViscosity;
            rhoL = refrigerantInputs.LiquidDensity;
            miuL = refrigerantInputs.LiquidViscosity;
            sigma = refrigerantInputs.SurfaceTension;
            D = Math.Sqrt((refrigerantInputs.TubePortCrossSectionArea * 4 / 3.141592653589793));
            // Because πD²/4 equals the port area, GvisL is the same mass flux G that FlowRegime
            // uses.
            GvisL = refrigerantInputs.MassFlowRate / (pi * 0.25 * D * D);
            x = refrigerantInputs.Quality;
            flowRegime = FlowRegime(refrigerantInputs, ref delta, ref xIAH, ref ThetaStrat, ref gwavy, ref gstrat, ref CSvoid2);

            // JV is the actual vapor velocity. Example: G = 300, x = 0.5, rhoV = 50 and CSvoid2 =
            // 0.75 give JV = 4.
            double JV = GvisL / rhoV * x / CSvoid2;
            rev = GvisL * x * D / (CSvoid2 * miuV);
            // CSvoid1 is the void fraction at xIAH. Below xIAH, the ratio CSvoid2/CSvoid1 blends
            // the all-liquid term with the vapor term; for example, a ratio of 0.6 weights them
            // 0.4 and 0.6.
            double CSvoid1 = VoidFraction(GvisL, xIAH, rhoV, rhoL, sigma);
            // This ReGvis is G²D/(rhoL·sigma), and it is passed to fiA in its WeL position.
            double ReGvis = GvisL * GvisL * D / (rhoL * sigma);
            double hfg = refrigerantInputs.LatentHeat;

            switch (flowRegime)
            {
                case (int)RTPFlowRegime.Stratified:
                    {
                        if (x >= xIAH)
                        {
                            // f is the dry fraction of the perimeter. It weights wall friction
                            // 0.079·Re^-0.25 against the interfacial factor fi0; θ = π weights
                            // them equally.
                            double f = ThetaStrat / (2 * pi);
                            double tmpVariableReynolds = 0.079 * Math.Pow(rev, -0.25);

                            double fi0 = fiA(refrigerantInputs, CSvoid2, D, rhoL, rhoV, sigma, miuV, miuL, ReGvis);
                            double tmp2 = f * tmpVariableReynolds + (1 - f) * fi0;

                            double inter = 4 * tmp2 * segLen / D * rhoV * JV * JV / 2;
                            dpf = inter;
                        }
                        else
                        {
                            double f = ThetaStrat / (2 * pi);
                            double tmpVariableReynolds = 0.079 * Math.Pow(rev, -0.25);

                            double fi0 = fiA(refrigerantInputs, CSvoid2, D, rhoL, rhoV, sigma, miuV, miuL, ReGvis);
                            double tmp2a = f * tmpVariableReynolds + (1 - f) * fi0;

                            double Redl = GvisL * D / miuL;
                            double tmp2b = 4 * tmp2a * segLen / D * rhoV * JV * JV / 2;
                            double tmp1b = 0.079 / Math.Pow(Redl, 0.25);
                            double tmp1 = 4 * tmp1b * (segLen / D) * GvisL * GvisL / (2 * rhoL);
                            double tmp3 = tmp1 * (1 - CSvoid2 / CSvoid1) + tmp2b * (CSvoid2 / CSvoid1);
                            dpf = tmp3;
                        }
                        break;
                    }
                case (int)RTPFlowRegime.SlugStratifiedWavy:
                    {
                        // The dry angle shrinks from ThetaStrat at G = gstrat to 0 at G = gwavy. A
                        // ratio of 0.5 gives 0.5^0.61 ≈ 0.655 of ThetaStrat.
                        double Rdl = ThetaStrat * Math.Pow(((gwavy - GvisL) / (gwavy - gstrat)), 0.61);
                        double f = Rdl / (2 * pi);
                        double tmpVariableReynolds = 0.079 * Math.Pow(rev, -0.25);
                        double fi0 = fiA(refrigerantInputs, CSvoid2, D, rhoL, rhoV, sigma, miuV, miuL, ReGvis);
                        // With exponent 0.02, both weights stay near 1. For example, f = 0.25
                        // gives 0.973 and 0.994.
                        double tmp2 = Math.Pow(f, 0.02) * tmpVariableReynolds + Math.Pow((1 - f), 0.02) * fi0;
                        double inter = 4 * tmp2 * segLen / D * rhoV * JV * JV / 2;

                        double Redl = GvisL * D / miuL;
                        double tmp2b = 4 * (0.079 / Math.Pow(Redl, 0.25)) * (segLen / D) * GvisL * GvisL / (2 * rhoL);
                        double tmp3 = tmp2b * (1 - CSvoid2 / CSvoid1) + inter * (CSvoid2 / CSvoid1);
                        dpf = tmp3;
                        break;
                    }

                case (int)RTPFlowRegime.StratifiedWavy:
                    {
                        double Rdl = ThetaStrat * Math.Pow(((gwavy - GvisL) / (gwavy - gstrat)), 0.61);
                        double f = Rdl / (2 * pi);

                        double tmpVariableReynolds = 0.079 * Math.Pow(rev, -0.25);

                        double fi0 = fiA(refrigerantInputs, CSvoid2, D, rhoL, rhoV, sigma, miuV, miuL, ReGvis);

                        double tmp2 = Math.Pow(f, 0.02) * tmpVariableReynolds + Math.Pow((1 - f), 0.02) * fi0;
                        dpf = 4 * tmp2 * segLen / D * rhoV * JV * JV / 2;
                        break;
                    }

                case (int)RTPFlowRegime.Intermittent:
                    {
                        // Blends the all-liquid term with an interfacial term on the full
                        // perimeter, using the same void-fraction ratio as the stratified case.
                        double Redl = GvisL * D / miuL;
                        double tmp2b = 4 * (0.079 / Math.Pow(Redl, 0.25)) * (segLen / D) * GvisL * GvisL / (2 * rhoL);
                        double fi0 = fiA(refrigerantInputs, CSvoid2, D, rhoL, rhoV, sigma, miuV, miuL, ReGvis);
                        double inter = 4 * fi0 * segLen / D * rhoV * JV * JV / 2;
                        double tmp3 = tmp2b * (1 - CSvoid2 / CSvoid1) + inter * (CSvoid2 / CSvoid1);
                        dpf = tmp3;
                        break;
                    }
                case (int)RTPFlowRegime.Annular:
                    {
                        // Annular flow has no dry perimeter, so only interfacial friction is used.
                        double fi0 = fiA(refrigerantInputs, CSvoid2, D, rhoL, rhoV, sigma, miuV, miuL, ReGvis);
                        double inter = 4 * fi0 * segLen / D * rhoV * JV * JV / 2;
                        dpf = inter;
                        break;
                    }
                case (int)RTPFlowRegime.Mist:
                    {
                        // Uses a homogeneous void fraction and density and a quality-weighted
                        // viscosity. At x = 1, vm = rhoV and miug = miuV.
                        double vreal = x / rhoV / (x / rhoV + (1 - x) / rhoL);
                        double vm = vreal * rhoV + (1 - vreal) * rhoL;
                        double miug = x * miuV + (1 - x) * miuL;
                        double REm = GvisL * D / miug;
                        double f = 91.2 / Math.Pow(REm, 0.832);
                        double tmp2 = 4 * f * segLen / D * GvisL * GvisL / (2 * vm);
                        dpf = tmp2;
                        break;
                    }
                case (int)RTPFlowRegime.Dryout:
                    {
                        double qo = refrigerantInputs.HeatFlux;
                        // x1 and x2 are the qualities where dryout starts and ends. The result is
                        // interpolated linearly between the annular-type drop at x1 and the
                        // mist-type drop at x2. Example: x1 = 0.8, x2 = 0.95 and x = 0.875 give
                        // the mean of inter1 and inter2.
                        double dpo = 0.131 * Math.Pow(rhoV, 0.5) * hfg * Math.Pow((9.81 * (rhoL - rhoV) * sigma), 0.25);
                        double Red = Math.Pow(GvisL, 2) * D / (rhoV * sigma);
                        double Aad = GvisL * GvisL / (rhoV * (rhoL - rhoV) * 9.81 * D);
                        double x1 = 0.58 * Math.Exp(0.52 - 0.236 * Math.Pow(Red, 0.17) * Math.Pow(Aad, 0.17) * Math.Pow((rhoV / rhoL), 0.25) * Math.Pow((qo / dpo), 0.27));
                        double x2 = 0.61 * Math.Exp(0.57 - 0.502 * Math.Pow(Red, 0.16) * Math.Pow(Aad, 0.15) * Math.Pow((rhoL / rhoV), 0.09) * Math.Pow((qo / dpo), 0.72));
                        // Capping x2 below 1 keeps 1 - x2 positive in the homogeneous terms.
                        if (x2 >= 1)
                        {
                            x2 = 0.999;
                        }

                        double void1 = VoidFraction(GvisL, x1, rhoV, rhoL, sigma);
                        double fiL1 = FADi(refrigerantInputs, x1, void1, D, rhoL, rhoV, sigma, miuV, miuL, ReGvis);
                        double JV1 = GvisL / rhoV * x1 / void1;
                        double inter1 = 4 * fiL1 * segLen / D * rhoV * JV1 * JV1 / 2;
                        double vreal = x2 / rhoV / (x2 / rhoV + (1 - x2) / rhoL);
                        double vm = vreal * rhoV + (1 - vreal) * rhoL;
                        double miug = x2 * miuV + (1 - x2) * miuL;
                        double REm = GvisL * D / miug;
                        double f = 91.2 / Math.Pow(REm, 0.832);
                        double inter2 = 4 * f * segLen / D * GvisL * GvisL / (2 * vm);
                        double dpt = inter1 - (x - x1) / (x2 - x1) * (inter1 - inter2);
                        dpf = dpt;
                        break;
                    }
                case (int)RTPFlowRegime.Bubbly:
                    {
                        double Redl = GvisL * D / miuL;
                        double f = 0.079 / Math.Pow(Redl, 0.25);
                        double tmp2 = 4 * f * (segLen / D) * GvisL * GvisL / (2 * rhoL);

                        double fi0 = fiA(refrigerantInputs, CSvoid2, D, rhoL, rhoV, sigma, miuV, miuL, ReGvis);
                        double inter = 4 * fi0 * segLen / D * rhoV * JV * JV / 2;
                        double tmp3 = tmp2 * (1 - CSvoid2 / CSvoid1) + inter * (CSvoid2 / CSvoid1);
                        dpf = tmp3;
                        break;
                    }
            }
            // Any NaN left by the formulas of the chosen regime gives 0.
            if (double.IsNaN(dpf))
            {
                return 0;
            }
            else
            {
                return dpf;
            }
        }

        //HTC
        public double GetRTPHTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            // Returns the two-phase heat transfer coefficient for the same segment, using
            // FlowRegime's regime, angles, xIA and boundaries.
            double sigma, x, rhoL, rhoV, miuL, miuV, p, mflux, Dh, j, k, qflux, h, delta2f;
            double xIA = 0;
            double Gwavy = 0;
            double Gstrat = 0;
            double ThetaStrat = 0;
            double CSvoid2 = 0;
            double deltaIA = 0;
            double ThetaD = 0;
            int flowRegime = 0;
            // ke is the diameter cap used in the Sfac ratio.
            double ke = 0.00753;
            sigma = refrigerantInputs.SurfaceTension;
            x = refrigerantInputs.Quality;
            rhoV = refrigerantInputs.VaporDensity;
            miuV = refrigerantInputs.VaporViscosity;
            rhoL = refrigerantInputs.LiquidDensity;
            miuL = refrigerantInputs.LiquidViscosity;
            Dh = Math.Sqrt((4 * refrigerantInputs.TubePortCrossSectionArea / Math.PI));
            qflux = refrigerantInputs.HeatFlux;
            mflux = refrigerantInputs.LatentHeat;
            double Cph = refrigerantInputs.VaporSpecificHeat;
            double kh = refrigerantInputs.VaporConductivity;
            // Prh is the vapor Prandtl number; Prdelta, computed below, is the liquid one, with
            // Prd holding the liquid specific heat.
            double Prh = miuV * Cph / kh;
            double Prd = refrigerantInputs.LiquidSpecificHeat;
            double kd = refrigerantInputs.LiquidConductivity;
            double Prdelta = miuL * Prd / kd;
            double Pratio = refrigerantInputs.Pressure / refrigerantInputs.PressureCritical;
            double M = refrigerantInputs.Molar;
            // j equals the port area, so k is the mass flux G.
            j = 0.25 * Math.PI * Math.Pow(Dh, 2);
            k = refrigerantInputs.MassFlowRate / j;
            p = 0.131 * Math.Pow(rhoV, 0.5) * mflux * Math.Pow((9.81 * (rhoL - rhoV) * sigma), 0.25);

            flowRegime = FlowRegime(refrigerantInputs, ref deltaIA, ref xIA, ref ThetaStrat, ref Gwavy, ref Gstrat, ref CSvoid2);

            double epsilon = 1 - CSvoid2;
            // DhS is Dh capped at ke (0.00753) for Sfac's DhS/ke ratio; i1, Reb and k keep the
            // uncapped diameter.
            double DhS = Dh;
            if (DhS > ke)
            {
                DhS = ke;
            }
            double i1 = 0.25 * Math.PI * Dh * Dh * epsilon;
            // Reb is the vapor Reynolds number based on the actual vapor velocity.
            double Reb = k * x * Dh / (miuV * CSvoid2);
            h = 0;
            // Dryout and mist use their own correlations; every other regime shares the film model
            // below and differs only in ThetaD.
            if (flowRegime != (int)RTPFlowRegime.Dryout && flowRegime != (int)RTPFlowRegime.Mist)
            {
                if (flowRegime == (int)RTPFlowRegime.Stratified)
                {
                    ThetaD = ThetaStrat;
                }
                else if (flowRegime == (int)RTPFlowRegime.Annular || flowRegime == (int)RTPFlowRegime.Intermittent || flowRegime == (int)RTPFlowRegime.Bubbly)
                {
                    ThetaD = 0;
                }
                else if (flowRegime == (int)RTPFlowRegime.StratifiedWavy)
                {
                    ThetaD = ThetaStrat * Math.Pow(((Gwavy - k) / (Gwavy - Gstrat)), 0.61);
                }
                else if (flowRegime == (int)RTPFlowRegime.SlugStratifiedWavy)
                {
                    // SlugStratifiedWavy occurs only when x < xIA, so x/xIA further shrinks the
                    // angle. Example: x = 0.1 and xIA = 0.2 halve it.
                    ThetaD = ThetaStrat * x / xIA * Math.Pow(((Gwavy - k) / (Gwavy - Gstrat)), 0.61);
                }
                double h3 = 0.023 * Math.Pow(Reb, 0.8) * Math.Pow(Prh, 0.4) * kh / Dh;
                // Pratio must be between 0 and 1 for the log term to be positive; otherwise h2p is
                // NaN or infinite and the method returns 5000.
                double h2p = 131 * Math.Pow(Pratio, -0.0063) * Math.Pow(-1 * Math.Log10(Pratio), -0.55) * Math.Pow(M, -0.5) * Math.Pow(qflux, 0.58);
                double Sfac = 0;
                // As in Delta, a NaN from a negative root is also limited to the radius.
                delta2f = Dh / 2 - Math.Pow((Math.Pow((Dh / 2), 2) - 2 * i1 / (2 * Math.PI - ThetaD)), 0.5);
                if ((delta2f > Dh / 2) || double.IsNaN(delta2f))
                {
                    delta2f = Dh / 2;
                }
                if (x < xIA)
                {
                    // Below xIA, the nucleate term is used unsuppressed.
                    Sfac = 1;
                }
                else
                {
                    // Nucleate boiling suppression for x at or above xIA; with DhS capped, DhS/ke is
                    // at most 1. Example: DhS = ke and delta2f = deltaIA/2 give 1 - 1.14 * 0.5^2.2,
                    // about 0.75.
                    Sfac = 1 - 1.14 * Math.Pow((DhS / ke), 2) * Math.Pow((1 - delta2f / deltaIA), 2.2);
                }
                // ReDelta is a film Reynolds number, and h4 uses the film thickness delta2f as its
                // length.
                double ReDelta = 4 * k * delta2f * (1 - x) / (miuL * epsilon);
                double h4 = 0.0133 * Math.Pow(ReDelta, 0.69) * Math.Pow(Prdelta, 0.4) * kd / delta2f;
                // Equal values of Sfac·h2p and h4 give 2^(1/3) ≈ 1.26 times either one.
                double ht5 = Math.Pow((Math.Pow((Sfac * h2p), 3) + Math.Pow(h4, 3)), 0.3333333333333333);
                h = (ThetaD * h3 + (2 * Math.PI - ThetaD) * ht5) / (2 * Math.PI);
            }
            else if (flowRegime == (int)RTPFlowRegime.Mist)
            {
                // prandllV is the factor 1 - 0.1·[(rhoL/rhoV - 1)(1 - x)]^0.4, which equals 1 at x
                // = 1.
                double reynoldV = k * Dh * (x + rhoV / rhoL * (1 - x)) / miuV;
                double prandllV = 1 - 0.1 * Math.Pow(((rhoL / rhoV - 1) * (1 - x)), 0.4);
                h = 0.00000002 * Math.Pow(reynoldV, 1.97) * Math.Pow(Prh, 1.06) * Math.Pow(prandllV, -1.83) * kh / Dh;
            }
            else
            {
                double re = Math.Pow(k, 2) * Dh / (rhoV * sigma);
                double aad = k * k / (rhoV * (rhoL - rhoV) * 9.81 * Dh);
                double xm1 = 0.58 * Math.Exp(0.52 - 0.236 * Math.Pow(re, 0.17) * Math.Pow(aad, 0.17) * Math.Pow((rhoV / rhoL), 0.25) * Math.Pow((qflux / p), 0.27));
                double xm2 = 0.61 * Math.Exp(0.57 - 0.502 * Math.Pow(re, 0.16) * Math.Pow(aad, 0.15) * Math.Pow((rhoL / rhoV), 0.09) * Math.Pow((qflux / p), 0.72));
                if (xm2 >= 1)
                {
                    xm2 = 0.999;
                }
                double Reb2 = k * Dh * (xm2 + rhoV / rhoL * (1 - xm2)) / miuV;
                double Prv2 = 1 - 0.1 * Math.Pow(((rhoL / rhoV - 1) * (1 - xm2)), 0.4);
                double nc = 0.00000002 * Math.Pow(Reb2, 1.97) * Math.Pow(Prh, 1.06) * Math.Pow(Prv2, -1.83) * kh / Dh;
                // Recomputes the void fraction at xm1, replacing the value from FlowRegime for the
                // rest of this branch.
                CSvoid2 = VoidFraction(k, xm1, rhoV, rhoL, sigma);
                epsilon = 1 - CSvoid2;
                i1 = 0.25 * Math.PI * Dh * Dh * epsilon;
                ThetaD = 0;
                // With ThetaD = 0, this equals (Dh/2)·(1 - sqrt(CSvoid2)), so the root stays real
                // for any void fraction from 0 to 1.
                delta2f = Dh / 2 - Math.Pow((Math.Pow((Dh / 2), 2) - 2 * i1 / (2 * Math.PI - ThetaD)), 0.5);
                if (delta2f > Dh / 2)
                {
                    delta2f = Dh / 2;
                }
                Reb = k * xm1 * Dh / (miuV * CSvoid2);
                double ReDelta = 4 * k * delta2f * (1 - xm1) / (miuL * epsilon);
                double Sfac = 1;
                if (x < xIA)
                {
                    Sfac = 1;
                }
                else if (x >= xIA)
                {
                    // Matches the DhS cap: above ke the diameter ratio is 1, otherwise it is
                    // Dh/ke.
                    if (Dh > ke)
                    {
                        Sfac = 1 - 1.14 * Math.Pow((ke / ke), 2) * Math.Pow((1 - delta2f / deltaIA), 2.2);
                    }
                    else
                    {
                        Sfac = 1 - 1.14 * Math.Pow((Dh / ke), 2) * Math.Pow((1 - delta2f / deltaIA), 2.2);
                    }
                }
                double hdi = htp(ThetaD, delta2f, Reb, ReDelta, Prh, Prdelta, Dh, M, kh, kd, qflux, Pratio, Sfac);
                h = hdi - (x - xm1) / (xm2 - xm1) * (hdi - nc);
            }
            // Any NaN from the regime formulas returns the fixed value 5000.
            if (double.IsNaN(h))
            {
                return 5000;
            }
            else
            {
                return h;
            }
        }
    }
}
