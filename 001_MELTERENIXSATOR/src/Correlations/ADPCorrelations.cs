/*
 * Computes air-side pressure drop across finned or bare tube banks, with one static method per
 * published correlation. Each public method reads geometry and air properties from an
 * AirHTCDPInputs bundle and turns the average face velocity into a velocity or mass flux at the
 * minimum flow area. It then forms a Reynolds number, evaluates a fitted friction factor and
 * scales it to a pressure drop, usually friction × (heat-transfer area / minimum flow area) ×
 * G²/(2ρ). Some methods take fin area and minimum flow area from the inputs. Others rebuild them
 * from tube pitches, fin pitch and tube length. The bare-tube method alone relies on the private
 * fitted helpers, and no state is shared between calls.
 */
using System;

namespace MELTEREN.IXSATOR.Correlations
{
	public class ADPCorrelations
	{
		/// <summary>
		/// The private constructor stops instances from being created, so every member is used
		/// statically.
		/// </summary>
		private ADPCorrelations()
		{
		}

		/// <summary>
		/// Zhukauskas-Baretubes air DP correlation
		/// </summary>
        public static double ZhukauskasBaretubesAirDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {
            // Only bare tubes are accepted; any other fin type throws before any arithmetic runs.
            if (inputs.FinType != (int)FinType.BareTubes)
                throw new ArgumentException("Invalid inputs for Air DP correlation.");
            double Rec;
            double Cols = (double)inputs.Columns;
            double S1 = inputs.TubeVerticalSpacing;
            double S2 = inputs.TubeHorizontalSpacing;
            double Dto = inputs.TubeOD;
            double SDprime;
            // SDprime is the diagonal tube pitch, sqrt(S2² + (S1/2)²). With S1 = 0.0254 and S2 =
            // 0.022 it is sqrt(0.000484 + 0.000161) ≈ 0.0254.
            SDprime = Math.Pow(S2 * S2 + ((S1 * S1) / 4), 0.5);
            double VelAir_MAX;
            double Xma;
            double VsSub_G;
            double VsAir;

            double AirViscosity = inputs.AirViscosity;
            double DensAir = inputs.AirDensity;

            // Xma is the factor from average to maximum velocity. Inline banks use the transverse
            // gap S1 − Dto. Staggered banks use the diagonal gaps only when SDprime < (S1 +
            // Dto)/2, which is the same as 2(SDprime − Dto) < S1 − Dto. Example: S1 = 0.0254, Dto
            // = 0.0095, SDprime = 0.0254 gives 0.0254 < 0.01745, which is false, so Xma =
            // 0.0254/0.0159 ≈ 1.60.
            if (inputs.TubeConfiguration == (int)TubeConfiguration.Inline)
            {
                Xma = S1 / (S1 - Dto);
            }
            else if (SDprime < ((S1 + Dto) / 2))
            {
                Xma = 0.5 * S1 / (SDprime - Dto);
            }
            else
            {
                Xma = S1 / (S1 - Dto);
            }

            VsAir = inputs.AirAvgVelocity;
            VsSub_G = VsAir * Xma;

            // Despite its name, VelAir_MAX holds density × maximum velocity, a mass flux, so Rec =
            // ρ·Vmax·Dto/μ.
            VelAir_MAX = DensAir * VsSub_G;
            Rec = VelAir_MAX * Dto / AirViscosity;

            double TolD_AC;
            // W and T are the longitudinal and transverse pitches divided by the tube OD. Wm and
            // WdT are the arrangement ratios passed to the correction-factor fits.
            double W = S2 / Dto;
            double T = S1 / Dto;
            double Wm = (T - 1) / (W - 1);
            double WdT = T / W;
            double LnrgFC = 0;
            if (inputs.TubeConfiguration == (int)TubeConfiguration.Inline)
            {
                // The helpers receive log10(Rec), not Rec itself. getLnfStag and the upper branch
                // of getXXstag take its natural log again, so Rec must exceed 1 or the result is
                // NaN.
                LnrgFC = ADPCorrelations.getLnfInline(Math.Log10(Rec), W);// Inline Bank
                TolD_AC = ADPCorrelations.getXXinline(Math.Log10(Rec), Wm);
            }
            else
            {
                LnrgFC = ADPCorrelations.getLnfStag(Math.Log10(Rec), T);//Staggered Bank
                TolD_AC = ADPCorrelations.getXXstag(Math.Log10(Rec), WdT);
            }

            // The friction fits return a logarithm, so Exp converts it back before use.
            double GFC = Math.Exp(LnrgFC);
            // The pressure drop is columns × arrangement correction × dynamic pressure ρV²/2 at
            // maximum velocity × friction factor.
            double Dpa = Cols * TolD_AC * DensAir * Math.Pow(VsSub_G, 2) * 0.5 * GFC;
            return Dpa;
        }
        /// <summary>
        /// The fit is chosen by whether the arrangement ratio is below 1. The lower branch is a
        /// rational function of ln(ratio) and log10(Re). The upper branch is a quadratic in
        /// ln(ratio) and ln(log10 Re).
        /// </summary>
        private static double getXXstag(double y, double ratioStag)
        {
            double x, y1;
            if (ratioStag < 1)
            {
                x = Math.Log(ratioStag);
                y1 = (((0.95344615905532780) + (x * (-0.71442797675380600)) + (x * x * (-2.502325166427767))) + (y * (-0.63700032197981800)) + (y * y * 0.05885784975925141) + x * y * (-0.23944765474257660)) / (1 + (x * (-0.26083034505157460)) + (x * x * (-2.38174972304442800)) + y * (-0.66179243616939930) + (y * y * 0.06256168498988378) + x * y * (-0.38196708256740970));
                return (y1);
            }
            x = Math.Log(ratioStag);
            y = Math.Log(y);
            double y2 = 0.97549068848269780 + x * (2.7244458423024810 + x * 0.65434395057539060) + y * (0.04908053843199106 + y * -0.01438124250223328) + x * y * (-1.930162912679788);
            return (y2);
        }
        /// <summary>
        /// x arrives as log10(Rec) and is replaced by its natural log, and y arrives as T and is
        /// inverted. The result is a polynomial in both, including cross terms.
        /// </summary>
        private static double getLnfStag(double x, double y)
        {
            x = Math.Log(x);
            y = 1d / y;
            double Lnf1 = (-0.3256252974796317) + x * (-1.363572747977437 + x * (0.130561275206281 + x * -0.01324547731293342)) + y * (4.828495083242982 + y * (-8.976196573437193 + y * 7.092278080336087)) + x * y * (1.514600548240604 + y * -2.282232981961697 + x * 0.1595297690021181);

            return (Lnf1);
        }
        /// <summary>
        /// For ratios below 1 the fit is a product of exponential decays in ln(ratio) and
        /// log10(Re). From 1 upward it uses double-exponential terms centred on the fitted offsets.
        /// </summary>
        private static double getXXinline(double y, double ratioInline)
        {
            double x, y1;

            if (ratioInline < 1)
            {
                x = Math.Log(ratioInline);
                double aExp1 = Math.Exp(-x / 0.9795039277656661);
                double bExp1 = Math.Exp(-y / 4.295530255812944);
                y1 = 2.500130095600039 - 1.593787719334617 * aExp1 - 9.649971333170669 * bExp1 + 9.256887817315460 * aExp1 * bExp1;
                return y1;
            }
            x = Math.Log(ratioInline);
            double aExp2 = Math.Exp(-Math.Exp(-(x - 0.6456489342748922) / -1.25434798556481));
            double bExp2 = Math.Exp(-Math.Exp(-(y - 6.227064875279779) / -1.797049375706377));
            double y2 = 1.496278205010091 * aExp2 - 0.9843807659345031 * bExp2 + 1.754792569186063 * aExp2 * bExp2;
            return y2;
        }
        /// <summary>
        /// x is log10(Rec) and y is W. Because of 1/x, 1/y and y^-1.5, Rec must not equal 1, and W
        /// must be positive.
        /// </summary>
        private static double getLnfInline(double x, double y)
        {
            double Lnf1;
            double invX = 1 / x;
            double expX = Math.Exp(-x);
            double aExp3 = Math.Exp(y / -0.3578905234283408);
            double invY = 1 / y;
            double invYSqrt = 1 / (y * Math.Sqrt(y));
            Lnf1 = -36.49293290573405 - 5.175461277507166 * invX + 22.59410603012296 * expX + 992.7174451395730 * aExp3 + 274.0870582340348 * invY - 297.6224228931679 * invYSqrt;
            return Lnf1;
        }

        /// <summary>
        /// Wang et al.'s air DP correlation for Wavy-Herringbone Fins
        /// </summary>
        public static double WangFuChangWavyHerringboneDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {
            // Rejects every fin type except wavy-herringbone before reading any geometry.
            if (inputs.FinType != (int)FinType.WavyHerringbone)
                throw new ArgumentException("Invalid fin type for Air HTC correlation. Correlation supports Wavy-Herringbone fin only.");

            double Re_di_WHF, XfWHF, Dto, Cols, FinThickness, AreaWHF, VsWHF, GsWHF, Dtotal, ADPtot;
            int cols;

            Dto = inputs.TubeOD;
            Cols = inputs.Columns;
            cols = (int)Cols;
            FinThickness = inputs.FinThickness;
            AreaWHF = inputs.FinArea;
            // Dtotal is the collar diameter, the tube OD plus a fin thickness on each side.
            Dtotal = Dto + 2 * FinThickness;
            double SMinF_WHF = inputs.TubeArea + inputs.FinArea;
            double Smin_WHF = inputs.MinimumFreeFlowArea;
            double StubeF = inputs.TubeArea;
            double Sfin_WHF = AreaWHF;
            double FAreaF = inputs.FaceArea;
            double DensAIR = inputs.AirDensity;
            double ViscosityAIR = inputs.AirViscosity;
            double row = (double)inputVAir.GetLength(0);
            double col = (double)inputVAir.GetLength(1);
            VsWHF = inputs.AirAvgVelocity;

            // By continuity, velocity at the minimum area = face area × face velocity / minimum
            // area. For example, 0.5 × 2 / 0.25 = 4.
            GsWHF = FAreaF * VsWHF / Smin_WHF;
            Re_di_WHF = DensAIR * GsWHF * Dtotal / ViscosityAIR;
            // PhiAir is the mass flux ρ·V at the minimum flow area, which is squared in the final
            // pressure-drop expression.
            double PhiAir = DensAIR * GsWHF;
            // The friction factor falls with (ln Re)^2.64 and rises slightly with column count. Re
            // must be above 1 so that the log is positive.
            XfWHF = 16.67 / Math.Pow(Math.Log(Re_di_WHF), 2.64) * Math.Pow(SMinF_WHF / StubeF, -0.096) * Math.Pow(cols, 0.098);
            // ΔP = f × (total area / minimum area) × G²/(2ρ). The area sum repeats SMinF_WHF from
            // the separate fields.
            ADPtot = XfWHF * (Sfin_WHF + inputs.TubeArea) / Smin_WHF * Math.Pow(PhiAir, 2) / (2 * DensAIR);
            return ADPtot;
        }
        /// <summary>
        /// Mirth et al.'s air DP correlation for Wavy-Herringbone Fins
        /// </summary>
        public static double MirthRamadhyaniWavyHerringboneDP(AirHTCDPInputs airinputs, double[,] inputVAir)
        {
            // Only wavy-herringbone fins are accepted.
            if (airinputs.FinType != (int)FinType.WavyHerringbone)
                throw new ArgumentException("Invalid inputs for Air DP correlation.");

            double Dpa_tubes_WHF, DP_A_TFS_WHF, SminWHF, and_s, AirViscosity, DensAir, Dto, Dt, S1, Fs, FinThickness;
            double V_WHF = 0;
            SminWHF = airinputs.MinimumFreeFlowArea;
            S1 = airinputs.TubeVerticalSpacing;
            FinThickness = airinputs.FinThickness;
            Fs = airinputs.FinSpacing;
            double m, Sfin_WHF, Sws_WHF, Sfreewhf, n, ReDeff_WHF, ReD_WHF;

            AirViscosity = airinputs.AirViscosity;
            DensAir = airinputs.AirDensity;
            Dto = airinputs.TubeOD;
            Dt = Dto + (2 * FinThickness);
            double Pf = airinputs.FinPatternDepth;
            double Hp = airinputs.FinHeight;
            double Lp = airinputs.TubeLength;
            // Despite its name, Hp_by_Fs is fin height × tube length, which serves as the face
            // area in the continuity step below.
            double Hp_by_Fs = Hp * Lp;
            Sfreewhf = airinputs.MinimumFreeFlowArea;

            double VsWHF = airinputs.AirAvgVelocity;
            // V_WHF starts at zero, so this adds the minimum-area velocity once, effectively an
            // assignment.
            V_WHF += Hp_by_Fs * VsWHF / Sfreewhf;
            ReD_WHF = DensAir * V_WHF * Dt / AirViscosity;
            // Despite its name, ReDeff_WHF is the mass flux ρ·V, not a Reynolds number.
            ReDeff_WHF = DensAir * V_WHF;
            // The tube-bank friction term n depends on the transverse pitch over the collar
            // diameter and on ln of the collar-based Reynolds number.
            n = (2.17 / Math.Pow((S1 / Dt), 1.08)) - (0.174 * Math.Log(ReD_WHF) / Math.Pow((S1 / Dt), 1.24));
            // The tube contribution scales linearly with the number of columns.
            Dpa_tubes_WHF = n * airinputs.Columns * Math.Pow(ReDeff_WHF, 2) / (2 * DensAir);

            // The fin friction uses a second Reynolds number based on the fin pattern depth Pf
            // rather than the collar diameter.
            double and_stheta = DensAir * V_WHF * Pf / AirViscosity;
            m = 0.331 / Math.Pow(and_stheta, 0.368) * Math.Pow(((2 * Fs) / Pf), 0.473);
            Sfin_WHF = airinputs.FinArea;
            Sws_WHF = airinputs.MinimumFreeFlowArea;
            DP_A_TFS_WHF = m * Sfin_WHF * Math.Pow(ReDeff_WHF, 2) / (2 * DensAir * SminWHF);
            // The returned pressure drop is the sum of the fin and tube contributions.
            and_s = DP_A_TFS_WHF + Dpa_tubes_WHF;
            return and_s;
        }
        /// <summary>
        /// Kim et al.'s air DP correlation for Plain and Wavy Fin
        /// </summary>
        public static double KimWebbPlainWavyDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {
            // Two fin types are allowed here, and each gets its own fin friction fit in the switch
            // below.
            if (inputs.FinType != (int)FinType.WavyHerringbone && inputs.FinType != (int)FinType.FlatPlateFins)
                throw new ArgumentException("Invalid inputs for Air DP correlation.");

            double Do, Ltot;
            double Rows, Cols, S1, S2, Fs, FT, Pf, Lp;
            double Lf, Sflat_plate, BankDepth, BankHeight, Sfin, Stube, AreaF, Smin_tube, Smin_tot, Stube_tot;
            double DensAIR, ViscosityAIR, VelocityAir, V, PhiAir, Re;
            double f_Tube, f_Fin, ADP_Fin, ADP_Tube, ADPtot;
            double TotalTubes;
            int TubeConfig, finType, TubeLayers;

            Do = inputs.TubeOD;
            Ltot = inputs.TubeLength;
            Rows = inputs.Rows;
            Cols = inputs.Columns;
            S1 = inputs.TubeVerticalSpacing;
            S2 = inputs.TubeHorizontalSpacing;
            TubeConfig = inputs.TubeConfiguration;
            finType = inputs.FinType;
            TotalTubes = Rows * Cols;
            Fs = inputs.FinSpacing;
            FT = inputs.FinThickness;
            Pf = inputs.FinPatternDepth;
            Lp = inputs.FinProjectedLength;

            Lf = Fs + FT;
            Sflat_plate = Math.PI / 4.0 * Do * Do;
            // TubeLayers is the number of whole fin pitches along the tube, truncated by the int
            // cast. For example, 0.5 / 0.0018 = 277.8 gives 277.
            TubeLayers = (int)(Ltot / Lf);
            BankDepth = (float)Cols * S2;
            BankHeight = (float)Rows * S1;
            // Fin area is two faces per fin × (bank depth × bank height − the tube cross-sections
            // punched through each plate).
            Sfin = 2f * TubeLayers * (BankDepth * BankHeight - (float)TotalTubes * Sflat_plate);
            Stube = Math.PI * Do * Ltot;
            AreaF = BankHeight * Ltot;

            if (TubeConfig == (int)TubeConfiguration.Inline)
            {
                // Inline banks: the open area is rows × length × transverse gap, and Smin_tot then
                // removes the part blocked by fin thickness.
                Smin_tube = (float)Rows * Ltot * (S1 - Do);
                Smin_tot = Smin_tube - (float)Rows * TubeLayers * FT * (S1 - Do);
            }
            else
            {
                // Staggered banks: the lateral gap and the two diagonal gaps are both evaluated,
                // and the smaller one is taken as the minimum flow area.
                double Smin_tot_lat, Smin_tot_diag;
                double Smin_tube_lat = (float)Rows * Ltot * (S1 - Do);
                Smin_tot_lat = Smin_tube_lat - (float)Rows * TubeLayers * FT * (S1 - Do);
                double Smin_tube_diag = 2.0 * (float)Rows * Ltot * (Math.Sqrt(S1 * S1 / 4.0 + S2 * S2) - Do);
                Smin_tot_diag = Smin_tube_diag - 2.0 * (float)Rows * (float)TubeLayers * FT * (Math.Sqrt(S1 * S1 / 4.0 + S2 * S2) - Do);
                Smin_tot = Math.Min(Smin_tot_lat, Smin_tot_diag);
                Smin_tube = Math.Min(Smin_tube_lat, Smin_tube_diag);
            }

            Stube_tot = (float)TotalTubes * Stube;
            DensAIR = inputs.AirDensity;
            ViscosityAIR = inputs.AirViscosity;
            VelocityAir = inputs.AirAvgVelocity;
            // This Reynolds number uses the face velocity and the bare OD, while PhiAir below uses
            // the velocity at Smin_tot.
            Re = DensAIR * VelocityAir * Do / ViscosityAIR;
            V = AreaF * VelocityAir / Smin_tot;
            PhiAir = DensAIR * V;

            switch ((FinType)finType)
            {
                case FinType.FlatPlateFins:
                    // The tube friction term has the same form in every branch and depends only on
                    // Re and S1/Do.
                    f_Tube = 4.0 / Math.PI * (0.25 + 0.118 * Math.Pow(Re, -0.16) / Math.Pow(S1 / Do - 1, 1.08)) * (S1 / Do - 1);
                    f_Fin = 1.455 * Math.Pow(Re, -0.656) * Math.Pow(S1 / S2, -0.347) * Math.Pow(Fs / Do, -0.134) * Math.Pow(S1 / Do, 1.23);
                    ADP_Fin = f_Fin * Sfin / Smin_tot * Math.Pow(PhiAir, 2) / (2 * DensAIR);
                    // The tube term divides by Smin_tube, the open area without fin blockage,
                    // whereas the fin term divides by Smin_tot.
                    ADP_Tube = f_Tube * Stube_tot / Smin_tube * Math.Pow(PhiAir, 2) / (2 * DensAIR);
                    ADPtot = ADP_Fin + ADP_Tube;
                    // For flat plate fins, inline arrangements scale the combined result by 0.7.
                    if (TubeConfig == (int)TubeConfiguration.Inline)
                        ADPtot = 0.7 * ADPtot;
                    break;
                case FinType.WavyHerringbone:
                    if (TubeConfig == (int)TubeConfiguration.Inline)
                    {
                        f_Tube = 4.0 / Math.PI * (0.25 + 0.118 * Math.Pow(Re, -0.16) / Math.Pow(S1 / Do - 1, 1.08)) * (S1 / Do - 1);
                        f_Fin = 0.571 * Math.Pow(Re, -0.601) * Math.Pow(Fs / Do, -0.82);
                        ADP_Fin = f_Fin * Sfin / Smin_tot * Math.Pow(PhiAir, 2) / (2 * DensAIR);
                        ADP_Tube = f_Tube * Stube_tot / Smin_tube * Math.Pow(PhiAir, 2) / (2 * DensAIR);
                        ADPtot = ADP_Fin + ADP_Tube;
                    }
                    else
                    {
                        f_Tube = 4.0 / Math.PI * (0.25 + 0.118 * Math.Pow(Re, -0.16) / Math.Pow(S1 / Do - 1, 1.08)) * (S1 / Do - 1);
                        // The staggered wavy fit is the only one that brings in fin shape, through
                        // Lp/Pf and S1/S2.
                        f_Fin = 4.467 * Math.Pow(Re, -0.423) * Math.Pow(S1 / S2, -1.08) * Math.Pow(Fs / Do, -0.0339) * Math.Pow(Lp / Pf, -0.672);
                        ADP_Fin = f_Fin * Sfin / Smin_tot * Math.Pow(PhiAir, 2) / (2 * DensAIR);
                        ADP_Tube = f_Tube * Stube_tot / Smin_tube * Math.Pow(PhiAir, 2) / (2 * DensAIR);
                        ADPtot = ADP_Fin + ADP_Tube;
                    }
                    break;
                default:
                    throw new ApplicationException("Invalid fin type specified for Kim-Webb Correlation");
            }
            return ADPtot;

        }
        /// <summary>
        /// Chang et al.'s air DP correlation for Louvered Fins
        /// </summary>
        public static double ChangWangLouverAirDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {
            // Only louvered fins are accepted.
            if (inputs.FinType != (int)FinType.Louvered)
                throw new ArgumentException("Invalid inputs for Air DP correlation.");
            double Lh, Hh, Blar, Hchannel, sp, Dt_mm, TotalColumns, TubeBankDepth_mm;
            double Atot, Smin_T, FAreaF, Ar_tube, Dh_Yj, Re_Dc_bypass, LnRe, Xf, ADPtot;
            double VLv, Vt, Vd, Vl, Re_Dc_, Lamda_LH;

            // The louver, fin-pitch and tube-pitch lengths are multiplied by 1000 to produce the
            // _mm quantities the fit uses. All ratios built from them are therefore dimensionless.
            Lh = inputs.LouverPitch * 1000;
            Hh = inputs.LouverHeight * 1000;
            Blar = (inputs.FinSpacing + inputs.FinThickness) * 1000;
            TotalColumns = inputs.Columns;
            Dt_mm = (2 * inputs.FinThickness + inputs.TubeOD) * 1000;
            Hchannel = inputs.TubeHorizontalSpacing * 1000;
            sp = inputs.TubeVerticalSpacing * 1000;
            TubeBankDepth_mm = inputs.TubeHorizontalSpacing * inputs.Columns * 1000;
            Atot = inputs.FinArea + inputs.TubeArea;
            Smin_T = inputs.MinimumFreeFlowArea;
            FAreaF = inputs.FinHeight * inputs.TubeLength;
            Ar_tube = inputs.TubeArea;
            double DensAIR = inputs.AirDensity;
            double ViscosityAIR = inputs.AirViscosity;
            double Vsair = inputs.AirAvgVelocity;
            // Hydraulic diameter = 4 × minimum area × bank depth / total area, with the depth
            // taken in its scaled form.
            Dh_Yj = 4 * Smin_T * TubeBankDepth_mm / Atot;
            double VelAir_byP = FAreaF * Vsair / Smin_T;
            double Pair = DensAIR * VelAir_byP;
            // The 0.001 factor undoes the scaling of Dt_mm, so the Reynolds number uses the collar
            // diameter in the same units as the input fields.
            Re_Dc_bypass = DensAIR * VelAir_byP * Dt_mm * 0.001 / ViscosityAIR;
            LnRe = Math.Log(Re_Dc_bypass);

            // A single-column bank uses its own set of exponents, and every other column count
            // uses the multi-row form.
            if (TotalColumns == 1)
            {
                VLv = 0.1691 + (4.4118 * Math.Pow((Blar / Hchannel), -0.3) * Math.Pow((Hh / Lh), -2) * Math.Log(Hchannel / sp) * Math.Pow((Blar / sp), 3));
                Vt = -2.6642 - (14.3809 / LnRe);
                Vd = -0.6816 * Math.Log(Blar / Hchannel);
                Vl = 6.4668 * Math.Pow((Blar / sp), 1.7) * Math.Log(Atot / Ar_tube);
                Xf = 0.00317 * Math.Pow(Re_Dc_bypass, VLv) * Math.Pow((Blar / Hchannel), Vt) * Math.Pow((Dh_Yj / Dt_mm), Vd) * Math.Pow((Hh / Lh), Vl) * Math.Pow(Math.Log(Atot / Ar_tube), -6.0483);
            }
            else
            {
                Re_Dc_ = 0.1395 - 0.0101 * Math.Pow((Blar / Hchannel), 0.58) * Math.Pow((Hh / Lh), -2) * Math.Log(Atot / Ar_tube) * Math.Pow((Hchannel / sp), 1.9);
                Vt = -6.4367 / LnRe;
                Vl = 0.07191 * LnRe;
                Vd = -2.0585 * Math.Pow((Blar / sp), 1.67) * LnRe;
                Lamda_LH = 0.1036 * Math.Log(Hchannel / sp);
                // The (LnRe − 4)^-1.093 factor requires ln Re > 4, that is Re_Dc_bypass above
                // about 54.6. Otherwise the power of a non-positive base gives NaN or infinity.
                Xf = 0.06393 * Math.Pow(Re_Dc_bypass, Re_Dc_) * Math.Pow((Blar / Dt_mm), Vt) * Math.Pow((Dh_Yj / Dt_mm), Vl) * Math.Pow((Hh / Lh), Vd) * Math.Pow(TotalColumns, Lamda_LH) * Math.Pow((LnRe - 4), -1.093);
            }

            // ΔP = f × (total area / minimum area) × G²/(2ρ), with G the mass flux Pair.
            ADPtot = Xf * Atot / Smin_T * Math.Pow(Pair, 2) / (2 * DensAIR);
            return ADPtot;
        }
        /// <summary>
        /// Wang et al.'s air DP correlation for Plain Fins
        /// </summary>
        public static double WangChiChangTFPlainDP(AirHTCDPInputs inputs, double[,] inVAir)
        {
            // No fin-type check is made, so any fin type reaches this fit.
            double XF_TF, ReDh_AirTF, SMinF_AC, Atot;
            double PAIR_TF, mu_AIR_TF;
            double Vavg_AIR_TF, GsF_TF, FAreaF, Dtotal, Vs_Air, ADPtot;
            double F1, F2, F3;
            int cols = inputs.Columns;

            double TubeVert = inputs.TubeVerticalSpacing;
            double TubeHorizon = inputs.TubeHorizontalSpacing;
            double FinSpacing = inputs.FinSpacing;
            double Dto = inputs.TubeOD;
            double FinThickness = inputs.FinThickness;
            Dtotal = Dto + 2 * FinThickness;
            SMinF_AC = inputs.MinimumFreeFlowArea;
            Atot = inputs.TubeArea + inputs.FinArea;

            PAIR_TF = inputs.AirDensity;
            mu_AIR_TF = inputs.AirViscosity;
            Vs_Air = inputs.AirAvgVelocity;
            // Face area is fin height × tube length, and the velocity at minimum area follows from
            // continuity.
            FAreaF = inputs.FinHeight * inputs.TubeLength;
            Vavg_AIR_TF = FAreaF * Vs_Air / SMinF_AC;
            GsF_TF = PAIR_TF * Vavg_AIR_TF;
            ReDh_AirTF = PAIR_TF * Vavg_AIR_TF * Dtotal / mu_AIR_TF;
            double LnRe = Math.Log(ReDh_AirTF);

            // F1 includes −0.00758/cols, so a single column lowers the Reynolds exponent by
            // 0.00758. A column count of zero makes the term infinite.
            F1 = -0.764 + 0.739 * TubeVert / TubeHorizon + 0.177 * FinSpacing / Dtotal - 0.00758 / cols;
            F2 = -15.689 + 64.021 / LnRe;
            F3 = 1.696 - 15.695 / LnRe;
            // The F2 and F3 exponents vary with 1/ln Re, so the pitch-ratio and fin-spacing
            // effects change with flow rate.
            XF_TF = 0.0267 * Math.Pow(ReDh_AirTF, F1) * Math.Pow(TubeVert / TubeHorizon, F2) * Math.Pow(FinSpacing / Dtotal, F3);
            ADPtot = XF_TF * Atot / SMinF_AC * Math.Pow(GsF_TF, 2) / (2 * PAIR_TF);
            return ADPtot;
        }
        /// <summary>
        /// Wang et al.'s air DP correlation for Wavy-Herringbone Fins
        /// </summary>
        public static double WangHwangLinWavyHerringboneDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {
            // Only wavy-herringbone fins are accepted.
            if (inputs.FinType != (int)FinType.WavyHerringbone)
                throw new ArgumentException("Invalid inputs for Air DP correlation. Correlation supports wavy herringbone fin only.");

            double Dto, Dtotal, DensAir, ViscosityAir;
            double Ltot, Rows, Cols, S1, S2, Fs, FT, Pf, Lp;
            double Lf, Sflat_plate, BankDepth, BankHeight, Sfin, AreaF, Smin_tot, TotalTubes;
            double Yp, DH, VsAir, V_WHF, PhiAir, Re_Dc, ADPtot;
            int TubeConfig, TubeLayers;

            Dto = inputs.TubeOD;
            Ltot = inputs.TubeLength;
            Rows = inputs.Rows;
            Cols = inputs.Columns;
            S1 = inputs.TubeVerticalSpacing;
            S2 = inputs.TubeHorizontalSpacing;
            TubeConfig = inputs.TubeConfiguration;
            TotalTubes = Rows * Cols;
            Fs = inputs.FinSpacing;
            FT = inputs.FinThickness;
            Pf = inputs.FinPatternDepth;
            Lp = inputs.FinProjectedLength;

            Lf = Fs + FT;
            Sflat_plate = Math.PI / 4.0 * Dto * Dto;
            TubeLayers = (int)(Ltot / Lf);
            BankDepth = (float)Cols * S2;
            BankHeight = (float)Rows * S1;
            Sfin = 2f * TubeLayers * (BankDepth * BankHeight - (float)TotalTubes * Sflat_plate);
            AreaF = BankHeight * Ltot;

            if (TubeConfig == (int)TubeConfiguration.Inline)
            {
                double Smin_tube = (float)Rows * Ltot * (S1 - Dto);
                Smin_tot = Smin_tube - (float)Rows * TubeLayers * FT * (S1 - Dto);
            }
            else
            {
                double Smin_tube_lat = (float)Rows * Ltot * (S1 - Dto);
                double Smin_tot_lat = Smin_tube_lat - (float)Rows * TubeLayers * FT * (S1 - Dto);
                double Smin_tube_diag = 2.0 * (float)Rows * Ltot * (Math.Sqrt(S1 * S1 / 4.0 + S2 * S2) - Dto);
                double Smin_tot_diag = Smin_tube_diag - 2.0 * (float)Rows * (float)TubeLayers * FT * (Math.Sqrt(S1 * S1 / 4.0 + S2 * S2) - Dto);
                Smin_tot = Math.Min(Smin_tot_lat, Smin_tot_diag);
            }

            // Yp is the pattern depth over the projected length, and it appears in most of the
            // exponents below.
            Yp = Pf / Lp;
            Dtotal = Dto + 2 * FT;
            DensAir = inputs.AirDensity;
            ViscosityAir = inputs.AirViscosity;
            VsAir = inputs.AirAvgVelocity;
            V_WHF = AreaF * VsAir / Smin_tot;
            PhiAir = DensAir * V_WHF;
            Re_Dc = DensAir * V_WHF * Dtotal / ViscosityAir;
            // Hydraulic diameter = 4 × minimum area × bank depth (Cols·S2) / total input area.
            DH = 4 * Smin_tot * Cols * S2 / (inputs.TubeArea + inputs.FinArea);

            // The correlation is split at Re_Dc = 1000. Values below 1000 use the F1–F4 form, and
            // 1000 and above use F5–F8.
            if (Re_Dc < 1000)
            {
                // (ln Re − 5.26)^0.245 needs ln Re ≥ 5.26, that is Re_Dc of about 192 or more.
                // Below that the fractional power of a negative base gives NaN.
                double F1 = -0.574 - 0.137 * Math.Pow(Math.Log(Re_Dc) - 5.26, 0.245) * Math.Pow(S1 / Dtotal, -0.765) * Math.Pow(Dtotal / DH, -0.243) * Math.Pow(Fs / DH, -0.474) * Math.Pow(Yp, -0.217) * Math.Pow(Cols, 0.035);
                double F2 = -3.05 * Yp;
                double F3 = -0.0192 * Cols;
                double F4 = -0.646 * Yp;
                double Xf = 4.37 * Math.Pow(Re_Dc, F1) * Math.Pow(Fs / DH, F2) * Math.Pow(S2 / S1, F3) * Math.Pow(Dtotal / DH, 0.2054) * Math.Pow(Cols, F4);
                // The area ratio combines the fin area computed here from geometry with the tube
                // area taken from the inputs.
                ADPtot = Xf * (Sfin + inputs.TubeArea) / Smin_tot * Math.Pow(PhiAir, 2) / (2 * DensAir);
            }
            else
            {
                double F5 = -0.141 * Math.Pow(Fs / S2, 0.0512) * Math.Pow(Yp, -0.472) * Math.Pow(S2 / S1, 0.35) * Math.Pow(S1 / DH, 0.449 * Yp) * Math.Pow(Cols, -0.049 + 0.237 * Yp);
                double F6 = -0.562 * Math.Pow(Math.Log(Re_Dc), -0.0923) * Math.Pow(Cols, 0.013);
                double F7 = 0.302 * Math.Pow(Re_Dc, 0.03) * Math.Pow(S1 / Dtotal, 0.026);
                double F8 = -0.306 + 3.63 * Yp;
                double Xf = 0.228 * Math.Pow(Re_Dc, F5) * Math.Pow(Yp, F6) * Math.Pow(Fs / S2, F7) * Math.Pow(S2 / Dtotal, F8) * Math.Pow(Dtotal / DH, 0.383) * Math.Pow(S2 / S1, -0.247);
                ADPtot = Xf * (Sfin + inputs.TubeArea) / Smin_tot * Math.Pow(PhiAir, 2) / (2 * DensAir);
            }

            return ADPtot;

        }

        /// <summary>
        /// Wang et al.'s air DP correlation for Wavy-Smooth-Louvered Fins
        /// </summary>
        public static double WangTsaiLuWavySmoothLouveredDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {
            // Only wavy smooth-louvered fins are accepted.
            if (inputs.FinType != (int)FinType.WavySmoothlouvered)
                throw new ArgumentException("Invalid inputs for Air DP correlation.");

            double Fs, FT, Lf, Sflat_plate, BankDepth, BankHeight, Sfin, AreaF, Smin_tot, TotalTubes;
            double DensAir, ViscosityAir, VsAir, V, PhiAir, Re, Dtotal, ADP_Air;
            int TubeConfig, TubeLayers;

            double Dto = inputs.TubeOD;
            double Ltot = inputs.TubeLength;
            double Rows = inputs.Rows;
            double Cols = inputs.Columns;
            double S1 = inputs.TubeVerticalSpacing;
            double S2 = inputs.TubeHorizontalSpacing;
            TubeConfig = inputs.TubeConfiguration;
            TotalTubes = Rows * Cols;
            Fs = inputs.FinSpacing;
            FT = inputs.FinThickness;

            Lf = Fs + FT;  // fin spacing total
            Sflat_plate = Math.PI / 4.0 * Dto * Dto;
            // The fin count is truncated exactly as in the other geometric methods. It sets both
            // the fin area and the fin blockage of the minimum flow area.
            TubeLayers = (int)(Ltot / Lf);
            BankDepth = (float)Cols * S2;
            BankHeight = (float)Rows * S1;
            Sfin = 2f * TubeLayers * (BankDepth * BankHeight - (float)TotalTubes * Sflat_plate);
            AreaF = BankHeight * Ltot;

            if (TubeConfig == (int)TubeConfiguration.Inline)
            {
                double Smin_tube = (float)Rows * Ltot * (S1 - Dto);
                Smin_tot = Smin_tube - (float)Rows * TubeLayers * FT * (S1 - Dto);
            }
            else
            {
                double Smin_tube_lat = (float)Rows * Ltot * (S1 - Dto);
                double Smin_tot_lat = Smin_tube_lat - (float)Rows * TubeLayers * FT * (S1 - Dto);
                double Smin_tube_diag = 2.0 * (float)Rows * Ltot * (Math.Sqrt(S1 * S1 / 4.0 + S2 * S2) - Dto);
                double Smin_tot_diag = Smin_tube_diag - 2.0 * (float)Rows * (float)TubeLayers * FT * (Math.Sqrt(S1 * S1 / 4.0 + S2 * S2) - Dto);
                Smin_tot = Math.Min(Smin_tot_lat, Smin_tot_diag);
            }

            Dtotal = Dto + 2 * FT;
            DensAir = inputs.AirDensity;
            ViscosityAir = inputs.AirViscosity;
            VsAir = inputs.AirAvgVelocity;
            V = AreaF * VsAir / Smin_tot;
            PhiAir = DensAir * V;
            Re = PhiAir * Dtotal / ViscosityAir;
            // Ao_At is total area over tube area, and it is always at least 1 for non-negative fin
            // area.
            double Ao_At = (inputs.TubeArea + inputs.FinArea) / inputs.TubeArea;

            // The fit switches at Re = 1000, and both branches apply the same area and G²/(2ρ)
            // scaling afterwards.
            if (Re < 1000)
            {
                double Xf = 0.264 * (0.105 + 0.708 * Math.Exp(-Re / 225)) * Math.Pow(Re, -0.637) * Math.Pow(Ao_At, 0.263) * Math.Pow(Lf / Dtotal, -0.317);
                ADP_Air = Xf * (Sfin + inputs.TubeArea) / Smin_tot * Math.Pow(PhiAir, 2) / (2 * DensAir);
            }
            else
            {
                // Above the switch the friction factor depends on Re only through the exponential
                // term, with no separate power of Re.
                double Xf = 0.768 * (0.0494 + 0.142 * Math.Exp(-Re / 1180)) * Math.Pow(Ao_At, 0.0195) * Math.Pow(Lf / Dtotal, -0.121);
                ADP_Air = Xf * (Sfin + inputs.TubeArea) / Smin_tot * Math.Pow(PhiAir, 2) / (2 * DensAir);
            }
            return ADP_Air;
        }
        /// <summary>
        /// Wang et al.'s air DP correlation for Slit Fins
        /// </summary>
        public static double WangLeeSlitFinAirDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {
            // Only slit fins are accepted.
            if (inputs.FinType != (int)FinType.SlitFins)
                throw new ArgumentException("Invalid inputs for Air DP correlation.");

            double Fs = inputs.FinSpacing;
            // Here Do is the collar diameter, the tube OD plus two fin thicknesses, not the bare
            // tube OD.
            double Do = 2 * inputs.FinThickness + inputs.TubeOD;
            double Ns = inputs.SlitCount;
            double Ws = inputs.SlitWidth;
            double Hs = inputs.SlitHeight;
            double S1 = inputs.TubeVerticalSpacing;
            double S2 = inputs.TubeHorizontalSpacing;
            double Cols = inputs.Columns;
            double FAreaF = inputs.FaceArea;
            double Smin = inputs.MinimumFreeFlowArea;
            double SMinF = inputs.TubeArea + inputs.FinArea;
            double rho = inputs.AirDensity;
            double ViscosityAIR = inputs.AirViscosity;
            double VsAir = inputs.AirAvgVelocity;
            double FA_FL = FAreaF * VsAir / Smin;
            double S_Theta_F = rho * FA_FL;
            // Despite its name, and_s is the Reynolds number based on the collar diameter and the
            // mass flux at minimum area.
            double and_s = S_Theta_F * Do / ViscosityAIR;
            double Ws_Hs = Ws / Hs;
            // F1–F6 are exponents that each depend on the geometry or on Re. Ns must be non-zero
            // because of the 1/Ns terms. Ws/Hs must be positive and not equal to 1, since
            // ln(Ws/Hs) appears in a denominator.
            double F1 = -0.1401 + 0.2567 * Math.Log(Fs / Do) + 4.399 * Math.Exp(-Ns);
            double F2 = -0.383 + 0.7998 * Math.Log(Fs / Do) + 5.1772 / Ns;
            double F3 = -1.7266 - 0.1102 * Math.Log(and_s) - 1.4501 * (Fs / Do);
            double F4 = 0.4034 - 0.199 * (Ws_Hs / Math.Log(Ws_Hs)) + 0.4208 * (Math.Log(Ws_Hs) / Math.Pow(Ws_Hs, 2));
            double F5 = -9.0566 + 0.6199 * Math.Log(and_s) + 32.8057 / Math.Log(and_s) - 0.2881 / Math.Log(Cols) + 0.9583 / Math.Pow(Cols, 1.5);
            double F6 = -1.4994 + 1.209 * (S1 / S2) + 1.4601 / Ns;
            double RF_FT = 1.201 * Math.Pow(and_s, F1) * Math.Pow(Fs / Do, F2) * Math.Pow(S1 / S2, F3) * Math.Pow(Ws_Hs, F4) * Math.Pow(Cols, F5) * Math.Pow(Ns, F6);
            // ΔP = friction × (total area / minimum area) × G²/(2ρ), with G = S_Theta_F.
            double ADPtot = RF_FT * SMinF / Smin * Math.Pow(S_Theta_F, 2) / (2 * rho);
            return ADPtot;
        }
    }
}
