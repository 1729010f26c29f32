/*
 * Computes single-phase frictional pressure drop over one tube segment; each public static method
 * reads a RefrigerantHTCDPInputs and returns the drop over its SegmentLength. Most share one
 * route: mass flux from flow rate and port area, a Reynolds number from hydraulic diameter and
 * viscosity, and a friction factor picked by that number. The drop is then friction times length
 * over diameter times dynamic pressure. HXCorrelationEnum attributes tie every method to a
 * TFRLDPCorrelations entry, and three also to a TFRVDPCorrelations entry. The private constructor
 * leaves only static use.
 */
using System;
using System.Diagnostics;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
    public class RLDPCorrelations
    {
        private RLDPCorrelations()
        {
        }
        
        #region TF 2-Phase Correlations
        /// <summary>
        /// Calculates the pressure drop for microfin tubes as 1.9 times the
        /// Churchill smooth tube pressure drop.
        /// </summary>
        /// <param name="inputs">
        /// Object containing parameters for calculating pressure drop.
        /// </param>
        /// <returns>
        /// Pressure drop
        /// </returns>
        [HXCorrelationEnum(typeof(TFRLDPCorrelations), (int)TFRLDPCorrelations.SchalgerBerglesMicrofinTFRLDP)]
		[HXCorrelationEnum(typeof(TFRVDPCorrelations), (int)TFRVDPCorrelations.SchalgerBerglesMicrofinTFRVDP)]
        public static double SchlagerBerglesMicrofinTFRLDP(RefrigerantHTCDPInputs inputs)
		{
			double smooth;
			// Churchill's drop scaled by 1.9, so zero length still returns 0 and reverse flow
			// gives the same positive value; 100 Pa smooth becomes 190 Pa.
			smooth = 1.9 * Churchill(inputs);
			return smooth;
		}
        /// <summary>
        /// Calculates the liquid and vapor pressure drop for
        /// single phase flow in smooth tubes.
        /// </summary>
        /// <returns>
        /// Pressure drop of flow through tube.
        /// </returns>
        [HXCorrelationEnum(typeof(TFRLDPCorrelations), (int)TFRLDPCorrelations.BlasiusTypeRLDP)]
		[HXCorrelationEnum(typeof(TFRVDPCorrelations), (int)TFRVDPCorrelations.BlasiusTypeRVDP)]
        public static double Blasiustype(RefrigerantHTCDPInputs inputs)
		{
			// Returning before any property is read keeps a zero-length segment at 0 whatever the
			// other inputs hold.
			if (inputs.SegmentLength == 0.0) return 0.0;
			
			double Area;
			double density;
			double deltaP;
			double hydrDiam;
			double Re;
			double viscosity;
			double massFlux;
			double velocity;
			double massFlow;
			double InnerDiam;

			Area = inputs.TubePortCrossSectionArea;
			hydrDiam = inputs.TubePortHydraulicDiameter;
			
			InnerDiam = inputs.TubeID;
			viscosity = inputs.Viscosity;
			massFlow = inputs.MassFlowRate;
			density = inputs.Density;
			
			massFlux = Math.Abs(massFlow) / Area;
			// Abs keeps G, Re and velocity non-negative for either flow direction. Example: 0.01
			// kg/s through 1e-4 m² gives G = 100 kg/m²s; with Dh = 0.01 m and μ = 1e-3 Pa·s, Re =
			// 1000, which takes the laminar branch.
			Re = massFlux * hydrDiam / viscosity;
            velocity = Math.Abs(massFlow) / (Area * density);

            // Laminar: 32·L·ρv²/(Dh·Re) is the Darcy factor 64/Re times (L/Dh)·ρv²/2, which is
            // 0.064 at Re 1000. Turbulent: the factor is 0.315·Re^-0.25. At Re 2300 the factor
            // steps from about 0.028 to about 0.046.
            if (Re < 2300.0)
            {
                deltaP = 32.0 * inputs.SegmentLength * density * Math.Pow(velocity, 2) /
                    (hydrDiam * Re);
            }
            else
            {
                deltaP = 0.315 * inputs.SegmentLength * density * Math.Pow(velocity, 2) /
                    (2.0 * hydrDiam * Math.Pow(Re, 0.25));
            }

			return (deltaP);
		}

        /// <summary>
        /// Swamee-Jain single phase pressure drop
        /// </summary>
        /// <param name="inputs">Object containing parameters for calculating<br/>
        /// single phase pressure drop</param>
        /// <returns>Pressure drop</returns>
        [HXCorrelationEnum(typeof(TFRLDPCorrelations), (int)TFRLDPCorrelations.SwameeJainTFRLDP)]
        public static double SwameeJainSinglePhaseTFRLDP(RefrigerantHTCDPInputs inputs)
        {
            // No zero-length early return here; SegmentLength only multiplies the final product,
            // so zero length gives 0 when the other terms are finite.
            double fanning;
            double massFlow = inputs.MassFlowRate;
            double viscosity = inputs.Viscosity;
            double density = inputs.Density;
            double iDiam = inputs.TubePortHydraulicDiameter;
            double iArea = inputs.TubePortCrossSectionArea;

            // Velocity keeps the sign of the mass flow but is squared below; Re is taken through
            // Abs so Pow(Re, 0.9) stays real for reverse flow.
            double velocity = massFlow / (density * iArea);
            double Re = (Math.Abs(massFlow) / iArea) * iDiam / viscosity;
            double roughness = inputs.TubeRoughness;

            // This is the Swamee-Jain Darcy factor despite the variable name, applied below with
            // (L/D)·ρv²/2. Smooth tube at Re 1e5: 5.74/Re^0.9 ≈ 1.82e-4, log10 ≈ -3.74, factor ≈
            // 0.0179. At zero flow the log term is infinite, so the factor and the drop are 0.
            fanning = 0.25 /
                Math.Pow(Math.Log10(roughness /
                (3.7 * iDiam) + 5.74 / Math.Pow(Re, 0.9)), 2.0);
            double deltaP = fanning * ((0.5 * density *
                Math.Pow(velocity, 2.0) * inputs.SegmentLength) / iDiam);

            return deltaP;
        }
        /// <summary>
        /// Fanning factor alpha + beta·Re^Z, whose constants switch at Re 4000, multiplied by 4 in
        /// the Darcy-form drop.
        /// </summary>
        [HXCorrelationEnum(typeof(TFRLDPCorrelations), (int)TFRLDPCorrelations.BhattiShahTFRLDP)]
        public static double BhattiShahTFSinglePhaseLiquidDP(RefrigerantHTCDPInputs inputs)
        {
            if (inputs.SegmentLength == 0.0) return 0.0;

            double DP;
            double fanning;
            double viscosity;
            double massFlux;
            double velocity;
            double Re;
            double density;
            double diam = inputs.TubePortHydraulicDiameter;
            viscosity = inputs.Viscosity;
            massFlux = inputs.MassFlowRate;
            double len = inputs.SegmentLength;
            density = inputs.Density;
            double Area = inputs.TubePortCrossSectionArea;
            // massFlux holds the mass flow rate; 4ṁ/(μπD) is G·D/μ for a circle of diameter D, so
            // Re ignores the port area that velocity uses.
            Re = 4.0 * Math.Abs(massFlux) /
                (viscosity * Math.PI * diam);
            velocity = massFlux / (density * Area);

            double alpha, beta, Z;
            // Re 3000 gives f = 0.0054 + 2.3e-8·3000^1.5 ≈ 0.0092; Re 10000 gives 0.00128 +
            // 0.1143·10000^-0.311 ≈ 0.0078.
            if (Re <= 4000.0)
            {
                alpha = 0.0054; beta = 2.3e-8; Z = 1.5;
            }
            else
            {
                alpha = 0.00128; beta = 0.1143; Z = -0.31100329663494;
            }
            if (Re <= 2100.0 || Re > 10000000.0)
            {
                // Out-of-range Re only writes a trace line; the drop is still computed and
                // returned.
                Trace.WriteLine("BhattiShahTFSinglePhaseLiquidDP Correlation: Re is outside applicable range.");
            }
            fanning = alpha + beta * Math.Pow(Re, Z);
            DP = 4.0 * fanning * len * density *
                Math.Pow(velocity, 2) / (2.0 * diam);
            return DP;
        }
        /// <summary>
        /// Calculates the pressure drop for herringbone microfin tubes (Goto et al., 2011)
        /// with separate friction factors for laminar, transitional and turbulent flow.
        /// </summary>
        /// <param name="refrigerantInputs">
        /// Parameter inputs to the correlation
        /// </param>
        /// <returns>
        /// Pressure drop
        /// </returns>
        [HXCorrelationEnum(typeof(TFRLDPCorrelations), (int)TFRLDPCorrelations.GotoEtAlHerringbone2001RLDP)]
        public static double GotoEtAlHerringbone2011RLDP(RefrigerantHTCDPInputs refrigerantInputs)
		{
			double velocity = 0;
			double hyrdaulic_diameter = 0;
			double viscosity = 0;
			double density = 0;
			double res = 0;
			double segmentLength = 0;
			double fanningFactor = 0;
            // velocity holds the signed mass flux G = ṁ/A. res is G·Dh/μ, and the drop squares G,
            // so it is positive either way.
            velocity = refrigerantInputs.MassFlowRate / refrigerantInputs.TubePortCrossSectionArea;
            hyrdaulic_diameter = refrigerantInputs.TubePortHydraulicDiameter;
            viscosity = refrigerantInputs.Viscosity;
            density = refrigerantInputs.Density;
            res = Math.Abs(velocity) * hyrdaulic_diameter / viscosity;
			// Both sides give about 0.0111 at res 3900. At 11500 the middle branch gives about
			// 0.0151 and the last a fixed 0.0153. A NaN res matches no branch and leaves the
			// factor at 0.
			if (res < 3900)// laminar flow
			{
				fanningFactor = 0.0217 * Math.Pow(res, -0.08);
			}
			else if (res >= 3900 && res <= 11500)// transitional flow
			{
				fanningFactor = 1.1e-3 * Math.Pow(res, 0.28);
			}
			else if (res > 11500)// turbulent flow
			{
				fanningFactor = 0.0153;
			}
			segmentLength = refrigerantInputs.SegmentLength;
			double deltaP = segmentLength * 2 * fanningFactor * velocity * velocity / (density * hyrdaulic_diameter);
			return deltaP;
		}

        /// <summary>
        /// Churchill single phase pressure drop
        /// </summary>
        [HXCorrelationEnum(typeof(TFRLDPCorrelations), (int)TFRLDPCorrelations.ChurchillRLDP)]
        [HXCorrelationEnum(typeof(TFRVDPCorrelations), (int)TFRVDPCorrelations.ChurchillRVDP)]
        public static double Churchill(RefrigerantHTCDPInputs inputs)
        {
            if (inputs.SegmentLength == 0.0) return 0.0;

            double Area;
            double density;
            double deltaP;
            double hydrDiam;
            double Re;
            double viscosity;
            double massFlux;
            double velocity;
            double massFlow;
            double InnerDiam;
            Area = inputs.TubePortCrossSectionArea;
            hydrDiam = inputs.TubePortHydraulicDiameter;
            double len = inputs.SegmentLength;
            double roughness = inputs.TubeRoughness;
            InnerDiam = inputs.TubeID;
            viscosity = inputs.Viscosity;
            massFlow = inputs.MassFlowRate;
            density = inputs.Density;
            double Area2 = inputs.TubePortCrossSectionArea;
            massFlux = Math.Abs(massFlow) / Area;
            Re = massFlux * hydrDiam / viscosity;
            velocity = massFlow / (Area2 * density);

            // Churchill's all-regime Darcy factor is t3, with t1 and t2 its turbulent and
            // transition parts. The roughness ratio uses TubeID, while Re and the drop use Dh. At
            // low Re the (8/Re)^12 term dominates and t3 tends to 64/Re.
            double denom1 = Math.Pow(7.0 / Re, 0.9) + 0.27 * roughness / InnerDiam;
            double t1 = Math.Pow(-2.457 * Math.Log(denom1), 16);
            double t2 = Math.Pow(37530 / Re, 16.0);
            double t3 = 8.0 * Math.Pow(Math.Pow(8.0 / Re, 12.0) + Math.Pow(t1 + t2, -1.5), 1.0/12);

            deltaP = t3 * len * density * Math.Pow(velocity, 2) / (2.0 * hydrDiam);


            return (deltaP);

        }
        /// <summary>
        /// CarnavosMicroFin1980DP
        /// Carnavos, T.C. 1980. Cooling Air and Refrigerant-22 Evaporation Inside Internally Finned Tubes. Heat Transfer Engineering, Vol. 1 (2), pp. 32-40.
        /// </summary>
        /// <param name="inputs">RefrigerantHTCDPInputs</param>
        /// <returns>Pressure drop</returns>
        [HXCorrelationEnum(typeof(TFRLDPCorrelations), (int)TFRLDPCorrelations.CarnavosMicrofinRLDP)]
        public static double CarnavosMicroFin1980DP(RefrigerantHTCDPInputs inputs)
        {
            double tubeId = inputs.TubeID;
            double microfinHeight = inputs.MicrofinHeight;
            double microfinApexAngle = inputs.MicrofinApexAngle;
            double microfinSpiralAngle = inputs.MicrofinSpiralAngle;
            int microfinCount = inputs.MicrofinCount;
            double microfinPitch = inputs.MicrofinPitch;
            double cp = inputs.SpecificHeat;
            double viscosity = inputs.Viscosity;
            double kt = inputs.ThermalConductivity;
            double len = inputs.SegmentLength;
            double densityR = inputs.Density;

            // d1 is TubeID less one fin height, and D1 is less two. Angles feed Math.Sin and
            // Math.Cos, so they are radians. C is the fin-to-plain perimeter ratio, and Cspiral
            // adds 1/cos γ for the helix.
            double d1 = tubeId - microfinHeight;
            double D1 = d1 - microfinHeight;
            double H = microfinHeight;
            double gamma = microfinSpiralAngle;
            double N = microfinCount;
            double alpha = microfinApexAngle;

            double finPerimeter = 2 * H * N * (1 - Math.Sin(alpha / 2));
            double C = finPerimeter / (Math.PI * D1 * Math.Cos(alpha / 2)) + 1;  // Perimeter ratio
            double Cspiral = C / Math.Cos(gamma);   // with correction for spiral angle
            double A = (d1 * d1) / 4 * Math.PI;
            double Geff = inputs.MassFlowRate / A;
            double vel = Geff / densityR;
            double deltaP, hd1, Re;
            double B2prime = Math.Pow(Cspiral, 0.5) * Math.Pow(1 / Math.Cos(gamma), 0.75);
            // Since A = πd1²/4, hd1 reduces to d1/Cspiral.
            hd1 = 4 * A / (d1 * Math.PI * Cspiral);
            Re = Math.Abs(Geff) * hd1 / viscosity;

            // With no fins (N = 0) and γ = 0, Cspiral and B2prime are 1 and hd1 = d1, so this is
            // the smooth-tube 0.046·Re^-0.2.
            double fanning = 0.0460 / Math.Pow(Re, 0.2) / B2prime;
            deltaP = 4.0 * fanning * len * densityR * Math.Pow(vel, 2) / (2 * hd1);
            return deltaP;
        }
        #endregion
    }
}
