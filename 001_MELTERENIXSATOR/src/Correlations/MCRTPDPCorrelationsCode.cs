/*
 * Computes two-phase refrigerant pressure drop over one tube-port segment with static
 * correlations, each tagged with HXCorrelationEnum naming a member of MCRTPDPCorrelations. They
 * read quality, phase densities and viscosities, port area and hydraulic diameter from a
 * RefrigerantHTCDPInputs. Most derive the mass flux as MassFlowRate over port area, compute a
 * single-phase reference drop or gradient, and scale it by a two-phase multiplier or an
 * interpolation in quality. FriedelMCRTPDP and ChenEtAl_R410ADP share the same multiplier code,
 * and MullerSteinhagenHeckMCDP and ParkHrnjakBoilingDP evaluate one gradient in two algebraic
 * forms. The untagged Interpolate serves the table lookups in JassimNewellProbabilisticFlowDP, and
 * the CO2 correlation passes the whole calculation to another class.
 */
using System;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// Class for MCRTPDP Correlations code
    /// </summary>
    public class MCRTPDPCorrelationsCode
    {
        /// <summary>
        /// Constructor for MCRTPDPCorrelationsCode
        /// </summary>
        public MCRTPDPCorrelationsCode()
        { }

        /// <summary>
        /// Takes the liquid-only Fanning drop with the whole mass flux, 2·f·G²·L/(De·ρL) with f =
        /// 0.046·Re^−0.2. It then scales that drop by JRFactor, a multiplier built from the
        /// Martinelli-type parameter YFactor and from 1 − x.
        /// </summary>
        [HXCorrelationEnum(typeof(MCRTPDPCorrelations), (int)MCRTPDPCorrelations.JungRadermacherDP)]
        public static double JungRadermacherMCRTPDP(RefrigerantHTCDPInputs inputs)
        {
            double Dp;
            double G, YFactor, JRFactor, Re, f;

            double L = inputs.SegmentLength;
            double De = inputs.TubePortHydraulicDiameter;
            double Mr = inputs.MassFlowRate;
            double rho_V = inputs.VaporDensity;
            double rho_L = inputs.LiquidDensity;
            double mu_L = inputs.LiquidViscosity;
            double mu_V = inputs.VaporViscosity;
            double x = inputs.Quality;
            double At = inputs.TubePortCrossSectionArea;

            G = Mr / At;

            Re = G * De / mu_L;

            YFactor = Math.Pow(((1 - x) / x), .9) * Math.Pow((rho_V / rho_L), 0.5) *
                Math.Pow((mu_L / mu_V), 0.1);

            // At x = 0, YFactor is infinite and JRFactor is zero, so the drop is 0. At x = 1,
            // YFactor is 0 and an infinite power times (1 − x)^1.8 = 0 gives NaN. A negative mass
            // flow makes Re negative and its −0.2 power NaN.
            JRFactor = 12.82 * Math.Pow(YFactor, -1.47) * Math.Pow((1 - x), 1.8);

            // Re with corresponding factor
            f = 0.046 * Math.Pow(Re, -0.2);

            Dp = JRFactor * 2.0 * f * Math.Pow(G, 2) * L / (De * rho_L); 
            
            
            return Dp;

            
        }


        /// <summary>
        /// Treats the mixture as one fluid with quality-weighted harmonic density and viscosity,
        /// then applies the same laminar and Blasius formula as the single-phase Blasius
        /// correlation. The variable f holds the pressure drop itself, not a factor.
        /// </summary>
        [HXCorrelationEnum(typeof(MCRTPDPCorrelations), (int)MCRTPDPCorrelations.Homogenuous)]
        public static double HomogeneousMCRTPDP(RefrigerantHTCDPInputs inputs)
        {
            double p_MC;


            double L = inputs.SegmentLength;
            double MassFlow = inputs.MassFlowRate;
            double x = inputs.Quality;
            double rho_V = inputs.VaporDensity;
            double rho_L = inputs.LiquidDensity;
            double mew_L = inputs.LiquidViscosity;
            double mew_V = inputs.VaporViscosity;
            double At = inputs.TubePortCrossSectionArea;
            double ID = inputs.TubePortHydraulicDiameter;
            double mew;
            double rho, Re, v, f;

            // For example, x = 0.5, ρV = 30 and ρL = 1200 give 1/(0.01667 + 0.00042) ≈ 58.5 kg/m³,
            // far nearer the vapor value.
            rho = 1.0 / (x / rho_V + (1.0 - x) / rho_L);
            mew = 1.0 / (x / mew_V + (1.0 - x) / mew_L);
            double G = Math.Abs(MassFlow) / At;
            Re = G * ID / mew;
            v = G / rho;

            if (Re < 2300)
            {
                f = 32.0 * L * rho * Math.Pow(v, 2) / (ID * Re);
            }
            else
            {
                f = .315 * L * rho * Math.Pow(v, 2) / (2.0 * ID * Math.Pow(Re, .25));
            }

            p_MC = f;
            return p_MC;
        }


        /// <summary>
        /// Scales the liquid-alone drop, which uses only the liquid share G(1 − x) of the flux, by
        /// the multiplier 1 + C/X + 1/X².
        /// </summary>
        [HXCorrelationEnum(typeof(MCRTPDPCorrelations), (int)MCRTPDPCorrelations.LockhartMartinelli)]
        public static double LockhartMartinelliMCRTPDP(RefrigerantHTCDPInputs inputs)
        {
            double f, p_MC, FactC = 20.0;


            double L = inputs.SegmentLength;
            double ID = inputs.TubePortHydraulicDiameter;

            double MassFlow = inputs.MassFlowRate;
            double x = inputs.Quality;
            double rho_V = inputs.VaporDensity;
            double rho_L = inputs.LiquidDensity;
            double mew_L = inputs.LiquidViscosity;
            double mew_V = inputs.VaporViscosity;

            double At = inputs.TubePortCrossSectionArea;


            double Gr = MassFlow / At;

            // Each phase Reynolds number uses its own share of the flux. C is chosen by whether
            // each exceeds 2000, and if either is NaN, no branch matches and C stays 20.
            double ReL = Gr * (1.0 - x) * ID / mew_L;
            double ReV = Gr * x * ID / mew_V;

            //Chisholm's constant
            if (ReL > 2000.0 && ReV > 2000.0) FactC = 20.0;
            else if (ReL <= 2000.0 && ReV > 2000.0) FactC = 12.0;
            else if (ReL > 2000.0 && ReV <= 2000.0) FactC = 10.0;
            else if (ReL <= 2000.0 && ReV <= 2000.0) FactC = 5.0;

            double X = Math.Pow(((1.0 - x) / x), 0.875) * Math.Pow(rho_V / rho_L, 0.5) * Math.Pow(mew_L / mew_V, 0.125);

            if (ReL < 2300) f = 64.0 / ReL;
            else f = .315 / Math.Pow(ReL, 0.25);

            double OP1 = f * L / ID * 0.5 * Math.Pow(Gr * (1.0 - x), 2) / rho_L;

            // For example, X = 1 with C = 20 gives a multiplier of 22. At x = 0, X is infinite and
            // the multiplier is 1, the pure-liquid drop.
            double FactA = 1.0 + FactC / X + 1.0 / Math.Pow(X, 2);
            p_MC = FactA * OP1;

            return p_MC;
        }


        /// <summary>
        /// Blends the liquid-only gradient A and vapor-only gradient B, each using the whole flux
        /// and the factor 0.079·Re^−0.25, as [A + 2(B − A)x](1 − x)^⅓ + B·x³. This gives A at x = 0
        /// and B at x = 1, and the gradient times SegmentLength is returned, with zero length
        /// returning 0 early.
        /// </summary>
        [HXCorrelationEnum(typeof(MCRTPDPCorrelations), (int)MCRTPDPCorrelations.MullerSteinhagenHeckDP)]
        public static double MullerSteinhagenHeckMCDP(RefrigerantHTCDPInputs inputs)
        {
            double Gr, At, mew_V, mew_L, Re_L, k_L, Re_V, k_V,
                k_tp, dpdz_V, dpdz_L, x, rho_V, rho_L, ID, L, A2;
            double p_MC = 0;

            if (inputs.SegmentLength == 0)
                return 0.0;

            Gr = inputs.MassFlowRate;
            L = inputs.SegmentLength;
            x = inputs.Quality;
            rho_L = inputs.LiquidDensity;
            rho_V = inputs.VaporDensity;
            mew_L = inputs.LiquidViscosity;
            mew_V = inputs.VaporViscosity;
            At = inputs.TubePortCrossSectionArea;
            ID = inputs.TubePortHydraulicDiameter;

            A2 = Gr / At;
            Re_L = A2 * ID / mew_L;
            Re_V = A2 * ID / mew_V;
            k_L = 0.079 / Math.Pow(Re_L, 0.25);
            k_V = 0.079 / Math.Pow(Re_V, 0.25);
            double A3 = 2 * A2 * A2 / ID;
            dpdz_L = k_L * A3 / rho_L;
            dpdz_V = k_V * A3 / rho_V;
            k_tp = dpdz_L + 2 * (dpdz_V - dpdz_L) * x;
            p_MC = (k_tp) * (Math.Pow((1 - x), (1.0 / 3.0))) + dpdz_V * Math.Pow(x, 3);

            return p_MC * L;
        }

        /// <summary>
        /// Multiplies the liquid-only drop with the whole flux by a factor built from E1, E2 and
        /// Froude and Weber numbers on homogeneous density. At x = 0, E2 is 0 and E1 is 1, so the
        /// result is the liquid-only drop.
        /// </summary>
        [HXCorrelationEnum(typeof(MCRTPDPCorrelations), (int)MCRTPDPCorrelations.Friedel)]
        public static double FriedelMCRTPDP(RefrigerantHTCDPInputs inputs)
        {
            double f, fV, p_MC, sigma;

            double L = inputs.SegmentLength;
            double ID = inputs.TubePortHydraulicDiameter;
            double MassFlow = inputs.MassFlowRate;
            double x = inputs.Quality;
            double rho_V = inputs.VaporDensity;
            double rho_L = inputs.LiquidDensity;
            double mew_L = inputs.LiquidViscosity;
            double mew_V = inputs.VaporViscosity;
            sigma = inputs.SurfaceTension;

            double At = inputs.TubePortCrossSectionArea;

            double G = MassFlow / At;
            double ReL = G * ID / mew_L;
            double ReV = G * ID / mew_V;

            if (ReL < 2300) f = 64.0 / ReL;
            else f = .315 / Math.Pow(ReL, 0.25);

            if (ReV < 2300) fV = 64.0 / ReV;
            else fV = .315 / Math.Pow(ReV, 0.25);

            double OP1 = f * L / ID * 0.5 * Math.Pow(G, 2) / rho_L;

            double rho = 1.0 / (x / rho_V + (1 - x) / rho_L);


            double E1 = Math.Pow((1 - x), 2) + x * x * rho_L / rho_V * fV / f;
            double E2 = Math.Pow(x, 0.78) * Math.Pow((1 - x), 0.24) * Math.Pow(rho_L / rho_V, 0.91) * Math.Pow(mew_V / mew_L, 0.19) * Math.Pow((1.0 - mew_V / mew_L), 0.7);
            double frouded = G * G / (9.81 * ID * rho * rho);
            double weper = G * G * ID / (rho * sigma);

            double Expon1 = 0.035;
            double Expon2 = 0.045;
            double f_correc = E1 + 3.24 * E2 / (Math.Pow((frouded), Expon2) * Math.Pow(weper, Expon1));

            p_MC = f_correc * OP1;
            return p_MC;
        }

        [HXCorrelationEnum(typeof(MCRTPDPCorrelations), (int)MCRTPDPCorrelations.ChengThomeTPCO2EvapFlowPatternMap2008DP)]
        public static double ChengThomeTPCO2EvapFlowPatternMap2008MCDP(RefrigerantHTCDPInputs inputs)
        {
            // A new ChengThomeTPCO2FlowPatternMap2008 is created on each call, and its GetRTPDP
            // result is returned unchanged.
            ChengThomeTPCO2FlowPatternMap2008 mycorr = new ChengThomeTPCO2FlowPatternMap2008();
            double OP1 = mycorr.GetRTPDP(inputs);

            return OP1;
        }

        /// <summary>
        /// Repeats the Friedel computation, then multiplies it by FactorF, chosen by a Bond-type
        /// number formed from the tube radius.
        /// </summary>
        [HXCorrelationEnum(typeof(MCRTPDPCorrelations), (int)MCRTPDPCorrelations.ChenEtAlR410ADP)]
        public static double ChenEtAl_R410ADP(RefrigerantHTCDPInputs inputs)
        {
            double L = inputs.SegmentLength;
            double ID = inputs.TubePortHydraulicDiameter;
            double MassFlow = inputs.MassFlowRate;
            double x = inputs.Quality;
            double rho_V = inputs.VaporDensity;
            double rho_L = inputs.LiquidDensity;
            double mew_L = inputs.LiquidViscosity;
            double mew_V = inputs.VaporViscosity;
            double sigma = inputs.SurfaceTension;
            double rho = 1.0 / (x / rho_V + (1.0 - x) / rho_L);

            double At = inputs.TubePortCrossSectionArea;
            double G = MassFlow / At;

            double ReL = G * ID / mew_L;
            double ReV = G * ID / mew_V;
            // This value is G·x·D / μV, the vapor Reynolds number based on the vapor share of the
            // mass flux.
            double ReNet = G * inputs.Quality * ID / mew_V;

		    double f;
            if(ReL<2300.0) f = 64.0/ReL;
		    else f = 0.315/Math.Pow(ReL,0.25);

		    double fV;
            if(ReV<2300.0) fV = 64.0/ReV;
		    else fV = 0.315/Math.Pow(ReV,0.25);


		    double OP1 = f*L/ID*0.5*Math.Pow(G,2)/rho_L;

		    double E1 = Math.Pow((1.0-x),2)+x*x*rho_L/rho_V*fV/f;
		    double E2 = Math.Pow(x,0.78)*Math.Pow((1.0-x),0.24)*Math.Pow(rho_L/rho_V,0.91)*Math.Pow(mew_V/mew_L,0.19)*Math.Pow((1.0-mew_V/mew_L),0.7);
            double frouded = G * G / (9.81 * ID * rho * rho);
            double weper = G * G * ID / (rho * sigma);
		    double Expon1 = 0.035;
            double Expon2 = 0.045;

            double f_correc = E1 + 3.24 * E2 / (Math.Pow((frouded), Expon2) * Math.Pow(weper, Expon1));

            double p_MC = f_correc * OP1;

            // For example, D = 1 mm, a density difference of 1000 kg/m³ and σ = 0.01 N/m give
            // 0.245, under 2.5, so the Reynolds form applies. At x = 0, ReNet is zero, and that
            // form divides by zero.
            double Greek_chi = 9.81 * (rho_L - rho_V) * Math.Pow((ID * 0.5), 2) / sigma;

            double FactorF;
            if (Greek_chi < 2.5)
            {
                FactorF = 0.0333 * Math.Pow(ReL, 0.45) / (Math.Pow(ReNet, 0.09) * (1.0 + 0.4 * Math.Exp(-1.0 * Greek_chi)));
            }
            else
            {
                FactorF = Math.Pow(weper, 0.2) / (2.5 + 0.06 * Greek_chi);
            }

            double DP = p_MC * FactorF;

            return DP;
        }
        /// <summary>
        /// Piecewise-linear lookup that clamps: inputs at or beyond either end return the first or
        /// last y. Inside the range, the interval (x[i], x[i+1]] is used; for example, 75 against
        /// {50, 100} and {0.66, 1.88} gives 0.66 + 25·1.22/50 = 1.27. A NaN input fails every
        /// comparison and returns 0, and empty arrays throw.
        /// </summary>
        public static double Interpolate(double input, double[] x, double[] y)
        {
            // double array x must be ascending

            double output = 0;

            if (input <= x[0])
                output = y[0];
            else if (input >= x[x.Length - 1])
                output = y[y.Length - 1];
            else
            {
                for (int i = 0; i <= x.Length - 2; i++)
                {
                    if ((input > x[i]) && (input <= x[i + 1]))
                        output = y[i] + (input - x[i]) * ((y[i + 1] - y[i]) / (x[i + 1] - x[i]));
                }
            }

            return output;
        }

        /// <summary>
        /// Splits the flow into liquid, mixed, vapor and mist fractions by quality, weights each by
        /// its own frictional gradient per unit length, and multiplies the sum by SegmentLength.
        /// The mass flux is read from UserParameter1, not derived from MassFlowRate and port area,
        /// and it also serves as the lookup key into the tables.
        /// </summary>
        [HXCorrelationEnum(typeof(MCRTPDPCorrelations), (int)MCRTPDPCorrelations.JassimNewellProbabilisticFlowDP)]
        public static double JassimNewellProbabilisticFlowDP(RefrigerantHTCDPInputs inputs)
        {
            double UnitLength = 1.0;
            double withTV = inputs.Quality;
            double D = inputs.TubePortHydraulicDiameter;
            double G = inputs.UserParameter1;
            double Liq_Den = inputs.LiquidDensity;
            double Vap_Den = inputs.VaporDensity;
            double Vap_Visc = inputs.VaporViscosity;
            double Liq_Visc = inputs.LiquidViscosity;
            double ST = inputs.SurfaceTension;

            double[] quality = { 50.0, 100.0, 200.0, 300.0 };
            double[] vac = { 0.66, 1.88, 23.86, 47.32 };
            double[] vap = { 2.24, 2.15, 2.81, 1.98 };
            double[] lac = { 3.38, 6.8, 37.92, 65.58 };
            double[] strat = { 25.23, 36.99, 50.92, 55.68 };

            double[] strat2 = { 0.66, 3.27, 31.82, 60.17 };
            double[] strat3 = { 0.01, 0.27, 0.62, 1.00 };
            double[] droplet = { 25.23, 36.99, 50.92, 55.68 };

            double[] annular = { 2.97, 12.81, 37.75, 51.21 };

            double[] churn = { 30.6, 71.09, 111.02, 118.28 };

            double[] churn2 = { 1.2, 1.21, 29.17, 54.34 };

            double[] churn3 = { 4.04, 0.19, 0.57, 0.93 };

            double[] bubble = { 1.62, 2.9, 22.81, 16.86 };

            double[] bubble2 = { 6.4, 9.91, 21.67, 37.94 };

            double w, w1, w2, w3, w4;

            // The refrigerant selects one table set for the five exponents. For propylene, w and
            // w3 use a closed form in √G and 1/G² instead; any refrigerant other than propylene or
            // R134a uses the third set.
            if (inputs.Refrigerant == (int)Fluids.Refrigerant.propylene)
            {
                w = 35.33904807427159 - 0.39511215582190823 * Math.Sqrt(G) - 56163.605431381381 / Math.Pow(G, 2);
                w1 = Interpolate(G, quality, vac);
                w2 = Interpolate(G, quality, vap);
                w3 = 35.33904807427159 - 0.39511215582190823 * Math.Sqrt(G) - 56163.605431381381 / Math.Pow(G, 2);
                w4 = Interpolate(G, quality, lac);
            }
            else if (inputs.Refrigerant == (int)Fluids.Refrigerant.R134a)
            {
                w = Interpolate(G, quality, strat);
                w1 = Interpolate(G, quality, strat2);
                w2 = Interpolate(G, quality, strat3);
                w3 = Interpolate(G, quality, droplet);
                w4 = Interpolate(G, quality, annular);
            }
            else
            {
                w = Interpolate(G, quality, churn);
                w1 = Interpolate(G, quality, churn2);
                w2 = Interpolate(G, quality, churn3);
                w3 = Interpolate(G, quality, bubble);
                w4 = Interpolate(G, quality, bubble2);
            }

            double LiqFrac = Math.Pow(1.0 - withTV, w);
            double MixedFrac = Math.Pow(1.0 - withTV, w1 * Math.Pow(withTV, w2)) - Math.Pow(1.0 - withTV, w3);
            double VapFrac = Math.Pow(withTV, w4);
            // Mist is the remainder, so the four fractions sum to 1; none of them is bounded to
            // the range 0 to 1.
            double MistFrac = 1.0 - LiqFrac - MixedFrac - VapFrac;

            double Xtt = Math.Pow((1.0 - withTV) / withTV, 0.875) * Math.Pow(Vap_Den / Liq_Den, 0.5) * Math.Pow(Liq_Visc / Vap_Visc, 0.125);
            double Hom_Den = Math.Pow(withTV / Vap_Den + (1.0 - withTV) / Liq_Den, -1.0);
            double VapMomentum = Math.Pow(withTV * G, 2) / Vap_Den;
            double We = VapMomentum / (ST / D);
            double fTPmult = (Xtt + 1.0 / Math.Pow(We, 1.3)) * Math.Pow(Liq_Den / Vap_Den, 0.9);
            double smfV = Math.Exp(-0.046 * fTPmult) + 0.22 * (Math.Exp(-0.002 * fTPmult) - Math.Exp(-7.0 * fTPmult));

            double Re_L = G * D / Liq_Visc;
            double f_L;
            if (Re_L < 2300.0) f_L = 64.0 / Re_L;
            else f_L = 0.3164 / Math.Pow(Re_L, 0.25);

            double Re_V = G * D / Vap_Visc;
            double f_V;
            if (Re_V < 2300.0) f_V = 64.0 / Re_V;
            else f_V = 0.3164 / Math.Pow(Re_V, 0.25);

            // Each term is its fraction times a Darcy factor times (1/D) times G²/(2ρ) for its
            // phase. The mixed term uses a fixed 0.045 with homogeneous density, and the mist term
            // scales the vapor term by smfV.
            double dpLiq = LiqFrac * f_L * (UnitLength / D) * (Math.Pow(G, 2) / (2.0 * Liq_Den));
            double dpMixed = MixedFrac * 0.045 * (UnitLength / D) * (Math.Pow(G, 2) / (2.0 * Hom_Den));
            double dpVap = VapFrac * f_V * (UnitLength / D) * (Math.Pow(G, 2) / (2.0 * Vap_Den));
            double dpMist = MistFrac * smfV * f_V * (UnitLength / D) * (Math.Pow(G, 2) / (2.0 * Vap_Den));

            double dp = dpLiq + dpMixed + dpVap + dpMist;
            return dp * inputs.SegmentLength;
        }

        /// <summary>
        /// Computes the same gradient as MullerSteinhagenHeckMCDP rearranged, since A(1 − 2x) + 2Bx
        /// = A + 2(B − A)x, with the cube root written as 0.33333333. Here Re^−0.25 appears as
        /// (μ/(G·D))^0.25, so a negative mass flux gives NaN.
        /// </summary>
        [HXCorrelationEnum(typeof(MCRTPDPCorrelations), (int)MCRTPDPCorrelations.ParkHrnjakBoilingDP)]
        public static double ParkHrnjakBoilingDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            double x = refrigerantInputs.Quality;
            double MassFlow = refrigerantInputs.MassFlowRate;
            double At = refrigerantInputs.TubePortCrossSectionArea;
            double G = MassFlow / At;
            double ID = refrigerantInputs.TubePortHydraulicDiameter;
            double mew_L = refrigerantInputs.LiquidViscosity;
            double mew_V = refrigerantInputs.VaporViscosity;
            double rho_L = refrigerantInputs.LiquidDensity;
            double rho_V = refrigerantInputs.VaporDensity;

            double dpdz_L = 0.079 * Math.Pow(mew_L / (G * ID), 0.25) * (2.0 * Math.Pow(G, 2) / (ID * rho_L));
            double dpdz_V = 0.079 * Math.Pow(mew_V / (G * ID), 0.25) * (2.0 * Math.Pow(G, 2) / (ID * rho_V));
            double dpdz = dpdz_L * (1.0 - 2.0 * x) * Math.Pow(1.0 - x, 0.33333333) + dpdz_V * (2.0 * x * Math.Pow(1.0 - x, 0.33333333) + Math.Pow(x, 3));

            return dpdz * refrigerantInputs.SegmentLength;
        }
    }
}
