/*
 * Computes two-phase refrigerant pressure drop over one tube segment from RefrigerantHTCDPInputs,
 * reading quality, liquid and vapor density and viscosity, geometry and SegmentLength. Most
 * methods form a liquid-only or vapor-only frictional drop from the mass flux and scale it by a
 * two-phase multiplier, which is where they differ. Two delegate to flow-pattern-map objects, and
 * SchlagerBerglesMicrofinTFRTPDP scales JungRadermacherDP by 1.9. Only the two Koyama methods
 * carry HXCorrelationEnum attributes. The class cannot be instantiated and holds no state of its
 * own.
 */
using System;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
    public class RTPDPCorrelations
    {
        private RTPDPCorrelations()
        {
        }
        /// <summary>
        /// Koyama et al. two-phase pressure drop for microfin tubes.
        /// </summary>
        /// <param name="inputs">
        /// Object containing parameters for calculating
        /// pressure drop.
        /// </param>
        /// <returns>
        /// Pressure drop
        /// </returns>
        [HXCorrelationEnum(typeof(TFRTPDPCorrelations), (int)TFRTPDPCorrelations.KoyamaMicroFinCond2006DP)]
        public static double KoyamaMicroFin2006DP(RefrigerantHTCDPInputs inputs)
        {
            double x = inputs.Quality;
            double ld_density;
            ld_density = inputs.LiquidDensity;
            double vap_density;
            vap_density = inputs.VaporDensity;
            double ld_Viscosity;
            ld_Viscosity = inputs.LiquidViscosity;
            double vap_viscosity;
            vap_viscosity = inputs.VaporViscosity;
            double gravity = 9.81;
            // d1 is TubeID less one fin height, and D1 is less another. beta is the mass flux G
            // over the circle of d1. Angles feed Math.Sin and Math.Cos, so they are radians.
            double d1 = inputs.TubeID - inputs.MicrofinHeight;
            double A = inputs.TubePortCrossSectionArea;
            double deltaPdash, mtdash, beta;
            double A1 = (Math.PI * d1 * d1) / 4;
            beta = inputs.MassFlowRate / A1;
            double fih = inputs.MicrofinHeight;
            double delta = inputs.MicrofinApexAngle;
            double gamma = inputs.MicrofinSpiralAngle;
            int N = inputs.MicrofinCount;
            double P = inputs.MicrofinPitch;
            double D1 = d1 - fih;
            // Same fin geometry as CarnavosMicroFin1980DP: perimeter ratio C, spiral-corrected
            // Cspiral, factor B2, and dh1, which reduces to d1/Cspiral.
            double Von = 2 * fih * N * (1 - Math.Sin(delta / 2));
            double C = (Von / (Math.PI * D1 * Math.Cos(delta / 2)) + 1);
            double Cspiral = C / Math.Cos(gamma);
            double B2 = Math.Pow(Cspiral, 0.5) * Math.Pow(1 / Math.Cos(gamma), 0.75);
            double dh1 = 4 * A1 / (d1 * Math.PI * Cspiral);
            double Re1 = beta * (1 - x) * dh1 / ld_Viscosity;
            double Re2 = beta * x * dh1 / vap_viscosity;
            // The Fanning factor uses Re2, the vapor-only Reynolds number x·G·dh1/μv.
            double B1dash = 0.0460 / Math.Pow(Re2, 0.2) / B2;
            // deltaPdash holds the segment length, the final multiplier.
            deltaPdash = inputs.SegmentLength;
            // phi is the Martinelli parameter ((1−x)/x)^0.9·(ρv/ρl)^0.5·(μl/μv)^0.1; at x = 0.5
            // the first factor is 1.
            double phi = Math.Pow((1 - x) / x, 0.9) * Math.Pow(vap_density / ld_density, 0.5) *
                Math.Pow(ld_Viscosity / vap_viscosity, 0.1);
            // ρv·(ρl/ρv) is ρl, so Fr = G/√(g·d1·ρl).
            double Fr = beta / Math.Sqrt(gravity * d1 * vap_density * (ld_density / vap_density));
            // mtdash is the vapor multiplier Φv, squared below; Fr = 1 and phi = 0.25 give 1 +
            // 1.2·0.5 = 1.6, whose square is 2.56.
            mtdash = 1 + 1.2 * Math.Pow(Fr, 0.05) * Math.Pow(phi, 0.5);
            // B is the vapor-only gradient 4f·(xG)²/(2ρv·d1), written as 2f·G²x²/(d1·ρv); the drop
            // is Φv²·B·L.
            double B = 2 * B1dash * beta * beta * x * x / d1 / vap_density;
            double deltaP = mtdash * mtdash * B * deltaPdash;
            
            return deltaP;
        }
        [HXCorrelationEnum(typeof(TFRTPDPCorrelations), (int)TFRTPDPCorrelations.KoyamaMicroFinCO2Cond2008DP)]
        public static double KoyamaMicroFin2008CO2DP(RefrigerantHTCDPInputs inputs)
        {
            double x = inputs.Quality;
            double ld_density;
            ld_density = inputs.LiquidDensity;
            double vap_density;
            vap_density = inputs.VaporDensity;
            double ld_Viscosity;
            ld_Viscosity = inputs.LiquidViscosity;
            double vap_viscosity;
            vap_viscosity = inputs.VaporViscosity;
            double gravity = 9.81;
            double d1 = inputs.TubeID - inputs.MicrofinHeight;
            double A = inputs.TubePortCrossSectionArea;
            double deltaPdash, mtdash, mtddash, beta;
            double A1 = (Math.PI * d1 * d1) / 4;
            beta = inputs.MassFlowRate / A1;
            double fih = inputs.MicrofinHeight;
            double delta = inputs.MicrofinApexAngle;
            double gamma = inputs.MicrofinSpiralAngle;
            int N = inputs.MicrofinCount;
            double P = inputs.MicrofinPitch;
            double D1 = d1 - fih;
            double Von = 2 * fih * N * (1 - Math.Sin(delta / 2));
            double C = (Von / (Math.PI * D1 * Math.Cos(delta / 2)) + 1);
            double Cspiral = C / Math.Cos(gamma);
            double B2 = Math.Pow(Cspiral, 0.5) * Math.Pow(1 / Math.Cos(gamma), 0.75);
            double dh1 = 4 * A1 / (d1 * Math.PI * Cspiral);
            double Re1 = beta * (1 - x) * dh1 / ld_Viscosity;
            double Re2 = beta * x * dh1 / vap_viscosity;
            // Two Fanning factors: B1dash from the liquid-only Re1 = (1−x)G·dh1/μl, and B1ddash
            // from the vapor-only Re2.
            double B1dash = 0.0460 / Math.Pow(Re1, 0.2) / B2;
            double B1ddash = 0.0460 / Math.Pow(Re2, 0.2) / B2;
            deltaPdash = inputs.SegmentLength;
            // B and Bdash are gradients 4f·G²/(2·d1·ρ) for the total mass flux flowing as all
            // liquid and as all vapor.
            double B = 4 * B1dash * beta * beta / (2 * d1 * ld_density);
            double Bdash = 4 * B1ddash * beta * beta / (2 * d1 * vap_density);
            double phi = Math.Pow((1 - x) / x, 0.9) * Math.Pow(vap_density / ld_density, 0.5) *
                Math.Pow(ld_Viscosity / vap_viscosity, 0.1);
            double Fr = beta / Math.Sqrt(gravity * d1 * vap_density * (ld_density / vap_density));
            // mtdash multiplies the liquid term and falls as phi rises (exponent -0.88). mtddash
            // multiplies the vapor term and rises with phi (0.55). Fr enters only as Fr^0.01.
            mtdash = 1 + 1.8 * Math.Pow(Fr, 0.01) * Math.Pow(phi, -0.88);
            mtddash = 1 + 1.7 * Math.Pow(Fr, 0.01) * Math.Pow(phi, 0.55);
            // Each phase term is weighted by its fraction cubed, (1−x)³ and x³; at x = 0.5 both
            // weights are 0.125.
            double deltaP = deltaPdash * ((1 - x) * Math.Pow(mtdash, 2) * B * Math.Pow((1 - x), 2) + 
                x * Math.Pow(mtddash, 2) * Bdash * Math.Pow(x, 2));
            return deltaP;
        }
        public static double SchlagerBerglesMicrofinTFRTPDP(RefrigerantHTCDPInputs inputs)
        {
            
            double smooth;
            // 1.9 times JungRadermacherDP, so it shares that method's zero return for zero length.
            smooth = 1.9 * JungRadermacherDP(inputs);
            return smooth;  
        }
        /// <summary>
        /// Mishima and Hibiki two-phase pressure drop, a Lockhart-Martinelli
        /// form with a diameter dependent C parameter.
        /// </summary>
        /// <param name="inputs">
        /// Class object containing parameters for calculating pressure drop.
        /// </param>
        /// <returns>
        /// Pressure drop
        /// </returns>
        public static double MishimaHibikiDP(RefrigerantHTCDPInputs inputs)
        {
            double diam, vol, fG, zee;
            double segmentLength = inputs.SegmentLength;
            diam = inputs.TubePortHydraulicDiameter;
            double vFlow = inputs.MassFlowRate;
            double x = inputs.Quality;
            double vden = inputs.VaporDensity;
            double lden = inputs.LiquidDensity;
            double lvisc = inputs.LiquidViscosity;
            double vvisc = inputs.VaporViscosity;
            double Area = inputs.TubePortCrossSectionArea;
            double vVel, Result;
            double Relo, Revap;
            double Phitt;
            double A, phi2;

            // vVel is the mass flux G = ṁ/A, not a velocity; (1−x)·G·D/μl is the liquid-only
            // Reynolds number used for the friction factor.
            vVel = vFlow / Area;

            // Darcy factor is 64/Re below 2300 and 0.315·Re^-0.25 above; Re = 1000 gives 0.064.
            if ((vVel * (1 - x) * diam / lvisc) < 2300)
            {
                fG = 64 / (vVel * (1 - x) * diam / lvisc);
            }
            else
            {
                fG = 0.315 / Math.Pow((vVel * (1 - x) * diam / lvisc), 0.25);
            }

            Relo = (vVel * (1 - x) * diam / lvisc);
            Revap = (vVel * x * diam / vvisc);
            // Chisholm C from the diameter in millimetres (metres × 1000). D = 0.005 m gives 21·(1
            // − e^-1.595) ≈ 16.7, and C approaches 21 for large tubes.
            A = 21 * (1 - Math.Exp(-0.319 * diam * 1000));
            Phitt = Math.Pow(((1 - x) / x), 0.875) * (Math.Pow((vden / lden), 0.5)) * Math.Pow((lvisc / vvisc), 0.125);
            // zee is the liquid-only drop over the segment: f·(L/D)·(G(1−x))²/(2ρl).
            zee = fG * segmentLength / diam * 0.5 * Math.Pow(vVel * (1 - x), 2) / lden;
            // Chisholm multiplier 1 + C/X + 1/X²; X = 1 and C = 16.7 give 18.7.
            phi2 = 1 + (A / Phitt) + (1 / Math.Pow(Phitt, 2));

            Result = phi2 * zee;

            return Result;
        }

        public static double Homogeneous(RefrigerantHTCDPInputs inputs)
        {
            if (inputs.SegmentLength == 0.0) return 0.0;

            double density;
            double hydrDiam;
            double hydrauDiam;
            double deltaP;
            double hMixDens;
            double hMixVisc;
            double massFlux;
            double massFlow;
            double massGuess;
            double InnerDiam;
            double quality;
            double Area;
            double ReM;
            double fanning;
            double velocity;
            double residual;
            double lastResid;
            double len = inputs.SegmentLength;
            double viscosity;
            InnerDiam = inputs.TubeID;
            massFlow = inputs.MassFlowRate;
            quality = inputs.Quality;
            double vden = inputs.VaporDensity;
            double lden = inputs.LiquidDensity;
            double lvisc = inputs.LiquidViscosity;
            double vvisc = inputs.VaporViscosity;
            double Area2 = inputs.TubePortCrossSectionArea;
            hydrDiam = inputs.TubePortHydraulicDiameter;
            // Mixture density and viscosity both use quality-weighted harmonic means. x = 0.1 with
            // ρv = 30 and ρl = 1200 gives ρ = 1/(0.00333 + 0.00075) ≈ 245.
            hMixDens = 1.0/((quality / vden) + ((1.0 - quality) / lden));
            hMixVisc = 1.0/((quality / vvisc) + ((1.0 - quality) / lvisc));
            viscosity = hMixVisc;
            // From here the steps match Blasiustype with the mixture properties. |G| keeps Re and
            // velocity non-negative, and the same 2300 split selects 64/Re or 0.315·Re^-0.25 as
            // the Darcy factor.
            massFlux = Math.Abs(massFlow) / Area2;
            ReM = massFlux * hydrDiam / viscosity;
            density = hMixDens;
            velocity = massFlux / density;
            if (ReM < 2300.0)
            {
                deltaP = 32.0 * len * density * Math.Pow(velocity, 2) /
                    (hydrDiam * ReM);
            }
            else
            {
                deltaP = 0.315 * len * density * Math.Pow(velocity,
                     2)
                    / (2.0 * hydrDiam * Math.Pow(ReM, 0.25));
            }

            return deltaP;
        }
        /// <summary>
        /// Lockhart Martinelli 2 Phase Pressure Drop Equation
        /// </summary>
        /// <param name="inputs">Object containing parameters for calculating pressure drop</param>
        /// <returns>
        /// Pressure drop
        /// </returns>
        public static double LockhartMartinelli(RefrigerantHTCDPInputs inputs)
        {
            if (inputs.SegmentLength == 0.0) return 0.0;

            double massFlow, diam, vol, fG, zee;
            double segmentLength = inputs.SegmentLength;
            massFlow = inputs.MassFlowRate;
            diam = inputs.TubePortHydraulicDiameter;
            double x = inputs.Quality;
            double vden = inputs.VaporDensity;
            double lden = inputs.LiquidDensity;
            double lvisc = inputs.LiquidViscosity;
            double vvisc = inputs.VaporViscosity;
            double Area = inputs.TubePortCrossSectionArea;
            double C;
            double vVel, Result;
            double Relo, Revap;
            double Phitt;
            // vVel is the mass flux G; Relo and Revap are the liquid-only and vapor-only Reynolds
            // numbers from (1−x)G and xG.
            vVel = massFlow / Area;
            Relo = (vVel * (1 - x) * diam / lvisc);
            Revap = (vVel * x * diam / vvisc);
            // The four tests cover every pair of real Re values, so C is reassigned; only a NaN Re
            // leaves the starting 20.
            C = 20.0;

            if (Relo > 2000 && Revap > 2000)
            {
                C = 20.0; // turbulent-turbulent
            }
            else if (Relo <= 2000 && Revap > 2000)
            {
                C = 12.0; // laminar-turbulent
            }
            else if (Relo > 2000 && Revap <= 2000)
            {
                C = 10.0; // turbulent-laminar
            }
            else if (Relo <= 2000 && Revap <= 2000)
            {
                C = 5.0; // laminar-laminar
            }

            Phitt = Math.Pow(((1 - x) / x), 0.875) * (Math.Pow((vden / lden), 0.5)) * Math.Pow((lvisc / vvisc), 0.125);
            // The friction factor splits at 2300 while C splits at 2000, so Relo = 2100 takes a
            // turbulent-liquid C but the laminar 64/Re.
            if (Relo < 2300)
            {
                fG = 64 / Relo;
            }
            else
            {
                fG = 0.315 / Math.Pow(Relo, 0.25);
            }
            // Liquid-only drop over L, scaled below by 1 + C/X + 1/X²; turbulent-turbulent at X =
            // 1 gives 22.
            zee = fG * segmentLength / diam * 0.5 * Math.Pow(vVel * (1 - x), 2) / lden;

            double phi2 = 1 + (C / Phitt) + (1 / Math.Pow(Phitt, 2));
            Result = phi2 * zee;

            return Result;
        }
        /// <summary>
        /// Friedel 2 Phase Pressure Drop Equation
        /// </summary>
        /// <param name="inputs">Object containing parameters for calculating pressure drop</param>
        /// <returns>
        /// Pressure drop
        /// </returns>
        public static double Friedel(RefrigerantHTCDPInputs inputs)
        {
            if (inputs.SegmentLength == 0.0) return 0.0;

            double massFlow, diam, vol;
            double segmentLength = inputs.SegmentLength;
            double vden, lden;
            double x, lvisc, vvisc;
            double vVel, Area;
            double Relo, Revap;
            double Result;
            double Dhyd, surfTens;
            double rhoHom, Area2;
            double fG, fGC, fGD;
            double twophiLoSq, Fr, We, E;

            diam = inputs.TubeID;
            massFlow = inputs.MassFlowRate;
            x = inputs.Quality;
            vden = inputs.VaporDensity;
            lden = inputs.LiquidDensity;
            lvisc = inputs.LiquidViscosity;
            vvisc = inputs.VaporViscosity;
            surfTens = inputs.SurfaceTension;
            Area2 = inputs.TubePortCrossSectionArea;
            Dhyd = inputs.TubePortHydraulicDiameter;

            // vVel is the mass flux G. Relo and Revap treat the total flow as all liquid and as
            // all vapor, and fGC and fGD are their Darcy factors.
            vVel = massFlow / Area2;
            Relo = (vVel * Dhyd / lvisc);
            Revap = (vVel * Dhyd / vvisc);

            if (Relo < 2300)
            {
                fGC = 64 / Relo;
            }
            else
            {
                fGC = 0.315 / Math.Pow(Relo, 0.25);
            }


            if (Revap < 2300)
            {
                fGD = 64 / Revap;
            }
            else
            {
                fGD = 0.315 / Math.Pow(Revap, 0.25);
            }


            // fG is the liquid-only drop over L; its L/D uses TubeID, while the Reynolds numbers
            // use the hydraulic diameter.
            fG = fGC * segmentLength / diam * 0.5 * Math.Pow(vVel, 2) / lden;

            // Homogeneous density, used only in the Froude and Weber numbers.
            rhoHom = 1 / (x / vden + (1 - x) / lden);

            // At x = 0 this is 1 and E is 0, so the result is the liquid-only drop. At x = 1, E is
            // again 0 and the product with fG reduces to fGD·(L/D)·G²/(2ρv), the vapor-only drop.
            twophiLoSq = Math.Pow(1 - x, 2) + x * x * lden / vden * fGD / fGC;

            E = Math.Pow(x, 0.78) * Math.Pow(1 - x, 0.24) * Math.Pow(lden / vden, 0.91) * Math.Pow(vvisc / lvisc, 0.19) *
                Math.Pow(1 - vvisc / lvisc, 0.7);

            // Fr = G²/(g·D·ρh²) and We = G²·D/(ρh·σ), both in mass-flux form.
            Fr = vVel * vVel / (9.81 * Dhyd * rhoHom * rhoHom);
            We = vVel * vVel * Dhyd / (rhoHom * surfTens);

            double phi2 =
                twophiLoSq + 3.24 * E / (Math.Pow(Fr, 0.045) * Math.Pow(We, 0.035));

            Result = phi2 * fG;

            return Result;
        }
        /// <summary>
        /// Cheng and Thome 2008
        /// Flow pattern based pressure drop for CO2 in horizontal flow boiling.
        /// </summary>
        /// <param name="inputs">Object containing parameters for calculating pressure drop</param>
        /// <returns>
        /// Pressure drop
        /// </returns>
        public static double ChengThomeTPCO2EvapFlowPatternMap2008DP(RefrigerantHTCDPInputs inputs)
        {
            // A new flow-pattern-map object is built on each call and does all the work through
            // GetRTPDP.
            ChengThomeTPCO2FlowPatternMap2008 ctTPcalc = new ChengThomeTPCO2FlowPatternMap2008();
            return ctTPcalc.GetRTPDP(inputs);

        }


        /// <summary>
        /// Jung and Radermacher (1989), cited  in Quintero (2002)
        /// </summary>
        /// <param name="inputs">
        /// Class object containing parameters for calculating pressure drop.
        /// </param>
        /// <returns>
        /// Pressure drop
        /// </returns>
        public static double JungRadermacherDP(RefrigerantHTCDPInputs inputs)
        {
            if (inputs.SegmentLength == 0.0) return 0.0;

            double massFlow, diam, vol;
            double vden, lden;
            double x, lvisc, vvisc;
            double Rev, phi, A, fo2p, deltaPL;
            double num, den;
            double segmentLength = inputs.SegmentLength;
            massFlow = inputs.MassFlowRate;
            diam = inputs.TubeID;
            x = inputs.Quality;
            vden = inputs.VaporDensity;
            lden = inputs.LiquidDensity;
            lvisc = inputs.LiquidViscosity;
            vvisc = inputs.VaporViscosity;
            double Area = inputs.TubePortCrossSectionArea;
            double vVel;
            double Dpt;
            double Revap;
            double Phitt;
            double Area2 = inputs.TubePortCrossSectionArea;
            double diam2 = inputs.TubePortHydraulicDiameter;
            // vVel is the mass flux G; Rev is the Reynolds number of the total flow as liquid,
            // G·Dh/μl.
            vVel = massFlow / Area2;
            Rev = (vVel * diam2 / lvisc);


            // phi is the Martinelli parameter, and A = 12.82·phi^-1.47·(1−x)^1.8 is the two-phase
            // multiplier on the liquid-only drop.
            phi = Math.Pow((1 - x) / x, 0.9) * Math.Sqrt(vden / lden) * Math.Pow(lvisc / vvisc, 0.1);
            A = 12.82 * Math.Pow(phi, -1.47) * Math.Pow((1 - x), 1.8);
            fo2p = 0.046 * (Math.Pow(Rev, -0.2));

            // A·2f·G²·L/(Dh·ρl) equals A times 4f·(L/Dh)·G²/(2ρl).
            double deltaP = A * 2 * fo2p * Math.Pow(vVel, 2) * segmentLength / (diam2 * lden);

            return deltaP;
        }
        /// <summary>
        /// Mueller-Steinhagen and Heck (1986), cited  in Quintero (2002)
        /// </summary>
        /// <param name="inputs">
        /// Class object containing parameters for calculating pressure drop.
        /// </param>
        /// <returns>
        /// Pressure drop
        /// </returns>
        public static double MullerSteinhagenHeckDP(RefrigerantHTCDPInputs inputs)
        {
            double A1 = 0;
            double A = 0;
            double deltaP;
            double microfinHeight = 0;
            double massFlux = 0;
            double tubeLength = 0;
            double x = 0;
            double lq_density = 0;
            double vp_density = 0;
            double lq_Viscosity = 0;
            double vp_viscosity = 0;

            double Re_exit_a;
            double Re_exit_b;
            double Fanning_a;
            double Fanning_b;
            double dPdz_a;
            double dPdz_b;
            double turbulent_dPdz;
            double tpDeltaP;

            if (inputs.SegmentLength == 0.0) return 0.0;

            // A1 holds the hydraulic diameter; microfinHeight, and then A, hold the port area.
            A1 = inputs.TubePortHydraulicDiameter;
            microfinHeight = inputs.TubePortCrossSectionArea;
            massFlux = inputs.MassFlowRate;
            tubeLength = inputs.SegmentLength;
            x = inputs.Quality;
            lq_density = inputs.LiquidDensity;
            vp_density = inputs.VaporDensity;
            lq_Viscosity = inputs.LiquidViscosity;
            vp_viscosity = inputs.VaporViscosity;
            A = microfinHeight;

            // tubeDiameter holds the mass flux G, and velocity holds G·Dh. Dividing by each
            // viscosity gives the all-liquid and all-vapor Reynolds numbers.
            double tubeDiameter = massFlux / A;
            double velocity = tubeDiameter * A1;
            Re_exit_a = velocity / lq_Viscosity;
            Re_exit_b = velocity / vp_viscosity;

            // Blasius Fanning factors; dPdz_a and dPdz_b become the liquid-only and vapor-only
            // gradients 2f·G²/(Dh·ρ) once divided by density.
            Fanning_a = 0.079 / Math.Pow(Re_exit_a, 0.25);
            Fanning_b = 0.079 / Math.Pow(Re_exit_b, 0.25);
            dPdz_a = Fanning_a * 2 * Math.Pow(tubeDiameter, 2) / A1;
            dPdz_b = Fanning_b * 2 * Math.Pow(tubeDiameter, 2) / A1;
            turbulent_dPdz = dPdz_a / lq_density;

            // Λ = A + 2(B − A)x, then Λ·(1−x)^(1/3) + B·x³, times length. x = 0 gives A, and x = 1
            // gives B because the first term vanishes and x³ is 1.
            tpDeltaP = (dPdz_a / lq_density) + 2 * (dPdz_b / vp_density - dPdz_a / lq_density) * x;
            double result = tpDeltaP * Math.Pow(1 - x, 1.0 / 3.0) +
                dPdz_b / vp_density * Math.Pow(x, 3);

            return result * tubeLength;
        }

        /// <summary>
        /// Thome, 2005
        /// Flow pattern based pressure drop for refrigerants in horizontal flow boiling.
        /// </summary>
        /// <param name="inputs">
        /// Class object containing parameters for calculating pressure drop.
        /// </param>
        /// <returns>
        /// Pressure drop
        /// </returns>
        public static double ThomeTPEvapFlowPatternMap2005DP(RefrigerantHTCDPInputs inputs)
        {
            // Like the Cheng-Thome method, this delegates to a fresh flow-pattern-map object.
            ThomeTPFlowPatternMap2005 htcTPcalc = new ThomeTPFlowPatternMap2005();
            return htcTPcalc.GetRTPDP(inputs);

        }

        /// <summary>
        /// Gronnerud's Method
        /// </summary>
        /// <param name="inputs">
        /// Class object containing parameters for calculating pressure drop.
        /// </param>
        /// <returns>
        /// Pressure drop
        /// </returns>
        /// <remarks>
        /// From Ph.D. thesis "FORCED FLOW VAPORISATION OF R-134a IN
        /// HELICALLY COILED AND STRAIGHT SMOOTH TUBES", NTNU, Norway, 2002.
        /// See Section 7.2.3.
        /// </remarks>
        public static double GronnerudDP(RefrigerantHTCDPInputs inputs)
        {
            double Diam = 0;
            double massFlow = 0;
            double l_len = 0;
            double d_visc = 0;
            double d_disp = 0;
            double l_disp = 0;
            double fD = 0;
            double dP = 0;
            double x = 0;
            double Re = 0;
            double Fr, change;
            double A, phi2;
            double g = 9.8106;
            double a, deltax, E, F;
            double Area = 0;

            if (inputs.SegmentLength == 0.0) return 0.0;

            Diam = inputs.TubeID;
            massFlow = inputs.MassFlowRate;
            l_len = inputs.SegmentLength;
            l_disp = inputs.LiquidDensity;
            d_disp = inputs.VaporDensity;
            // d_visc holds the liquid viscosity; l_disp and d_disp hold the liquid and vapor
            // densities.
            d_visc = inputs.LiquidViscosity;
            double g_visc = inputs.VaporViscosity; ;
            x = inputs.Quality;
            Area = inputs.TubePortCrossSectionArea;
            // velocity is the mass flux G; Fr = G²/(g·D·ρl²) is the liquid-only Froude number.
            double velocity = massFlow / Area;
            Fr = (velocity * velocity / (g * Diam * l_disp * l_disp));
            // Below Fr = 1 the Froude correction is Fr^0.3 + 0.0055·(ln 1/Fr)²; at Fr = 1 and
            // above it is 1.
            if (Fr < 1)
            {
                change = Math.Pow(Fr, 0.3) + 5.5e-3 * Math.Pow(Math.Log(1 / Fr), 2.0);
            }
            else change = 1;
            // paramP is the multiplier 1 + paramA·((ρl/ρv)/(μl/μv)^0.25 − 1). x = 0 gives paramA =
            // 0 and paramP = 1, the liquid-only drop. With change = 1 and x = 1, paramA = 1 and
            // paramP = (ρl/ρv)/(μl/μv)^0.25.
            double paramA = change * (x + 4 * (Math.Pow(x, 1.8) - Math.Pow(x, 10.0) * Math.Sqrt(change)));
            double paramP = 1 + paramA * (l_disp / d_disp / Math.Pow(d_visc / g_visc, 0.25) - 1);
            Re = velocity * Diam / d_visc;
            // Blasius Fanning factor on the all-liquid Reynolds number G·D/μl.
            fD = 0.079 / Math.Pow(Re, 0.25);
            // Liquid-only drop with 4*fD as a Darcy factor and G^2/(2 rhoL) as dynamic
            // pressure, with the total G treated as liquid, as in Re.
            double grad = 4 * fD * l_len / Diam * velocity * velocity * (0.5 / l_disp);
            double deltaP = grad * paramP;

            return (deltaP);
        }
    }
}
