/*
 * Computes single-phase refrigerant pressure drop along one tube-port segment with four static
 * correlations. Each reads length, hydraulic diameter, port area, mass flow and fluid properties
 * from a RefrigerantHTCDPInputs. Each forms the mass flux MassFlowRate/area, a Reynolds number
 * from its absolute value and a velocity G/ρ, then returns a Darcy-type factor times (L/D)·ρv²/2.
 * They differ in how that factor is chosen, and SwameeJain reads the liquid density and viscosity,
 * while the others read Density and Viscosity.
 */
using System;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// Class for MCRLDP Correlations code
    /// </summary>
    public class MCRLDPCorrelationsCode
    {
        /// <summary>
        /// Constructor for MCRLDPCorrelationsCode
        /// </summary>
        public MCRLDPCorrelationsCode()
        { }

        /// <summary>
        /// BlasiusTypeMCRLDP
        /// </summary>
        /// <param name="inputs"></param>
        /// <returns></returns>
        public static double BlasiusTypeMCRLDP(RefrigerantHTCDPInputs inputs)
        {
            // A zero length returns 0 before any division, so a zero diameter or viscosity is not
            // reached on this path.
            if (inputs.SegmentLength == 0)
                return 0.0;

            double DP = 0.0;
            double Re, v;

            double L = inputs.SegmentLength;
            double De = inputs.TubePortHydraulicDiameter;
            double mew = inputs.Viscosity;
            double MassFlow = inputs.MassFlowRate;
            double rho = inputs.Density;
            double Area = inputs.TubePortCrossSectionArea;

            // v is the mass flux, not a velocity. Math.Abs keeps Re positive for reverse flow, and
            // VelVapor is squared, so its sign drops out.
            v = MassFlow / Area;
            Re = Math.Abs(v) * De / mew;

            double VelVapor = MassFlow / (Area * rho);

            if (Re < 2300)
            {
                // This equals the laminar factor 64/Re times (L/De)·ρv²/2.
                DP = 32.0 * L * rho * Math.Pow(VelVapor, 2.0) / (De * Re);
            }
            else
            {
                DP = .315 * L * rho * Math.Pow(VelVapor, 2.0) / (2.0 * De * Math.Pow(Re, 0.25));
            }

            return DP;
        }

        /// <summary>
        /// SwameeJainSinglePhaseMCRLDP
        /// </summary>
        /// <param name="inputs"></param>
        /// <returns></returns>
        public static double SwameeJainSinglePhaseMCRLDP(RefrigerantHTCDPInputs inputs)
        {
            double dp_MC = 0;

            double Mr = inputs.MassFlowRate;
            double mu_L = inputs.LiquidViscosity;
            double rho_L = inputs.LiquidDensity;
            double ID = inputs.TubePortHydraulicDiameter;
            double At = inputs.TubePortCrossSectionArea;


            double v_L = Mr / (rho_L * At);
            double Re_L = Math.Abs(Mr) / At * ID / mu_L;

            double epsR = inputs.TubeRoughness;

            // f_l is the squared log term, so 0.25/f_l is the Darcy factor. For a smooth tube at
            // Re = 10000: 5.74/3981 = 0.00144, log10 gives −2.84, the square is 8.07, and the
            // factor is 0.031.
            double f_l = Math.Pow(Math.Log10(epsR / (3.7 * ID) + 5.74 / Math.Pow(Re_L, 0.9)), 2);
            double gama = 0.25 / f_l;

            dp_MC = gama * (0.5 * rho_L * Math.Pow(v_L, 2) * inputs.SegmentLength) / ID;
            return dp_MC;
        }

        /// <summary>
        /// ChurchillMCRLDP correlation
        /// </summary>
        /// <param name="inputs"></param>
        /// <returns></returns>
        public static double ChurchillMCRLDP(RefrigerantHTCDPInputs inputs)
        {
            double xp_MC = 0;
            double L = inputs.SegmentLength;
            double epsR = inputs.TubeRoughness;
            double De = inputs.TubePortHydraulicDiameter;
            double Area = inputs.TubePortCrossSectionArea;
            double mewL = inputs.Viscosity;
            double MassFlow = inputs.MassFlowRate;
            double rho = inputs.Density;

            double Re = Math.Abs(MassFlow) / Area * De / mewL;

            double Vel = MassFlow / (rho * Area);

            double A = Math.Pow(-2.457 * Math.Log(Math.Pow(7.0 / Re, 0.9) + 0.27 * epsR / De), 16);
            double B = Math.Pow(37530.0 / Re, 16.0);
            // One expression covers laminar through turbulent flow: at small Re the (8/Re)^12 term
            // dominates, and f tends to 64/Re. Zero flow makes f infinite, and multiplying by a
            // zero velocity then yields NaN.
            double f = 8.0 * Math.Pow(Math.Pow(8.0 / Re, 12) + Math.Pow(A + B, -1.5), 1.0 / 12.0);
            xp_MC = f * L * rho * Math.Pow(Vel, 2) / (2.0 * De);
            return xp_MC;
        }

        /// <summary>
        /// BhattiShah correlation
        /// </summary>
        /// <param name="inputs"></param>
        /// <returns></returns>
        public static double BhattiShahMCSinglePhaseLiquidDP(RefrigerantHTCDPInputs inputs)
        {
            double x, xp_MC, v, Re, C, n, FActor;

            double De = inputs.TubePortHydraulicDiameter;
            double mewL = inputs.Viscosity;
            double MassFlow = inputs.MassFlowRate;
            double L = inputs.SegmentLength;
            double rho = inputs.Density;

            double Area = inputs.TubePortCrossSectionArea;
            v = MassFlow / (rho * Area);


            Re = Math.Abs(MassFlow) / Area * De / mewL;

            // The factor built from these constants is Fanning-type and is made Darcy by the 4
            // below. Re = 10000 gives 0.00128 + 0.1143·10000^−0.311 ≈ 0.0078, and Re = 3000 gives
            // 0.0054 + 2.3e−8·3000^1.5 ≈ 0.0092.
            if (Re <= 4000.00)
            {
                C = 0.0054;
                n = 2.3e-8;
                FActor = 1.50;
            }
            else
            {
                C = 0.00128;
                n = 0.1143;
                FActor = -0.311003296634940;
            }


            // An out-of-range Re is only traced; the result is still computed with the constants
            // already chosen.
            if (Re <= 2.1e+03 || Re > 1.0e+07)
            {
                System.Diagnostics.Trace.WriteLine("BhattiShahMCSinglePhaseLiquidDP Correlation: Re is outside applicable range.");
            }

            x = C + n * Math.Pow(Re, FActor);
            xp_MC = 4.0 * x * L * rho * Math.Pow(v, 2) / (2.0 * De);

            return xp_MC;
        }
    }
}
