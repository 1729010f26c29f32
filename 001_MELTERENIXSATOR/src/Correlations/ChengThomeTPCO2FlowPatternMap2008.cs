/*
 * Computes a two-phase refrigerant pressure drop over one tube segment and a two-phase heat
 * transfer coefficient, each chosen by flow regime. Both public methods derive an equivalent round
 * diameter from the port cross-section area and call FlowRegime. FlowRegime classifies the point
 * by comparing mass flux with transition fluxes and returns, through ref parameters, the void
 * fraction, the intermittent-to-annular quality, the stratified angle, the wavy and stratified
 * boundaries and a reference film thickness. Each method then applies regime-specific correlations
 * built from VoidFraction and the friction and heat transfer helpers. No state is kept between
 * calls, and a NaN result is returned as 0.
 */
using System;

namespace MELTEREN.IXSATOR.Correlations
{
    internal class ChengThomeTPCO2FlowPatternMap2008
    {
        /// <summary>
        /// The numbers match the integers FlowRegime returns for regimes 1 to 7. FlowRegime can
        /// also return 8, which has no member here.
        /// </summary>
        private enum RTPFlowRegime
        {
            Stratified = 1,
            SlugStratifiedWavy,
            StratifiedWavy,
            Intermittent,
            Annular,
            Dryout,
            Mist
        };

        #region Public methods

        /// <summary>
        /// Returns the pressure drop over SegmentLength, using a Fanning-form drop 4·f·(L/D)·ρu²/2
        /// with a friction factor chosen by regime.
        /// </summary>
        public double GetRTPDP(RefrigerantHTCDPInputs refrigerantInputs)
        {
            double RTP_Pressure_Drop = 0;
            double ThetaDry = 0;
            double Gstrat = 0;
            double Gwavy = 0;
            double ThetaStratified = 0;
            double CSvoid = 0;
            double deltaIA = 0;
            double xIA_new = 0;
            double Fi, lambda, lambda2, lambda_m, DP, DPv, Re_L, lambdaL, DPl;

            double Lp = refrigerantInputs.SegmentLength;

            // Reading refrigerant inputs.
            double rhoV = refrigerantInputs.VaporDensity;
            double muV = refrigerantInputs.VaporViscosity;
            double rhoL = refrigerantInputs.LiquidDensity;
            double muL = refrigerantInputs.LiquidViscosity;
            double sigma = refrigerantInputs.SurfaceTension;

            double pi = System.Math.PI;

            // Computing diameter and mass flux.
            double hydDia =
                System.Math.Sqrt((refrigerantInputs.TubePortCrossSectionArea*4)/System.Math.PI);

            // The area pi·0.25·hydDia² equals the port area because hydDia comes from that area,
            // so G is mass flow per port area.
            double G = refrigerantInputs.MassFlowRate/(pi*0.25*hydDia*hydDia);

            double x = refrigerantInputs.Quality;

            // FlowRegime fills every ref local first. A returned 8 becomes an undefined enum value
            // and falls to the default branch.
            RTPFlowRegime FlowRegime = (RTPFlowRegime)Enum.ToObject(typeof(RTPFlowRegime),
                                                                this.FlowRegime(refrigerantInputs, ref deltaIA, ref xIA_new,
                                                                ref ThetaStratified, ref Gwavy, ref Gstrat, ref CSvoid));

            // This is the vapor velocity G·x/(ρv·ε), with ε the void fraction at the actual
            // quality.
            double uv = G/rhoV*x/CSvoid;

            double Re_V = rhoV*uv*hydDia/muV;
            // This is evaluated at the intermittent-to-annular quality, not at x. The blends below
            // weight the liquid and vapor drops by CSvoid/void_fraction.
            double void_fraction = VoidFraction(G, xIA_new, rhoV, rhoL, sigma);

            // fiA recomputes its own liquid Weber number, so this value does not reach the result.
            double Weber_No = G*G*hydDia/(rhoL*sigma);

            double Lgrav = refrigerantInputs.LatentHeat;

            switch (FlowRegime)
            {
                case RTPFlowRegime.Stratified:

                    // At or above xIA only the vapor-phase drop is used. Below xIA it is blended
                    // with an all-liquid drop.
                    if (x >= xIA_new)
                    {
                        // The dry angle shrinks as G rises toward Gwavy. For example, with
                        // Gwavy=300, Gstrat=100 and G=200 the factor is 0.5^0.61≈0.655.
                        ThetaDry = ThetaStratified*System.Math.Pow((Gwavy - G)/(Gwavy - Gstrat), 0.61);
                        // This is the dry fraction of the perimeter, which weights the dry-wall
                        // friction against the annular friction.
                        Fi = ThetaDry/(2*pi);
                        // This is the smooth-tube turbulent Fanning friction factor for the vapor
                        // Reynolds number.
                        lambda = 0.079/System.Math.Pow(Re_V, 0.25);
                        lambda2 = fiA(refrigerantInputs, CSvoid, hydDia, rhoL, rhoV, sigma, muV, muL, Weber_No);
                        lambda_m = Fi*lambda + (1 - Fi)*lambda2;

                        DP = (4*lambda_m*Lp/hydDia)*(rhoV*uv*uv/2);

                        RTP_Pressure_Drop = DP;
                    }
                    else
                    {
                        ThetaDry = ThetaStratified*System.Math.Pow((Gwavy - G)/(Gwavy - Gstrat), 0.61);
                        Fi = ThetaDry/(2*pi);
                        lambda = 0.079/System.Math.Pow(Re_V, 0.25);
                        lambda2 = fiA(refrigerantInputs, CSvoid, hydDia, rhoL, rhoV, sigma, muV, muL, Weber_No);
                        lambda_m = Fi*lambda + (1 - Fi)*lambda2;
                        DPv = (4*lambda_m*Lp/hydDia)*(rhoV*uv*uv/2);

                        Re_L = G*hydDia/muL;
                        lambdaL = 0.079/System.Math.Pow(Re_L, 0.25);
                        DPl = (4*lambdaL*(Lp/hydDia)*(G*G)/2)/rhoL;

                        // For example, a ratio CSvoid/void_fraction of 0.8 gives 20% liquid drop
                        // plus 80% vapor drop.
                        DP = DPl*(1 - CSvoid/void_fraction) + DPv*(CSvoid/void_fraction);

                        RTP_Pressure_Drop = DP;
                    }

                    break;

                case RTPFlowRegime.SlugStratifiedWavy:

                    ThetaDry = ThetaStratified*System.Math.Pow((Gwavy - G)/(Gwavy - Gstrat), 0.61);
                    Fi = ThetaDry/(2*pi);
                    lambda = 0.079/System.Math.Pow(Re_V, 0.25);
                    lambda2 = fiA(refrigerantInputs, CSvoid, hydDia, rhoL, rhoV, sigma, muV, muL, Weber_No);

                    // The 0.02 exponents make both weights close to 1 rather than summing to 1.
                    // For example, Fi=0.25 gives 0.973 and 0.994.
                    lambda_m = System.Math.Pow(Fi, 0.02)*lambda+System.Math.Pow(1-Fi, 0.02) * lambda2;

                    DP = (4*lambda_m*Lp/hydDia)*(rhoV*uv*uv/2);

                    Re_L = G*hydDia/muL;
                    lambdaL = 0.079/System.Math.Pow(Re_L, 0.25);
                    DPl = (4*lambdaL*(Lp/hydDia)*(G*G)/2)/rhoL;

                    // This uses the same liquid/vapor blend as the stratified case below xIA.
                    double DP_DR = DPl*(1-CSvoid/void_fraction)+DP*(CSvoid/void_fraction);

                    RTP_Pressure_Drop = DP_DR;

                    break;

                case RTPFlowRegime.StratifiedWavy:

                    ThetaDry = ThetaStratified*System.Math.Pow((Gwavy - G)/(Gwavy - Gstrat), 0.61);
                    Fi = ThetaDry/(2*pi);
                    lambda = 0.079/System.Math.Pow(Re_V, 0.25);
                    lambda2 = fiA(refrigerantInputs, CSvoid, hydDia, rhoL, rhoV, sigma, muV, muL, Weber_No);

                    lambda_m = System.Math.Pow(Fi, 0.02)*lambda+System.Math.Pow(1-Fi, 0.02) * lambda2;

                    DP = (4*lambda_m*Lp/hydDia)*(rhoV*uv*uv/2);
                    RTP_Pressure_Drop = DP;
                    break;

                case RTPFlowRegime.Intermittent:

                    // The intermittent drop blends an all-liquid drop with a vapor drop that uses
                    // the annular friction factor alone.
                    Re_L = G*hydDia/muL;
                    lambdaL = 0.079/System.Math.Pow(Re_L, 0.25);
                    DPl = (4*lambdaL*(Lp/hydDia)*(G*G)/2)/rhoL;

                    lambda2 = fiA(refrigerantInputs, CSvoid, hydDia, rhoL, rhoV, sigma, muV, muL, Weber_No);
                    double DPv2 = (4*lambda2*Lp/hydDia)*(rhoV*uv*uv/2);
                    double DP2phase = DPl*(1 - CSvoid/void_fraction)+DPv2*(CSvoid/void_fraction);

                    RTP_Pressure_Drop = DP2phase;
                    break;

                case RTPFlowRegime.Annular:

                    // In the annular regime the whole perimeter is wet, so only the annular
                    // friction factor is used.
                    lambda2 = fiA(refrigerantInputs, CSvoid, hydDia, rhoL, rhoV, sigma, muV, muL, Weber_No);
                    DPv2 = (4*lambda2*Lp/hydDia)*(rhoV*uv*uv/2);

                    RTP_Pressure_Drop = DPv2;
                    break;

                case RTPFlowRegime.Mist:

                    // This is the homogeneous void fraction. The mixture density weights by it,
                    // while the viscosity weights by quality.
                    double x_ti = 1/(1+((1-x)/x)*(rhoV/rhoL));
                    double rho_e = rhoL*(1-x_ti)+rhoV*x_ti;
                    double mu_e = muL*(1-x)+muV*x;
                    double Re_e = G*hydDia/mu_e;

                    // This is the mist-flow friction factor from the mixture Reynolds number.
                    lambda2 = 91.2/System.Math.Pow(Re_e, 0.832);
                    DPv2 = (4*lambda2*Lp/hydDia)*(G*G/(2*rho_e));
                    RTP_Pressure_Drop = DPv2;
                    break;

                case RTPFlowRegime.Dryout:

                    double qevap = refrigerantInputs.HeatFlux;
                    // This is the same heat-flux scale used as Fic2 elsewhere, dividing the
                    // evaporating heat flux in both quality correlations.
                    double q_crit = 0.131*System.Math.Pow(rhoV, 0.5)*Lgrav*System.Math.Pow(9.81*(rhoL - rhoV)*sigma, 0.25);
                    double We_V = System.Math.Pow(G, 2)*hydDia/(rhoV*sigma);
                    double Fr_V = G*G/(rhoV*(rhoL - rhoV)*9.81*hydDia);

                    // Qualities at dryout inception and at dryout completion
                    double x_di = 0.58*System.Math.Exp(0.52 - 0.236*System.Math.Pow(We_V, 0.17)*System.Math.Pow(Fr_V, 0.17)
                                      *System.Math.Pow(rhoV/rhoL, 0.25)*System.Math.Pow(qevap/q_crit, 0.27));
                    double x_de = 0.61*System.Math.Exp(0.57 - 0.502*System.Math.Pow(We_V, 0.16)*System.Math.Pow(Fr_V, 0.15)
                                      *System.Math.Pow(rhoL/rhoV, 0.09)*System.Math.Pow(qevap/q_crit, 0.72));

                    // Annular pressure drop at dryout inception
                    double CSvoid_di = VoidFraction(G, x_di, rhoV, rhoL, sigma);
                    // The annular friction factor is taken at x_di, not at x.
                    double lambda_di = FADi(refrigerantInputs, x_di, CSvoid_di, hydDia, rhoL, rhoV, sigma, muV, muL, Weber_No);
                    // Uses the vapor velocity at x_di.
                    double uv_di = G/rhoV*x_di/CSvoid_di;
                    double DP_di = (4*lambda_di*Lp/hydDia)*(rhoV*uv_di*uv_di/2);

                    // Mist pressure drop at dryout completion
                    x_ti = 1/(1+((1-x_de)/x_de)*(rhoV/rhoL));
                    rho_e = rhoL*(1-x_ti)+rhoV*x_ti;
                    mu_e = muL*(1-x_de)+muV*x_de;
                    Re_e = G*hydDia/mu_e;

                    lambda2 = 91.2/System.Math.Pow(Re_e, 0.832);
                    double DP_de = (4*lambda2*Lp/hydDia)*(G*G/(2*rho_e));

                    // The drop is linear in x between inception and completion. For example, with
                    // x_di=0.8, x_de=0.9 and x=0.85, the result is DP_di−0.5·(DP_di−DP_de).
                    RTP_Pressure_Drop = DP_di - (x - x_di)/(x_de - x_di)*(DP_di - DP_de);
                    break;

                default:

                    Re_L = G*hydDia/muL;
                    lambdaL = 0.079/System.Math.Pow(Re_L, 0.25);
                    DPl = (4*lambdaL*(Lp/hydDia)*(G*G)/2)/rhoL;

                    lambda2 = fiA(refrigerantInputs, CSvoid, hydDia, rhoL, rhoV, sigma, muV, muL, Weber_No);
                    DPv2 = (4*lambda2*Lp/hydDia)*(rhoV*uv*uv/2);
                    DP2phase = DPl*(1 - CSvoid/void_fraction)+DPv2*(CSvoid/void_fraction);

                    RTP_Pressure_Drop = DP2phase;
                    break;
            }

            // Only NaN is mapped to 0; infinities are returned as they are.
            if (Double.IsNaN(RTP_Pressure_Drop))
            {
                return 0;
            }
            else
            {
                return RTP_Pressure_Drop;
            }
        }

        /// <summary>
        /// Returns the two-phase heat transfer coefficient. Regimes 6 and 7 have their own
        /// branches, and every other regime uses a perimeter split between a dry part and a wet
        /// part.
        /// </summary>
        public double GetRTPHTC(RefrigerantHTCDPInputs refrigerantInputs)
        {
            // The regime is kept as the raw integer from FlowRegime, so the comparisons below use
            // 1 to 8 directly.
            int RTP_FlowRegime = 0;
            double RTP_HTC = 0;
            double deltaIA = 0, xIA = 0, ThetaStratified = 0;
            double Gwavy = 0, Gstrat = 0, void_fraction = 0;
            double ThetaDry = 0;
            double delta, ReV, ReDelta;

            double Atot;
            //"The limiting hydraulic diameter for the annular flow regime"
            double DeMaximum_1 = 0.00753;
            //"[m]"

            //Reading refrigerant inputs
            double pi = System.Math.PI;
            double surtens = refrigerantInputs.SurfaceTension;
            double x = refrigerantInputs.Quality;
            double rhov = refrigerantInputs.VaporDensity;
            double muv = refrigerantInputs.VaporViscosity;
            double rhol = refrigerantInputs.LiquidDensity;
            double mul = refrigerantInputs.LiquidViscosity;
            double De = System.Math.Sqrt(
                                (4*refrigerantInputs.TubePortCrossSectionArea)/System.Math.PI);

            // The area uses the uncapped diameter, so G below comes from the real port size.
            double A = 0.25*pi*System.Math.Pow(De, 2);

            //Reading heat flux, latent heat and properties for single phase equations
            double qevap = refrigerantInputs.HeatFlux;
            double lat_heat = refrigerantInputs.LatentHeat;
            double cpv = refrigerantInputs.VaporSpecificHeat;
            double kv1 = refrigerantInputs.VaporConductivity;
            double Prv_single = muv*cpv/kv1;

            double cpl = refrigerantInputs.LiquidSpecificHeat;
            double kl1 = refrigerantInputs.LiquidConductivity;
            double Prl_single = mul*cpl/kl1;

            // This is the reduced pressure. It must lie strictly between 0 and 1 for −log10 in the
            // nucleate term to be positive and finite.
            double Pr_bottner = refrigerantInputs.Pressure/refrigerantInputs.PressureCritical;
            double M = refrigerantInputs.Molar;

            double G = refrigerantInputs.MassFlowRate/A;

            // This is the heat-flux scale that divides qevap in the dryout quality correlations.
            double Fic2 = 0.131*System.Math.Pow(rhov, 0.5)*lat_heat*System.Math.Pow(9.81*(rhol-rhov)*surtens, 0.25);

            RTP_FlowRegime = FlowRegime(refrigerantInputs, ref deltaIA, ref xIA, ref ThetaStratified,
                                                      ref Gwavy, ref Gstrat, ref void_fraction);

            // Although named for the void fraction, this holds 1−ε, the liquid fraction, because
            // FlowRegime writes the vapor void fraction into void_fraction.
            double void_fraction_const_flow = 1-void_fraction;

            // This is the liquid cross-section area, which sets the film thickness below.
            Atot = 0.25*pi*De*De*void_fraction_const_flow;
            // This is the vapor Reynolds number built from the vapor velocity G·x/(ρv·ε).
            ReV = G*x*De/(muv*void_fraction);

            // Regimes 1 to 5 and 8 go through the wet/dry perimeter model.
            if((RTP_FlowRegime!=6)&&(RTP_FlowRegime!=7))
            {
                //Dry angle of the tube perimeter
                if(RTP_FlowRegime==1)
                {
                    // In the stratified regime the full stratified angle is dry.
                    ThetaDry = ThetaStratified;
                }
                else if((RTP_FlowRegime==5)||(RTP_FlowRegime==4)||(RTP_FlowRegime==8))
                {
                    // In regimes 4, 5 and 8 the whole perimeter is taken as wet.
                    ThetaDry = 0;
                }
                else if(RTP_FlowRegime==3)
                {
                    ThetaDry = ThetaStratified*System.Math.Pow((Gwavy-G)/(Gwavy-Gstrat), 0.61);
                }
                else if(RTP_FlowRegime==2)
                {
                    // Scaling by x/xIA makes the dry angle grow from 0 at x=0 to the
                    // stratified-wavy value at xIA.
                    ThetaDry = ThetaStratified*x/xIA*System.Math.Pow((Gwavy-G)/(Gwavy-Gstrat), 0.61);
                }

                //Vapor-phase and nucleate boiling heat transfer coefficients
                double h_vapor = 0.023*System.Math.Pow(ReV, 0.8)*System.Math.Pow(Prv_single, 0.4)*kv1/De;
                // At reduced pressure 0.1, −log10 is 1, so the pressure factor is
                // 0.1^−0.0063≈1.015.
                double h_nb = 131*System.Math.Pow(Pr_bottner, -0.0063)*System.Math.Pow(-1*System.Math.Log10(Pr_bottner), -0.55)
                              *System.Math.Pow(M, -0.5)*System.Math.Pow(qevap, 0.58);
                // Sfac stays 1 below xIA and falls as the film thins below deltaIA. For example,
                // with De≥0.00753 m and delta=deltaIA/2, Sfac=1−1.14·0.5^2.2≈0.75. If delta
                // exceeds deltaIA, Math.Pow of a negative base gives NaN and the method returns 0.
                double Sfac = 0;

                //Liquid film thickness
                delta = De/2-System.Math.Pow((System.Math.Pow(De/2, 2)-2*Atot/(2*pi-ThetaDry)), 0.5);
                // This follows from a liquid ring over the wet arc (2π−θ): its area is
                // (2π−θ)/2·(R²−r²), which gives r, and delta=R−r. A negative root argument means
                // the liquid cannot fit as a ring, so the film is set to the radius.
                if((delta>De/2)||Double.IsNaN(delta))
                {
                    delta = De/2;
                }

                //Nucleate boiling suppression factor
                if(x<xIA)
                {
                    Sfac = 1;
                }
                else
                {
                    // The diameter is capped at 0.00753 m in this ratio only.
                    Sfac = 1-1.14*System.Math.Pow(System.Math.Min(De, DeMaximum_1)/DeMaximum_1, 2)*System.Math.Pow(1-delta/deltaIA, 2.2);
                }

                // This is the film Reynolds number 4·G·(1−x)·delta/(μl·(1−ε)).
                ReDelta = 4*G*delta*(1-x)/(mul*void_fraction_const_flow);
                double h_film = 0.0133*System.Math.Pow(ReDelta, 0.69)*System.Math.Pow(Prl_single, 0.4)*kl1/delta;
                // The wet-wall coefficient is the cube root of the summed cubes of the suppressed
                // nucleate and film convective terms.
                double h_wet = System.Math.Pow(System.Math.Pow(Sfac*h_nb, 3)+System.Math.Pow(h_film, 3), 1.0/3);

                // The result is a perimeter-weighted average. For example, ThetaDry=π gives the
                // mean of h_vapor and h_wet.
                RTP_HTC = (ThetaDry*h_vapor+(2*pi-ThetaDry)*h_wet)/(2*pi);
            }
            else if(RTP_FlowRegime==7)
            {
                //Mist flow
                double Re_H = G*De*(x+rhov/rhol*(1-x))/muv;
                // Y grows smaller as the liquid share and the density ratio grow, and it enters
                // the mist coefficient with exponent −1.83.
                double Y = 1-0.1*System.Math.Pow((rhol/rhov-1)*(1-x), 0.4);
                RTP_HTC = 2e-8*System.Math.Pow(Re_H, 1.97)*System.Math.Pow(Prv_single, 1.06)*System.Math.Pow(Y, -1.83)*kv1/De;
            }
            else
            {
                //Dryout: interpolation between dryout inception and dryout completion
                double We_V = System.Math.Pow(G, 2)*De/(rhov*surtens);
                double Fr_V = G*G/(rhov*(rhol-rhov)*9.81*De);
                double x_di = 0.58*System.Math.Exp(0.52-0.236*System.Math.Pow(We_V, 0.17)*System.Math.Pow(Fr_V, 0.17)
                                  *System.Math.Pow(rhov/rhol, 0.25)*System.Math.Pow(qevap/Fic2, 0.27));
                double x_de = 0.61*System.Math.Exp(0.57-0.502*System.Math.Pow(We_V, 0.16)*System.Math.Pow(Fr_V, 0.15)
                                  *System.Math.Pow(rhol/rhov, 0.09)*System.Math.Pow(qevap/Fic2, 0.72));

                // Keeping x_de below 1 leaves a liquid share in the mist properties at completion
                // and keeps the interpolation denominator finite.
                if(x_de>1)
                {
                    x_de = 0.999;
                }

                //Mist heat transfer coefficient at dryout completion
                double Re_H = G*De*(x_de+rhov/rhol*(1-x_de))/muv;
                // The mist correlation is evaluated at x_de, giving the coefficient at the end of
                // dryout.
                double Y = 1-0.1*System.Math.Pow((rhol/rhov-1)*(1-x_de), 0.4);
                double h_mist = 2e-8*System.Math.Pow(Re_H, 1.97)*System.Math.Pow(Prv_single, 1.06)*System.Math.Pow(Y, -1.83)*kv1/De;

                //Annular heat transfer coefficient at dryout inception
                void_fraction = VoidFraction(G, x_di, rhov, rhol, surtens);
                // The liquid area and film thickness are recomputed at x_di with a fully wet
                // perimeter.
                void_fraction_const_flow = 1-void_fraction;
                Atot = 0.25*pi*De*De*void_fraction_const_flow;

                ThetaDry = 0;
                delta = De/2-System.Math.Pow((System.Math.Pow(De/2, 2)-2*Atot/(2*pi-ThetaDry)), 0.5);
                if(delta>De/2)
                {
                    delta = De/2;
                }

                ReV = G*x_di*De/(muv*void_fraction);
                ReDelta = 4*G*delta*(1-x_di)/(mul*void_fraction_const_flow);

                // The same capped-diameter rule as the wet branch applies, still judged by x
                // against xIA, not by x_di.
                double Sfac = 1;
                if(x<xIA)
                {
                    Sfac = 1;
                }
                else if(x>=xIA)
                {
                    if(De>DeMaximum_1)
                    {
                        // When De is above the limit, the diameter ratio is exactly 1.
                        Sfac = 1-1.14*System.Math.Pow(DeMaximum_1/DeMaximum_1, 2)*System.Math.Pow(1-delta/deltaIA, 2.2);
                    }
                    else
                    {
                        Sfac = 1-1.14*System.Math.Pow(De/DeMaximum_1, 2)*System.Math.Pow(1-delta/deltaIA, 2.2);
                    }
                }

                // htp repeats the wet/dry perimeter formulas, here with ThetaDry 0, so only the
                // wet term counts.
                double h_di = htp(ThetaDry, delta, ReV, ReDelta, Prv_single, Prl_single, De, M, kv1, kl1, qevap, Pr_bottner, Sfac);

                // The coefficient is linear in x from h_di at x_di to h_mist at x_de. For example,
                // a point three quarters of the way gives h_di−0.75·(h_di−h_mist).
                RTP_HTC = h_di-(x-x_di)/(x_de-x_di)*(h_di-h_mist);
            }

            if(Double.IsNaN(RTP_HTC))
            {
                return 0;
            }
            else
            {
                return RTP_HTC;
            }
        }

        #endregion


        #region Private methods

        /// <summary>
        /// Returns the annular friction factor at the dryout-inception quality xdi with its void
        /// fraction. G is taken from mass flow over port area, and the passed WeL is replaced.
        /// </summary>
        double FADi(RefrigerantHTCDPInputs refrigerantInputs, double xdi, double CSVoidxdi, double D, double rhoL, double rhoV, double sigma, double miuV, double miuL, double WeL)
        {
            double f;
            double G = refrigerantInputs.MassFlowRate/refrigerantInputs.TubePortCrossSectionArea;
            double ReV1 = G*xdi*D/(refrigerantInputs.VaporViscosity*CSVoidxdi);
            // This is the mean liquid velocity G·(1−x)/(ρl·(1−ε)), which feeds the liquid Weber
            // number.
            double Lambda = G*(1-xdi)/(refrigerantInputs.LiquidDensity*(1-CSVoidxdi));
            WeL = refrigerantInputs.LiquidDensity*Lambda*Lambda*D/refrigerantInputs.SurfaceTension;

            // The friction factor falls with the vapor Reynolds number and only weakly with the
            // liquid Weber number.
            f = 3.128*System.Math.Pow(ReV1, -0.454)*System.Math.Pow(WeL, -0.0308);

            return f;
        }

        /// <summary>
        /// This is the same friction expression as FADi, evaluated at the input quality and the
        /// given void fraction.
        /// </summary>
        double fiA(RefrigerantHTCDPInputs refrigerantInputs, double CSvoid, double D, double rhoL, double rhoV, double sigma, double miuV, double miuL, double WeL)
        {
            double fi;
            double G = refrigerantInputs.MassFlowRate/refrigerantInputs.TubePortCrossSectionArea;
            double ReV = G*refrigerantInputs.Quality*D/(refrigerantInputs.VaporViscosity*CSvoid);
            double Lambda = G*(1-refrigerantInputs.Quality)/(refrigerantInputs.LiquidDensity*(1-CSvoid));
            WeL = refrigerantInputs.LiquidDensity*Lambda*Lambda*D/refrigerantInputs.SurfaceTension;

            fi = 3.128*System.Math.Pow(ReV, -0.454)*System.Math.Pow(WeL, -0.0308);

            return fi;
        }

        /// <summary>
        /// Solves for the ring film thickness that holds area A over the wet arc 2π−ThetaDry. It
        /// returns D/2 when the root argument goes negative.
        /// </summary>
        double Delta(double CSvoid, double ThetaDry, double D)
        {
            double final_delta;
            double pi = System.Math.PI;

            //"The residul film thickness for the annular flow regime"
            double A = pi * D * D * (1 - CSvoid);

            final_delta = D / 2 - System.Math.Pow(System.Math.Pow(D / 2, 2) - 2 * A / (2 * pi - ThetaDry), 0.5);
            if ( (final_delta > D / 2) || Double.IsNaN(final_delta)) {
                final_delta = D / 2;
                }

            return final_delta;
        }

        /// <summary>
        /// Classifies the point into regimes 1 to 8 and writes the transition data both public
        /// methods need into the ref parameters. CSvoid is the vapor void fraction at x.
        /// </summary>
        int FlowRegime(RefrigerantHTCDPInputs refrigerantInputs, ref double deltaIA,
                                                                ref double xIA, ref double ThetaStratified,
                                                                ref double Gwavy, ref double Gstrat, ref double CSvoid)
        {
            double pi = System.Math.PI;
            double surtens = refrigerantInputs.SurfaceTension;
            double x = refrigerantInputs.Quality;
            double rhov = refrigerantInputs.VaporDensity;
            double muv = refrigerantInputs.VaporViscosity;
            double rhol = refrigerantInputs.LiquidDensity;
            double mul = refrigerantInputs.LiquidViscosity;
            double De = System.Math.Sqrt(
                                (4 * refrigerantInputs.TubePortCrossSectionArea) / System.Math.PI);

            double G = refrigerantInputs.MassFlowRate/refrigerantInputs.TubePortCrossSectionArea;
            //Reading heat flux, latent heat and properties for single phase equations
            double qevap = refrigerantInputs.HeatFlux;
            double lat_heat = refrigerantInputs.LatentHeat;
            double Fic2 = 0.131*System.Math.Pow(rhov, 0.5)*lat_heat*System.Math.Pow(9.81*(rhol-rhov)*surtens, 0.25);

            double A = refrigerantInputs.TubePortCrossSectionArea;

            //*****************************************Chen-Thome map***********************************
            CSvoid = VoidFraction(G, x, rhov, rhol, surtens);
            // This is the liquid fraction 1−ε, despite its name.
            double void_fraction = 1-CSvoid;

            // These are the liquid and vapor areas divided by De², that is π/4 times the liquid
            // and vapor fractions.
            double S = A*void_fraction/System.Math.Pow(De, 2);
            double Sv = A*CSvoid/System.Math.Pow(De, 2);

            // This is the stratified angle from the void fraction.
            ThetaStratified = this.ThetaStratified(CSvoid);

            // These are the liquid Froude and Weber numbers at the full mass flux.
            double Fr_dep = System.Math.Pow(G/rhol, 2)/(9.81*De);
            double We_dep = G*G*De/(rhol*surtens);

            //*****************************************Stratified flow***********************************
            double Delta_local2 = 0.5*(1-System.Math.Cos(pi-ThetaStratified/2));
            // Delta_local2 is the liquid height over the diameter for the stratified angle, and
            // equals 0.5 at θ=π. Fv is the sine of the same half-angle, used in Gbubbly.
            double Fv = System.Math.Sin(pi-0.5*ThetaStratified);

            //Quality at the intermittent-to-annular transition
            xIA = 1/(System.Math.Pow(1.8, 8.0 / 7) * System.Math.Pow(rhov / rhol, -4.0 / 7) * System.Math.Pow(mul / muv, -1.0 / 7) + 1);

            // xIA depends only on the density and viscosity ratios. For example, with ρv/ρl=0.1
            // and μl/μv=10, the denominator is 1.958·3.728·0.720+1≈6.25, so xIA≈0.16.
            double Void_Fraction_IA_1 = VoidFraction(G, xIA, rhov, rhol, surtens);
            double void_fraction_IA = 1-Void_Fraction_IA_1;

            double S_xIA = A*void_fraction_IA/System.Math.Pow(De, 2);
            double Sv_xIA = A*Void_Fraction_IA_1/System.Math.Pow(De, 2);

            //Stratified to stratified-wavy transition
            if(x>=xIA)
            {
                // At or above xIA, Gstrat uses the areas and quality at x.
                Gstrat = System.Math.Pow(System.Math.Pow(226.3*Sv/x, 2)*S*rhov*(rhol-rhov)*mul*9.81/((1-x)*System.Math.Pow(pi, 3)), 1.0/3);
            }
            else
            {
                // Below xIA, everything is taken at xIA, so Gstrat does not depend on x there.
                Gstrat = System.Math.Pow(System.Math.Pow(226.3*Sv_xIA/xIA, 2)*S_xIA*rhov*(rhol-rhov)*mul*9.81/((1-xIA)*System.Math.Pow(pi, 3)), 1.0/3);
            }

            //Stratified-wavy transition
            Gwavy = System.Math.Pow(16*System.Math.Pow(Sv, 3)*9.81*De*rhol*rhov*(pi*pi*Fr_dep/(25*Delta_local2*Delta_local2*We_dep)+1)
                                    /(x*x*pi*pi*System.Math.Pow(1-System.Math.Pow(2*Delta_local2-1, 2), 0.5)), 0.5)+50;

            //Dryout-to-mist transition
            double Gmist = System.Math.Pow((1/0.502)*(System.Math.Log(0.61/x)+0.57)*System.Math.Pow(rhov*surtens/De, 0.16)
                                           *System.Math.Pow(9.81*De*rhov*(rhol-rhov), 0.15)*System.Math.Pow(rhov/rhol, 0.09)
                                           *System.Math.Pow(Fic2/qevap, 0.72), 1.613);

            //Annular-to-dryout transition
            double Gdryout = System.Math.Pow((1/0.236)*(System.Math.Log(0.58/x)+0.52)*System.Math.Pow(rhov*surtens/De, 0.17)
                                             *System.Math.Pow(9.81*De*rhov*(rhol-rhov), 0.17)*System.Math.Pow(rhol/rhov, 0.25)
                                             *System.Math.Pow(Fic2/qevap, 0.27), 1.471);

            // Gdryout and Gmist result from solving the inception and completion quality
            // correlations for G at quality x. Since We and Fr both scale with G², the exponents
            // 1/0.68 and 1/0.62 appear. A negative base gives NaN, and here that makes Gdryout 0.
            if(Double.IsNaN(Gdryout))
            {
                Gdryout = 0;
            }

            double Atot_IA = 0.25*pi*De*De*void_fraction_IA;
            double ThetaDry_IA = 0;
            // This is the film thickness at xIA with a fully wet perimeter. It is the reference
            // that Sfac compares delta against.
            deltaIA = De/2-System.Math.Pow(System.Math.Pow(De/2, 2)-2*Atot_IA/(2*pi-ThetaDry_IA), 0.5);

            // The order is kept: first Gdryout is at least Gstrat, then Gdryout is at most Gmist,
            // then Gwavy is at most Gdryout.
            if(Gstrat>=Gdryout)
            {
                // Gdryout is raised first, so the Gmist cap that follows can still pull it below
                // Gstrat.
                Gdryout = Gstrat;
            }

            if(Gdryout>=Gmist)
            {
                Gdryout = Gmist;
            }

            // Gwavy already includes a +50 offset. Once Gwavy is capped to equal Gdryout, the
            // Gwavy!=Gdryout tests below skip regimes 3 and 5.
            if(Gwavy>=Gdryout)
            {
                Gwavy = Gdryout;
            }

            //Intermittent-to-bubbly transition
            double Gbubbly = System.Math.Pow(256*Sv*S*S*System.Math.Pow(De, 1.25)*rhol*(rhol-rhov)*9.81
                                             /(0.3164*System.Math.Pow(1-x, 1.75)*pi*pi*Fv*System.Math.Pow(mul, 0.25)), 4.0/7);

            // A value of 0 is never returned, because every path below assigns a regime.
            int flowRegime = 0;

            // This is tested before quality, so any G at or below Gstrat is stratified whatever x
            // is.
            if(G<=Gstrat)
            {
                flowRegime = 1;
            }
            else if(x<xIA)
            {
                if(G>Gwavy)
                {
                    if(G>Gbubbly)
                    {
                        // This is the case below xIA with G above both Gwavy and Gbubbly.
                        flowRegime = 8;
                    }
                    else
                    {
                        flowRegime = 4;
                    }
                }
                else
                {
                    flowRegime = 2;
                }
            }
            else if(G<Gwavy && Gwavy!=Gdryout)
            {
                // Regime 3 applies only at or above xIA and only when Gwavy was not capped to
                // Gdryout.
                flowRegime = 3;
            }
            else if(G<Gdryout && Gwavy!=Gdryout)
            {
                flowRegime = 5;
            }
            else if(G<Gmist)
            {
                // Above Gdryout but below Gmist the point is in dryout.
                flowRegime = 6;
            }
            else
            {
                // G at or above Gmist is mist.
                flowRegime = 7;
            }

            return flowRegime;
        }

        /// <summary>
        /// Approximates the stratified angle from the void fraction. For example, CSvoid=0.5 makes
        /// every correction term 0 and returns π.
        /// </summary>
        double ThetaStratified(double CSvoid)
        {
            double pi = System.Math.PI;
            return 2*pi - 2*(pi*(1 - CSvoid) + System.Math.Pow(3 * pi / 2, 1.0 / 3) * (1 - 2 * (1 - CSvoid) + System.Math.Pow(1 - CSvoid, 1.0 / 3) - System.Math.Pow(CSvoid, 1.0 / 3)) - 0.005 * (1 - CSvoid)*CSvoid*(1 - 2 * (1 - CSvoid)) * (1 + 4 * (System.Math.Pow(1 - CSvoid, 2) + System.Math.Pow(CSvoid, 2))));
        }

        /// <summary>
        /// The result is 0 at x=0, because the numerator is 0. It is 1 at x=1, because the
        /// denominator reduces to 1/ρv. The G-dependent term shrinks as G grows.
        /// </summary>
        double VoidFraction(double G, double x, double rhoV, double rhoL, double sigma)
        {
            double void_fraction = x/rhoV/((1+0.12*(1-x))*(x/rhoV+(1-x)/rhoL)+1.18*(1-x)*System.Math.Pow(9.81*sigma*(rhoL-rhoV), 0.25)/(G*System.Math.Pow(rhoL, 0.5)));
            return void_fraction;
        }

       /// <summary>
       /// Gives the wet/dry perimeter coefficient from precomputed Reynolds numbers, film thickness
       /// and suppression factor. These are the same terms GetRTPHTC builds inline.
       /// </summary>
       double htp(double ThetaDry, double Delta, double ReV, double ReDelta, double PrV, double PrL, double D, double M, double kV, double kL, double q, double redPr, double Sfac)
        {
            double h;
            double h1, h2, hNB, hconv;
            double pi = System.Math.PI;

            double k = Sfac;

            h1 = 0.023 * System.Math.Pow(ReV,0.8) * System.Math.Pow(PrV,0.4) * kV/D;
            h2 = 0.0133 * System.Math.Pow(ReDelta,0.69) * System.Math.Pow(PrL, 0.4)* kL/Delta;
            hNB = 131*Math.Pow(redPr,-0.0063)*Math.Pow(-Math.Log10(redPr),-0.55)*Math.Pow(M,-0.5)*Math.Pow(q,0.58);
            hconv = Math.Pow(Math.Pow(h2, 3) + Math.Pow(k * hNB,3),1.0/3);
            // ThetaDry 0 reduces this to hconv, the wet-wall value.
            h = (ThetaDry * h1 + (2 * pi - ThetaDry) * hconv) / (2 * pi);

            return h;
        }
        #endregion
    }
}
