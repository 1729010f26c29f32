/*
 * Computes air-side pressure drop across a louvered-fin, flat-tube coil with five static
 * correlations. Each reads geometry and air properties from an AirHTCDPInputs and returns one
 * pressure difference, and each is tagged with HXCorrelationEnum naming a member of
 * MCADPCorrelations. Most follow one path: the face velocity is scaled by FaceArea over
 * MinimumFreeFlowArea to the velocity in the narrowest passage, a Reynolds number is formed on
 * louver pitch, and an empirical friction factor is evaluated. The drop is then G²·f·(tube area +
 * fin area)/(2·free-flow area·ρ). KaysLondonMCDP and KimBullardLouverMCDP build their own flow
 * areas from tube and fin dimensions instead, and ChangWangLouverMCDP also writes its Reynolds
 * number and friction factor back into the inputs object.
 */
using System;


namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// Class for MCADP Correlations code
    /// </summary>
    public class MCADPCorrelationsCode
    {
        public MCADPCorrelationsCode()
        { }
        /// <summary>
        /// The Reynolds number V uses the peak velocity and the louver pitch, and f adds two power
        /// terms. PressDrop multiplies f by seven geometric factors, and the result is scaled by
        /// total area over free-flow area and by G²/(2ρ). Example: FaceArea 0.1 m², 2 m/s and
        /// free-flow area 0.08 m² give 2.5 m/s; at ρ = 1.2 kg/m³ that is G = 3 kg/m²s, so G²/(2ρ) =
        /// 3.75 Pa before the friction and area factors.
        /// </summary>
        [HXCorrelationEnum(typeof(MCADPCorrelations), (int)MCADPCorrelations.ParkJacobiLouverDP)]
        public static double ParkJacobiLouverFinDP(AirHTCDPInputs airinputs, double[,] inputVAir)
        {
            double a = 0;
            double V = 0;
            double f = 0;
            double PressDrop = 0;
            double Theta = 0;
            double Lp = 0;
            double B = 0;
            double delt = 0;
            double dps = 0;
            double DL = 0;
            double tp = 0;
            double Deltat = 0;

            double N = 3.69;
            double m = -0.256;
            double n = 0.904;
            double o = 0.2;
            double p = 0.733;
            double q = 0.648;
            double r = -0.647;
            double s = 0.799;
            double t = -0.845;
            double u = 0.0013;
            double v = 1.26;

            Theta = airinputs.LouverAngle;
            Lp = airinputs.LouverPitch;
            B = airinputs.FinSpacing + airinputs.FinThickness;
            dps = airinputs.TubeVerticalSpacing - airinputs.TubeHeight;
            // delt is the diagonal of the dps-by-B cell between two tubes and two fins. If it
            // reaches TubeVerticalSpacing, the base 1 − delt/tp becomes zero or negative, and
            // Math.Pow with exponent 0.733 then returns 0 or NaN.
            delt = Math.Sqrt(dps * dps + B * B);
            DL = airinputs.FinThickness;
            tp = airinputs.TubeVerticalSpacing;
            Deltat = airinputs.LouverLength;

            // The fixed value 2 enters only as 2^−0.256 ≈ 0.837, a constant multiplier on the
            // drop.
            a = 2;

            double AirDensity = airinputs.AirDensity;	// air density; kg/m^3
            double Airviscosity = airinputs.AirViscosity;	// air dynamic viscosity; kg/m-s
            double MinimumFlowSpacingArea = airinputs.FinArea + airinputs.TubeArea;	// min flow area between fs+tubes for flow
            double MinimumFreeFlowArea = airinputs.MinimumFreeFlowArea;	//area of fin louver tube grid
            double AirAvgVelocity = airinputs.AirAvgVelocity;		// air average velocity; m/s

            double VaravgVelocity = airinputs.FaceArea  * AirAvgVelocity / MinimumFreeFlowArea;	    // now the actual velocity since it accelerates by the free flow area
            double AirDensity_VelIn = airinputs.FaceArea * airinputs.AirDensity * airinputs.AirAvgVelocity / MinimumFreeFlowArea;

            // V is a Reynolds number, not a velocity: for example 1.2 · 2.5 · 0.001 / 1.8e-5 ≈
            // 167.
            V = AirDensity * VaravgVelocity * Lp / Airviscosity;

            f = Math.Pow(V * B / Lp, t) + u * Math.Pow(V, v * DL / B);

            // Math.Sin works in radians, so LouverAngle is taken as radians here, and the 0.2
            // offset is added in radians as well.
            PressDrop = N * f * Math.Pow(a, m) * Math.Pow((B / Lp), n) * Math.Sin(Theta + o) * Math.Pow((1 - delt / tp), p) * Math.Pow((Deltat / delt), q) * Math.Pow((DL / Lp), r) * Math.Pow(delt / B, s);

            // AirDensity_VelIn is the mass flux at the free-flow area. Because it is squared here,
            // its sign drops out of the result.
            double press_drop = PressDrop * MinimumFlowSpacingArea / MinimumFreeFlowArea * Math.Pow(AirDensity_VelIn, 2) / (2 * AirDensity);

            return press_drop;
            
        }
        
        /// <summary>
        /// The Reynolds number is built on louver pitch from the peak velocity. The friction factor
        /// is a single power-law product of Re, the angle in degrees over 90 and five geometry
        /// ratios, and it then enters the usual G²·f·A/(2·A_free·ρ) form.
        /// </summary>
        [HXCorrelationEnum(typeof(MCADPCorrelations), (int)MCADPCorrelations.DongChenChenZhangZhouLouverDP)]
        public static double DongChenChenZhangZhouLouverMCDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {
            double deltap = inputs.TubeVerticalSpacing - inputs.TubeHeight;
            double Lam = inputs.FinSpacing + inputs.FinThickness;
            // This converts radians to degrees for the theta/90 ratio; for example, 0.4887 rad
            // becomes 28°, giving 0.311 before the 0.444 power.
            double theta = inputs.LouverAngle * 180 / Math.PI;
            double fsf = inputs.FinDepth;
            double l = inputs.LouverLength;
            double Lp = inputs.LouverPitch;
            double delta = inputs.FinThickness;
            double Do = inputs.TubeOD;
            double Di = inputs.TubeID;
            double DT = inputs.TubeHeight;
            double tp = inputs.TubeVerticalSpacing;
            double LT = inputs.TubeLength;
            double N = inputs.Rows;

            double Np = LT / Lam;
            double SigmaFaceArea = inputs.FaceArea;
            double SigmaMinFreeFlowA = inputs.MinimumFreeFlowArea;


            // Despite the name, this is a velocity: the face velocity raised by FaceArea over the
            // free-flow area.
            double SigmOverSigmFreeFlow = SigmaFaceArea * inputs.AirAvgVelocity / SigmaMinFreeFlowA;
            double Re_delta = SigmOverSigmFreeFlow * Lp * inputs.AirDensity / inputs.AirViscosity;
            double rho_V = SigmOverSigmFreeFlow * inputs.AirDensity;
            double fDongChen = 0.54486 * Math.Pow(Re_delta, -0.3068) * Math.Pow(theta / 90, 0.444) * Math.Pow(Lam / Lp, -0.9925) * Math.Pow(deltap / Lp, 0.5458) * Math.Pow(l / Lp, -0.2003) * Math.Pow(fsf / Lp, 0.0688);
            double Pa = rho_V * rho_V * fDongChen * ((inputs.TubeArea) + (inputs.FinArea)) / (2 * SigmaMinFreeFlowA * inputs.AirDensity);

            return Pa;
          
        }

        /// <summary>
        /// Builds its own frontal measure Vs and free-flow measure Vc from tube and fin counts
        /// instead of reading MinimumFreeFlowArea. From these it derives a hydraulic diameter, then
        /// applies the plain power law f = 1.298·Re^−0.429.
        /// </summary>
        [HXCorrelationEnum(typeof(MCADPCorrelations), (int)MCADPCorrelations.KaysLondonDP)]
        public static double KaysLondonMCDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {

            double Pa = 0;
            double Re, rho, mu, VC, G;

            double H = inputs.TubeHeight;   // tube height
            double Pp = inputs.TubeLength;    // tube flow length
            double W = inputs.TubeWidth;  // tube width
            double Fp = inputs.FinSpacing;	// fin spacing (distance between two fins)
            double Ft = inputs.FinThickness; // fin thickness
            double delt = inputs.TubeVerticalSpacing; // tube vertical spacing
            double B = Fp + Ft;
            double dps = delt - H;
            // The fin count along the tube is truncated; for example, a 0.5 m tube with a 1.5 mm
            // fin pitch gives 333.33, stored as 333.
            int N = (int)(Pp / B);
            // The tube count enters as ntc − 1 gaps. A single tube makes both Vs and Vc zero, and
            // the velocity ratio 0/0 is then NaN.
            int ntc = inputs.Rows * inputs.Columns;

            double AFt = inputs.TubeArea;
            double AFs = inputs.FinArea;
            double As = AFt + AFs;
            double AirAvgV = inputs.AirAvgVelocity;

            // calculate surface area/volume ratio
            N = (int)(Pp / B);
            double Vs = ((float)ntc - 1) * delt * Pp;
            double Vc = dps * Fp * ((float)N - 1) * ((float)ntc - 1);
            rho = inputs.AirDensity;
            mu = inputs.AirViscosity;
            G = Vs * AirAvgV / Vc;
            double Dh = 4 * W * Vc / As;

            Re = rho * G * Dh / mu;

            VC = rho * G;		// based on min. free-flow area
            double f = 1.298 * Math.Pow(Re, (-0.429));
            Pa = VC * VC * f * As / (2 * Vc * rho);

            return Pa;
        }

        /// <summary>
        /// Chooses between a low-Reynolds and a high-Reynolds friction correlation on the
        /// louver-pitch Reynolds number, and blends the two between 130 and 230. Both Re and the
        /// chosen factor are stored in the inputs object, so the caller sees them changed after the
        /// call.
        /// </summary>
        [HXCorrelationEnum(typeof(MCADPCorrelations), (int)MCADPCorrelations.ChangWangLouverDP)]
        public static double ChangWangLouverMCDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {          
            double p_a;

            double kc = inputs.AirConductivity;
            double rho_c = inputs.AirDensity;
            double cp_c = inputs.AirSpecificHeat;
            double mu_c = inputs.AirViscosity;
            double theta = inputs.LouverAngle * 180 / Math.PI;
            double Fs = inputs.FinSpacing + inputs.FinThickness;
            double lp = inputs.LouverPitch;

            int N = inputs.Rows;
            int ntc = inputs.Columns;
            int nsec = inputs.Segments;


            double deltap = inputs.TubeVerticalSpacing - inputs.TubeHeight;
            double fsf = inputs.FinDepth;
            double l = inputs.LouverLength;
            double TubeVerticalSpacing = inputs.TubeVerticalSpacing;
            double dt = inputs.FinThickness;
            double DT = inputs.TubeHeight;
            double LT = inputs.TubeLength;

            double Delta = TubeVerticalSpacing - DT;
            double Np = LT / Fs;
            double AT = inputs.TubeArea;
            double AS = inputs.FinArea;
            double A = AT + AS;
            double AHX = inputs.FaceArea;
            double SigmaMinFreeFlowA = inputs.MinimumFreeFlowArea;
            double Alpha = 4.0 * fsf * SigmaMinFreeFlowA / A;

            double avgVelocity = inputs.AirAvgVelocity;
            double vin = AHX * avgVelocity / SigmaMinFreeFlowA;
            double G = rho_c * vin;

            double OP_avgRe = vin * lp * rho_c / mu_c;
            inputs.CalculatedRe = OP_avgRe;


            // calculate f factor - for large (>=230) and small (<=130) Re need to use
            // large and small Re correlations; between 130 and 230, interpolate
            // between the two
            if (OP_avgRe <= 130)
            {
                // Math.Log(0.5·Re) is zero at Re = 2 and negative below that, where the −3.01
                // power gives infinity or NaN.
                double f_l = 14.39 * Math.Pow(OP_avgRe, -0.805 * Fs / deltap) * Math.Pow(Math.Log(1 + Fs / lp), 3.04);
                double f_s = Math.Pow(Math.Log(Math.Pow(dt / Fs, 0.48) + 0.9), (-1.435)) * Math.Pow(Alpha / lp, -3.01) * Math.Pow(Math.Log(0.5 * OP_avgRe), -3.01);
                double f_p = Math.Pow((Fs / l), -0.308) * Math.Pow(fsf / l, -0.308) * Math.Exp(-0.1167 * TubeVerticalSpacing / DT) * Math.Pow(theta, 0.35);

                double factor = f_l * f_s * f_p;

                inputs.CalculatedfFactor = factor;
            }
            else if (OP_avgRe > 130 && OP_avgRe < 230)
            {
                double n_l = 130;
                double n_s = 0.0;
                n_l = 130;
                double f_l = 14.39 * Math.Pow(n_l, -0.805 * Fs / deltap) * Math.Pow(Math.Log(1 + Fs / lp), 3.04);
                double f_s = Math.Pow(Math.Log(Math.Pow(dt / Fs, 0.48) + 0.9), (-1.435)) * Math.Pow(Alpha / lp, -3.01) * Math.Pow(Math.Log(0.5 * n_l), -3.01);
                double f_p = Math.Pow((Fs / l), -0.308) * Math.Pow(fsf / l, -0.308) * Math.Exp(-0.1167 * TubeVerticalSpacing / DT) * Math.Pow(theta, 0.35);
                double f1 = f_l * f_s * f_p;

                n_l = 230;
                f_l = 4.97 * Math.Pow(n_l, 0.6049 - 1.064 / Math.Pow(theta, 0.2)) * Math.Pow(Math.Log(Math.Sqrt(dt / Fs) + 0.9), -0.527);
                f_s = Math.Pow(Alpha / lp * Math.Log(0.3 * n_l), -2.966) * Math.Pow(Fs / l, -0.7931 * TubeVerticalSpacing / Delta);
                f_p = Math.Pow(TubeVerticalSpacing / DT, -0.0446) * Math.Pow(Math.Log(1.2 + Math.Pow(lp / Fs, 1.4)), -3.553) * Math.Pow(theta, -0.477);
                double f2 = f_l * f_s * f_p;

                // n_s runs from 1 at Re 130 to −1 at Re 230, so the root-mean-square blend returns
                // f1 at the lower end and f2 at the upper end. At Re 180, n_s is 0 and the factor
                // is √((f1² + f2²)/2); f1 and f2 themselves are fixed at the end Reynolds numbers.
                n_s = 3.6 - 0.02 * OP_avgRe;

                double factor = Math.Sqrt(((1 + n_s) * f1 * f1 + (1 - n_s) * f2 * f2) / 2);

                inputs.CalculatedfFactor = factor;
            }
            else
            {
                // Re of 230 or more takes this branch, including exactly 230 and a NaN Re; at 230
                // the result matches the blend's upper end.
                double f_l = 4.97 * Math.Pow(OP_avgRe, 0.6049 - 1.064 / Math.Pow(theta, 0.2)) * Math.Pow(Math.Log(Math.Sqrt(dt / Fs) + 0.9), -0.527);
                double f_s = Math.Pow(Alpha / lp * Math.Log(0.3 * OP_avgRe), -2.966) * Math.Pow(Fs / l, -0.7931 * TubeVerticalSpacing / Delta);
                double f_p = Math.Pow(TubeVerticalSpacing / DT, -0.0446) * Math.Pow(Math.Log(1.2 + Math.Pow(lp / Fs, 1.4)), -3.553) * Math.Pow(theta, -0.477);

                double factor = f_l * f_s * f_p;

                inputs.CalculatedfFactor = factor;
            }

            p_a = G * G * inputs.CalculatedfFactor * A / (2 * SigmaMinFreeFlowA * rho_c);

            return p_a;
        }

        /// <summary>
        /// Like KaysLondonMCDP, this forms its own frontal area Vs and free area Vc, but from the
        /// row count, and it subtracts the area blocked by fins. Its friction factor is a power law
        /// in Re with no leading constant.
        /// </summary>
        [HXCorrelationEnum(typeof(MCADPCorrelations), (int)MCADPCorrelations.KimBullardLouverDP)]
        public static double KimBullardLouverMCDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {
            double Pa = 0;

            double VC;

            double H = inputs.TubeHeight;   // tube height
            double Pp = inputs.TubeLength;	// tube flow length
            double W = inputs.TubeWidth;    // tube width
            double Fp = inputs.FinSpacing;	// fin spacing (distance between two fins)
            double Ft = inputs.FinThickness; // fin thickness
            double delt = inputs.TubeVerticalSpacing; // tube vertical spacing
            int N = inputs.Rows;
            int ntc = inputs.Columns;
            double B = Fp + Ft;
            double dps = delt - H;
            int nsc = (int)(Pp / B);

            double AFt = inputs.TubeArea;
            double AFs = inputs.FinArea;
            double nseg = inputs.Segments;
            double As = AFt + AFs;
            double AirAvgV = inputs.AirAvgVelocity;

            double Vs = (((N - 1) * delt) + H) * Pp;
            double louverDiag = Math.Sqrt(B * B + dps * dps);
            // Fin blockage counts nsc fins per gap, each covering its diagonal length times its
            // thickness. Rows = 1 makes Vc zero, so the velocity division becomes infinite.
            double Vc = (N - 1) * dps * Pp - (N - 1) * nsc * louverDiag * Ft;

            double VC_w = inputs.AirAvgVelocity * Vs / Vc;

            double rho = inputs.AirDensity;
            double mu = inputs.AirViscosity;
            double theta = inputs.LouverAngle * 180 / Math.PI;
            double Lp = inputs.LouverPitch;

            double Re = VC_w * Lp * rho / mu;
			
            VC = rho * VC_w;

            double f0 = Math.Pow(Re, -0.781) * Math.Pow(theta / 90, 0.444)
                * Math.Pow(B / Lp, -1.682)
                * Math.Pow(louverDiag / Lp, -1.22)
                * Math.Pow(W / Lp, 0.818)
                * Math.Pow(inputs.LouverLength / Lp, 1.97);
			
            Pa = VC * VC * f0 * As / (2 * Vc * rho);
            
            return Pa;
        }
    }
}
