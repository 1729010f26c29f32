using System;
using System.Collections;
using System.Linq;
using System.Text;
using MELTEREN.HX;
using MELTEREN.IXSATOR;

namespace MELTEREN.IXSATOR.Correlations
{
	/// <summary>
	/// Class for checking the correlations.
	/// </summary>
	public class HXTFMCCorrelationsChecker
	{
		/// <summary>
		/// Appends messages to strings
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="newMessage"></param>
		static void AppendMessage(ref string msg, string newMessage)
		{
			// Each call adds a line break before the new text, so a msg that starts empty ends up
			// with a leading blank line.
			msg = msg + Environment.NewLine + newMessage;
		}

		/// <summary>
		/// Appends messages to stringbuilder
		/// </summary>
		/// <param name="sb"></param>
		/// <param name="newMessage"></param>
		static void AppendMessage(StringBuilder sb, string newMessage)
		{
			// The line break is added after the text, so each message ends its own line and a
			// caller can test sb.Length to see whether any warning was added.
			sb.Append(newMessage + Environment.NewLine);
		}

		/// <summary>
		/// Checks all the coils for correlation validity
		/// </summary>
		/// <param name="hxData">HXData object to be checked</param>
		/// <param name="msg">Error message to be output</param>
		/// <returns></returns>
		public static bool CheckCorrelations(HXData hxData,ref string msg)
		{
			// One buffer is shared by all four checks; it is cleared before each later check so
			// that warnings from one correlation do not carry over into the next one's report.
			string message = "";
			// Any coil that is not tube-fin returns false without running a check, and msg is
			// overwritten rather than appended to.
			if (hxData.HXType == HeatExchangerType.TubeFin)
			{
				// Only built-in correlations are checked; a user-supplied correlation type adds
				// nothing to msg, not even an OK line.
				if (hxData.DPData.ACorrelationType == HXCorrelationTypes.BuiltIn)
				{
					// The stored correlation is cast to the tube-fin enum, so ACorrelation must
					// hold a TFADPCorrelations value whenever the type is BuiltIn.
					if (CheckTFADP((TFADPCorrelations)hxData.DPData.ACorrelation, ref message, hxData))
					{
						AppendMessage(ref msg, "Air DP Correlation : OK");
					}
					else
					{
						// The correlation's warnings follow the heading on a new tab-indented
						// line; any later lines in message are not indented.
						AppendMessage(ref msg, "Air DP Correlation :" + Environment.NewLine + "\t" + message);
					}

				}

				if (hxData.HTCData.ACorrelationType == HXCorrelationTypes.BuiltIn)
				{

					message = "";
					if (CheckTFAHTC((TFAHTCCorrelations)hxData.HTCData.ACorrelation, ref message, hxData))
					{
						AppendMessage(ref msg, "Air HTC Correlation : OK");
					}
					else
					{
						AppendMessage(ref msg, "Air HTC Correlation :" + Environment.NewLine + "\t" + message);
					}
				}


				if (hxData.HTCData.RTPCorrelationType == HXCorrelationTypes.BuiltIn)
				{
					message = "";
					if (CheckTFRTPHTC((TFRTPHTCCorrelations)hxData.HTCData.RTPCorrelation, ref message, hxData))
					{
						AppendMessage(ref msg, "Refrigerant Two-Phase HTC Correlation : OK");
					}
					else
					{
						AppendMessage(ref msg, "Refrigerant Two-Phase HTC Correlation :" + Environment.NewLine + "\t" + message);
					}
				}

				if (hxData.DPData.RTPCorrelationType == HXCorrelationTypes.BuiltIn)
				{
					message = "";
					if (CheckTFRTPDP((TFRTPDPCorrelations)hxData.DPData.RTPCorrelation, ref message, hxData))
					{
						AppendMessage(ref msg, "Refrigerant Two-Phase DP Correlation : OK");
					}
					else
					{
						AppendMessage(ref msg, "Refrigerant Two-Phase DP Correlation :" + Environment.NewLine + "\t" + message);
					}
				}
			}
			else
			{
				msg = "Only tube-fin coils are supported for correlation check.";
				return false;
			}
			// True only means the coil type was supported; correlations that fail their range
			// checks still leave this method returning true, and the details are only in msg.
			return true;
		}

		#region RTPDP

		/// <summary>
		/// Checks for validity of the given refrigerant phase two pressure drop correlation
		/// </summary>
		/// <param name="TFRTPDPenum">Selected Correlation</param>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		/// <returns></returns>
		public static bool CheckTFRTPDP(TFRTPDPCorrelations TFRTPDPenum, ref string msg, HXData hxData)
		{
			StringBuilder sb = new StringBuilder();
			// Each checker fills msg itself; the builder here is only used by the default branch.
			switch (TFRTPDPenum)
			{
				case TFRTPDPCorrelations.LockhartMartinelliRTPDP:
					return CheckLockhartMartinelliRTPDP(ref msg, hxData);
				case TFRTPDPCorrelations.JungRadermacherRTPDP:
					// The pressure drop check reuses the heat transfer Jung-Radermacher check, so
					// both share the same mass flux and flow rate limits.
					return CheckJungRadermacher(ref msg, hxData);
				case TFRTPDPCorrelations.MullerSteinhagenHeckRTPDP:
					return CheckMullerSteinhagenHeckRTPDP(ref msg, hxData);
				default:
					sb.Append("Correlation information not available or correlation not built-in");
					sb.Append(Environment.NewLine);
					msg = sb.ToString();
					// An unknown or non-built-in correlation counts as valid, but msg is replaced
					// with the notice, so the caller prints that notice after the OK heading.
					return true;
			}
		}

		/// <summary>
		/// Checks  the validity of the Muller steinhagen Heck correlation.
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		/// <returns></returns>
		private static bool CheckMullerSteinhagenHeckRTPDP(ref string msg, HXData hxData)
		{
			double D = hxData.TubeFinGeometryData.TubeID;
			// The flow area is the inner tube cross-section, so mass flux means a stream's whole
			// mass flow through one tube. Example: D = 0.01 m gives A of about 7.85e-5 m^2, and
			// 0.02 kg/s gives about 255 kg/m^2s.
			double A = (Math.PI * Math.Pow(D, 2)) / 4;
			StringBuilder sb = new StringBuilder();
			double lowerMassFlux = 100.0;	//100 kg/m^2s
			double upperMassFlux = 500.0;	//500 kg/m^2s
			// Boxed int codes are compared with Contains, so TubeSideFluid must box to the same
			// type as these int literals, or no fluid will ever match.
			ArrayList fluidsTested = new ArrayList{0,19,35,37,54};

			if (!fluidsTested.Contains(hxData.FlowData.TubeSideFluid))
			{
				sb.Append("WARNING: Refrigerant not tested for current correlation (R123, R134a, R402A, R404A, R502)");
				sb.Append(Environment.NewLine);
			}

			// Each inlet stream is checked on its own, so one out-of-range warning can be added
			// per stream, and no streams means no mass flux warning.
			foreach (HXStream s in hxData.InletStreams)
			{
				// A TubeID of zero makes A zero, so massFlux becomes infinity or NaN. Infinity
				// fails the upper bound, but NaN passes both comparisons and raises no warning.
				double massFlux = s.StreamState.MassFlowRate / A;

				if ((massFlux < lowerMassFlux) || (massFlux > upperMassFlux))
				{
					sb.Append("WARNING: Tube mass flux is out of range (100 kg/m^2s <mass flux < 500 kg/m^2s");
					sb.Append(Environment.NewLine);
				}
			}
			msg = sb.ToString();
			// The result is valid only when no warning text was added.
			return sb.Length > 0 ? false : true;
		}

		/// <summary>
		/// Checks  the validity of the Lockhart Martinelli correlation.
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		/// <returns></returns>
		private static bool CheckLockhartMartinelliRTPDP(ref string msg, HXData hxData)
		{
			double D = hxData.TubeFinGeometryData.TubeID;
			StringBuilder sb = new StringBuilder();
			ArrayList fluidsTested = new ArrayList{65,101};
			if (!fluidsTested.Contains(hxData.FlowData.TubeSideFluid))
			{
				sb.Append("WARNING: Refrigerant not tested for current correlation (Benzene, Water, Oil)");
				sb.Append(Environment.NewLine);
			}
			// The diameter test is in metres. Example: 3 mm is 0.003, which lies inside the bounds
			// used here.
			if (D < 0.001488 || D > 0.025832)
			{
				sb.Append("WARNING: Tube internal diameter out of range (3.04mm <D < 7.04mm");
				sb.Append(Environment.NewLine);
			}
			msg = sb.ToString();
			return sb.Length > 0 ? false : true;
		}

		#endregion

		#region Refrigerant phase two htc

		/// <summary>
		/// Checks whether current inputs are in region of applicability of selected htc correlation
		/// </summary>
		/// <param name="TFRTPHTCenum">phase-two htc correlation selected from TFRTPHTCCorrelations enum</param>
		/// <param name="msg">string to output error/warning messages</param>
		/// <param name="hxData"></param>
		/// <returns></returns>
		public static bool CheckTFRTPHTC(TFRTPHTCCorrelations TFRTPHTCenum, ref string msg, HXData hxData)
		{
			StringBuilder sb = new StringBuilder();
			switch (TFRTPHTCenum)
			{
				case TFRTPHTCCorrelations.Dobson:
					return CheckDobson(ref msg, hxData);
				case TFRTPHTCCorrelations.ShahCond:
					return CheckShahCond(ref msg, hxData);
				case TFRTPHTCCorrelations.JungRadermacher:
					return CheckJungRadermacher(ref msg, hxData);
				case TFRTPHTCCorrelations.Kandlikar:
					return CheckKandlikar(ref msg, hxData);
				case TFRTPHTCCorrelations.ShahEvap:
					return CheckShahEvap(ref msg, hxData);
				case TFRTPHTCCorrelations.GungorWinterton:
					return CheckGungerWinterton(ref msg, hxData);
				// This branch builds a notice but never assigns it to msg, so the caller prints
				// msg as it was passed in.
				default:					
					sb.Append("Correlation information not available or correlation not built-in");
					sb.Append(Environment.NewLine);
					return true;
			}
		}

		/// <summary>
		/// Checks the Gunger winterton correlation.
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		/// <returns></returns>
		private static bool CheckGungerWinterton(ref string msg, HXData hxData)
		{
			double D = hxData.TubeFinGeometryData.TubeID;
			double A = (Math.PI * Math.Pow(D, 2)) / 4;
			double lowerMassFlux = 12.4;	//12.4 kg/m^2s
			double upperMassFlux = 61518;	//61518 kg/m^2s
			StringBuilder sb = new StringBuilder();
			ArrayList fluidsTested = new ArrayList { 1,7,8,15,
														16,301,101 };

			if (!fluidsTested.Contains(hxData.FlowData.TubeSideFluid))
			{
				sb.Append("WARNING: Refrigerant not tested for current correlation");
				sb.Append(Environment.NewLine);
			}
			if (D < 0.00295 || D > 0.032)
			{
				sb.Append("WARNING: Tube internal diameter out of range (2.95mm <D < 32mm");
				sb.Append(Environment.NewLine);
			}
			foreach (HXStream s in hxData.InletStreams)
			{
				double massFlux = s.StreamState.MassFlowRate / A;

				if ((massFlux < lowerMassFlux) || (massFlux > upperMassFlux))
				{
					sb.Append("WARNING: Tube mass flux is out of range (12.4 kg/m^2s <mass flux < 61518 kg/m^2s");
					sb.Append(Environment.NewLine);
				}
			}
			msg = sb.ToString();
			return sb.Length > 0 ? false : true;
		}

		/// <summary>
		/// Checks the Shah Evaporation correlation.
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		/// <returns></returns>
		private static bool CheckShahEvap(ref string msg, HXData hxData)
		{
			double D = hxData.TubeFinGeometryData.TubeID;
			double delta = hxData.TubeFinGeometryData.TubeOD;
			double A = (Math.PI * Math.Pow(D, 2)) / 4;
			// Wall thickness is derived as half the difference between outer and inner diameter.
			// Example: OD 0.0127 m and ID 0.0107 m give th = 0.001 m, below the 0.00106 m lower
			// bound.
			double th = (delta - D) / 2;
			double lowerMassFlux = 70.0;		//70 kg/m^2s
			double upperMassFlux = 11071;		//11071 kg/m^2s
			StringBuilder sb = new StringBuilder();
			ArrayList fluidsTested = new ArrayList { 1,7,8,54 };

			if (!fluidsTested.Contains(hxData.FlowData.TubeSideFluid))
			{
				sb.Append("WARNING: Refrigerant not tested for current correlation");
				sb.Append(Environment.NewLine);
			}
			if (D < 0.00502 || D > 0.0158)
			{
				sb.Append("WARNING: Tube internal diameter out of range (5.02mm <D < 15.8mm");
				sb.Append(Environment.NewLine);
			}
			// The thickness check depends on TubeOD being larger than TubeID; if it is not, th is
			// zero or negative and always falls below the lower bound.
			if (th < 0.00106 || th > 0.00623)
			{
				sb.Append("WARNING: Tube thickness out of range (1.06mm <D < 6.23mm");
				sb.Append(Environment.NewLine);
			}
			foreach (HXStream s in hxData.InletStreams)
			{
				double massFlux = s.StreamState.MassFlowRate / A;

				if ((massFlux < lowerMassFlux) || (massFlux > upperMassFlux))
				{
					sb.Append("WARNING: Tube mass flux is out of range (70 kg/m^2s <mass flux < 11071 kg/m^2s");
					sb.Append(Environment.NewLine);
				}
			}
			msg = sb.ToString();
			return sb.Length > 0 ? false : true;
		}

		/// <summary>
		/// Checks the Kandlikar boiling correlation.
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		/// <returns></returns>
		private static bool CheckKandlikar(ref string msg, HXData hxData)
		{
			double D = hxData.TubeFinGeometryData.TubeID;
			double A = (Math.PI * Math.Pow(D, 2)) / 4;
			double lowerMassFlux = 0.3;			//0.3 kg/m^2s
			double upperMassFlux = 8179;		//8179 kg/m^2s
			StringBuilder sb = new StringBuilder();
			ArrayList fluidsTested = new ArrayList { 1,7,8,9,15,
														16,26,85,
														88,101 };
			if (!fluidsTested.Contains(hxData.FlowData.TubeSideFluid))
			{
				sb.Append("WARNING: Refrigerant not tested for current correlation");
				sb.Append(Environment.NewLine);
			}
			if (D < 0.004 || D > 0.032)
			{
				sb.Append("WARNING: Tube internal diameter out of range (4mm <D < 32mm");
				sb.Append(Environment.NewLine);
			}
			foreach (HXStream s in hxData.InletStreams)
			{
				double massFlux = s.StreamState.MassFlowRate / A;

				if ((massFlux < lowerMassFlux) || (massFlux > upperMassFlux))
				{
					sb.Append("WARNING: Tube mass flux is out of range (0.3 kg/m^2s <mass flux < 8179 kg/m^2s");
					sb.Append(Environment.NewLine);
				}
			}
			msg = sb.ToString();
			return sb.Length > 0 ? false : true;
		}

		/// <summary>
		/// Checks the Dobson correlation for validity
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		/// <returns></returns>
		private static bool CheckDobson(ref string msg, HXData hxData)
		{
			double D = hxData.TubeFinGeometryData.TubeID;
			double A = (Math.PI * Math.Pow(D, 2)) / 4;
			double lowerMassFlux = 25.0;	//25 kg/m^2s
			double upperMassFlux = 800;		//800 kg/m^2s
			StringBuilder sb = new StringBuilder();
			// The tested fluids are matched by enum or index code, not by name; the names in the
			// warning text are only for the user.
			ArrayList fluidsTested = new ArrayList { 0,1,8 };
			if (!fluidsTested.Contains(hxData.FlowData.TubeSideFluid))
			{
				sb.Append("WARNING: Refrigerant not tested for current correlation (R12, R22, R134a)");
				sb.Append(Environment.NewLine);
			}
			// The diameter test is in metres, and the bounds are inclusive, so 0.00314 and 0.00704
			// both pass.
			if (D < 0.00314 || D > 0.00704)
			{
				sb.Append("WARNING: Tube internal diameter out of range (3.04mm <D < 7.04mm");
				sb.Append(Environment.NewLine);
			}
			foreach (HXStream s in hxData.InletStreams)
			{
				double massFlux = s.StreamState.MassFlowRate / A;

				if ((massFlux < lowerMassFlux) || (massFlux > upperMassFlux))
				{
					sb.Append("WARNING: Tube mass flux is out of range (25 kg/m^2s <mass flux < 800 kg/m^2s");
					sb.Append(Environment.NewLine);
				}
			}
			msg = sb.ToString();
			return sb.Length > 0 ? false : true;
		}

		/// <summary>
		/// Checks for mass flux validity of shah condensation correlation inputs in tubes.
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		/// <returns></returns>
		private static bool CheckShahCond(ref string msg, HXData hxData)
		{
			double D = hxData.TubeFinGeometryData.TubeID;
			double A = (Math.PI * Math.Pow(D, 2)) / 4;
			double lowerMassFlux = 10.8;	//10.8 kg/m^2s
			double upperMassFlux = 210.5;	//210.5 kg/m^2s
			StringBuilder sb = new StringBuilder();
			// The trailing comma inside the collection initializer is legal and adds no extra
			// element.
			ArrayList fluidsTested = new ArrayList { 1,7,8,15,
														84,65, };

			//Check if fluid is within the tested refrigerants list
			if (!fluidsTested.Contains(hxData.FlowData.TubeSideFluid))
			{
				sb.Append("WARNING: Refrigerant not tested for current correlation (R11, R12, R22, R113, methanol, benzene)");
				sb.Append(Environment.NewLine);
			}
			if (D < 0.007 || D > 0.040)
			{
				sb.Append("WARNING: Tube internal diameter out of range (7mm <D < 40mm");
				sb.Append(Environment.NewLine);
			}
			//Check the mass flux of the current streams
			foreach (HXStream s in hxData.InletStreams)
			{
				double massFlux = s.StreamState.MassFlowRate / A;

				if ((massFlux < lowerMassFlux) || (massFlux > upperMassFlux))
				{
					sb.Append("WARNING: Tube mass flux is out of range (10.8 kg/m^2s <mass flux < 210.5 kg/m^2s");
					sb.Append(Environment.NewLine);
				}
			}

			msg = sb.ToString();
			return sb.Length > 0 ? false : true;
		}

		/// <summary>
		/// Checks for the validity of given inputs for jungradermacher correlations.
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		/// <returns></returns>
		private static bool CheckJungRadermacher(ref string msg, HXData hxData)
		{
			double D = hxData.TubeFinGeometryData.TubeID;
			double A = (Math.PI * Math.Pow(D, 2)) / 4;
			double lowerMassFlux = 250;		//250 kg/m^2s
			double upperMassFlux = 720;		//720 kg/m^2s
			double lowerFlow = 0.016;		//0.016 kg/s
			double upperFlow = 0.046;		//0.046kg/s
			StringBuilder sb = new StringBuilder();

			// Two separate limits apply to each stream: mass flux per tube area and absolute mass
			// flow rate in kg/s. One stream can trigger both warnings.
			foreach (HXStream s in hxData.InletStreams)
			{
				double massFlux = s.StreamState.MassFlowRate / A;
				if ((massFlux < lowerMassFlux) || (massFlux > upperMassFlux))
				{
					sb.Append("WARNING: Mass flux out of range (250kg/m^2 <D < 800 kg/m^2");
					sb.Append(Environment.NewLine);
				}
				// The raw mass flow rate is compared directly, so this check does not depend on
				// the tube diameter.
				if ((s.StreamState.MassFlowRate < lowerFlow) || (s.StreamState.MassFlowRate > upperFlow))
				{
					sb.Append("WARNING: Tube mass flow rate is out of range (16 g/s <mass flux < 46 g/s");
					sb.Append(Environment.NewLine);
				}
			}

			msg = sb.ToString();
			return sb.Length > 0 ? false : true;
		}

        #endregion

        #region Air htc

        /// <summary>
        /// Checks whether current inputs are in region of applicability of selected htc correlation
        /// </summary>
        /// <param name="TFAHTCenum">Air correlation selected from TFAHTCCorrelations enum</param>
        /// <param name="msg">string to output error/warning messages</param>
        /// <param name="hxData"></param>
        /// <returns></returns>
        private static bool CheckTFAHTC(TFAHTCCorrelations TFAHTCenum, ref string msg, HXData hxData)
		{
			StringBuilder sb = new StringBuilder();
			switch (TFAHTCenum)
			{
				case TFAHTCCorrelations.KimYounWebbPlainWavyFinHTC:
					return CheckKimYounWebbPlainWavyFinHTC(ref msg, hxData);
				case TFAHTCCorrelations.ChangWangLouverFinHTC:
					return CheckWangChangLouverFin(ref msg, hxData);
				case TFAHTCCorrelations.WangChiChangPlateFinHTC:
					return CheckWangChiChangPlateFin(ref msg, hxData);
				case TFAHTCCorrelations.WangLeeSlitFin:
					return CheckWangLeeSlitFin(ref msg, hxData);
				// As in the two-phase heat transfer dispatcher, the notice built here never
				// reaches msg.
				default:
					sb.Append("Correlation information not available or correlation not built-in");
					sb.Append(Environment.NewLine);
					return true;
			}
		}

		/// <summary>
		/// Checks for HTC validity of Kim Youn Webb correlation
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		/// <returns></returns>
		private static bool CheckKimYounWebbPlainWavyFinHTC(ref string msg, HXData hxData)
		{
			#region Variables
			double tubeOD = hxData.TubeFinGeometryData.TubeOD;						// Tube outer diameter
			double st = hxData.TubeFinGeometryData.TubeVerticalSpacing;				// Tube vertical spacing
			double sl = hxData.TubeFinGeometryData.TubeHorizontalSpacing;			// Tube horizontal spacing
			double s = hxData.FinData.FinSpacing;									// Fin spacing
			// NColumns is used as the row count N in every range check below.
			int nRows = hxData.NColumns;											// Tube rows in the coil
			#endregion
			StringBuilder sb = new StringBuilder();
			// The fin type is tested by its raw int code; only codes 0 and 2 are checked, and any
			// other fin type passes with no warnings.
			if (hxData.FinData.FinType == 0)
			{
				// The limits for fewer than three rows differ from those for three or more, so the
				// row count picks which set of St/Sl, St/D and s/D bounds applies.
				if (nRows < 3)
				{
					//Check ratio of tube vertical spacing to tube horizontal spacing
					if ((st / sl < 1.154) | (st / sl > 1.654))
					{
						sb.Append("Ratio of Vertical Spacing to Horizontal Spacing out of bounds (1.154 <= St/Sl <= 1.654");
						sb.Append(Environment.NewLine);
					}
					//Check Ratio of Tube Vertical Spacing to Tube Diameter
					if ((st / tubeOD < 2.399) | (st / tubeOD > 2.877))
					{
						sb.Append("Ratio of Vertical Spacing to Tube Diameter out of range (2.399 <= St/D <= 2.877");
						sb.Append(Environment.NewLine);
					}
					//Check ratio of fin spacing to tube outer diameter
					if ((s / tubeOD < 0.135) | (s / tubeOD > 0.3))
					{
						sb.Append("Ratio of Fin Spacing to Tube Diameter out of range (0.135 <= s/D <= 0.3");
						sb.Append(Environment.NewLine);
					}
				}
				else if (nRows >= 3)
				{
					//Check ratio of tube vertical spacing to tube horizontal spacing
					if ((st / sl < 0.857) | (st / sl > 1.654))
					{
						sb.Append("Ratio of Vertical Spacing to Horizontal Spacing out of bounds (0.857 <= St/Sl <= 1.654");
						sb.Append(Environment.NewLine);
					}
					//Check Ratio of Tube Vertical Spacing to Tube Diameter
					if ((st / tubeOD < 1.996) | (st / tubeOD > 2.881))
					{
						sb.Append("Ratio of Vertical Spacing to Tube Diameter out of range (1.996 <= St/D <= 2.881");
						sb.Append(Environment.NewLine);
					}
					//Check ratio of fin spacing to tube outer diameter
					if ((s / tubeOD < 0.081) | (s / tubeOD > 0.641))
					{
						sb.Append("Ratio of Fin Spacing to Tube Diameter out of range (0.081 <= s/D <= 0.641");
						sb.Append(Environment.NewLine);
					}
				}
			}
			else if (hxData.FinData.FinType == 2)
			{
				double pd = hxData.FinData.FinPatternDepth;
				double xf = hxData.FinData.FinProjectedLength;
				// Configuration 0 is compared as a raw int, so it uses the same code as the inline
				// layout in the pressure drop check.
				if (hxData.TubeFinGeometryData.Configuration == 0)
				{
					//Check Total Number of tube rows
					if ((nRows < 1) | (nRows > 4))
					{
						sb.Append("Number of tubes exceeds range (N <=4)");
						sb.Append(Environment.NewLine);
					}
					//Check ratio of fin spacing to tube outer diameter
					if ((s / tubeOD < 0.318) | (s / tubeOD > 0.440))
					{
						sb.Append("Ratio of fin spacing and tube outer diameter is out of range (0.318 <= s/D <= 0.440)");
						sb.Append(Environment.NewLine);
					}
					//Check ratio of Fin pattern depth to fin spacing
					if ((pd / s < 0.391) | (pd / s > 0.541))
					{
						sb.Append("Ratio of fin pattern depth and fin spacing is out of range (0.391 <= Pd/s <= 0.541)");
						sb.Append(Environment.NewLine);
					}
				}
				else
				{ //for a staggered configuration
					//Check Total Number of tube rows
					if ((nRows < 1) | (nRows > 4))
					{
						sb.Append("Number of tubes exceeds range (N <=4)");
						sb.Append(Environment.NewLine);
					}
					//Check ratio of fin spacing to tube outer diameter
					if ((s / tubeOD < 0.15) | (s / tubeOD > 0.33))
					{
						sb.Append("Ratio of fin spacing and tube outer diameter is out of range (0.15 <= s/D <= 0.33)");
						sb.Append(Environment.NewLine);
					}
					//Check ratio of Fin pattern depth to fin spacing
					if ((pd / s < 0.23) | (pd / s > 1.21))
					{
						sb.Append("Ratio of fin pattern depth and fin spacing is out of range (0.23 <= Pd/s <= 1.21)");
						sb.Append(Environment.NewLine);
					}
					//Check ratio of horizontal spacing and vertical spacing
					if ((st / sl < 1.16) | (st / sl > 1.33))
					{
						sb.Append("Ratio of vertical spacing to horizontal spacing is out of range (1.16 <= St/Sl <= 1.33)");
						sb.Append(Environment.NewLine);
					}
					//check ratio of Fin projected length and fin pattern depth
					if ((xf / pd < 1.44) | (xf / pd > 10))
					{
						sb.Append("Ratio of Fin pattern length to fin pattern depth is out of range (1.44 <= Xf/Pd <= 10.0)");
						sb.Append(Environment.NewLine);
					}
				}
			}
			msg = sb.ToString();

			return sb.Length > 0 ? false : true;
		}

		#endregion
		
		#region Air DP

		/// <summary>
		/// Validates the selected tube-fin air pressure drop correlation with given geometry
		/// </summary>
		/// <param name="TFADPenum"></param>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		/// <returns></returns>
		private static bool CheckTFADP(TFADPCorrelations TFADPenum, ref string msg, HXData hxData)
		{
			StringBuilder sb = new StringBuilder();
			switch (TFADPenum)
			{
				case TFADPCorrelations.KimYounWebbPlainWavyFinDP:
					return CheckKimYounWebbPlainWavyFinDP(ref msg, hxData);
				case TFADPCorrelations.WangChangLouverFinDP:
					return CheckWangChangLouverFin(ref msg, hxData);
				case TFADPCorrelations.WangChiChangPlateFin:
					return CheckWangChiChangPlateFin(ref msg, hxData);
				case TFADPCorrelations.WangLeeSlitFin:
					return CheckWangLeeSlitFin(ref msg, hxData);
				// Unknown correlations count as valid, and this branch leaves msg unchanged.
				default:
					return true;
			}
		}

		/// <summary>
		/// Checks the given input for wang lee slit fin correlation
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		static bool CheckWangLeeSlitFin(ref string msg, HXData hxData)
		{
			StringBuilder sb = new StringBuilder();
			//Check if fin type is slit fin
			FinType sliOriginalCase = (FinType)hxData.FinData.FinType;
			// A wrong fin type returns at once, so none of the range checks run.
			if (sliOriginalCase != FinType.SlitFin)
			{
				AppendMessage(sb, "Selected correlation is not valid for fin type: " + sliOriginalCase.ToString());
				msg = sb.ToString();
				return false;
			}
			//Check range of inputs
			double Pl = hxData.TubeFinGeometryData.TubeHorizontalSpacing;
			double Pt = hxData.TubeFinGeometryData.TubeVerticalSpacing;
			double Fin_Thickness = hxData.FinData.FinThickness;
			int Num_Ban = hxData.TotalTubes;
			double Sh = hxData.FinData.SlitHeight;
			double Ss = hxData.FinData.SlitWidth;
			int Sn = hxData.FinData.SlitCount;
			// Fin pitch is spacing plus thickness. Example: 0.0015 m spacing and 0.00012 m
			// thickness give 0.00162 m, inside 1.2 to 2.5 mm.
			double Fin_Pitch = hxData.FinData.FinSpacing + hxData.FinData.FinThickness;
			// The collar diameter adds one fin thickness on each side of the tube. Example: OD
			// 0.00952 m and thickness 0.00012 m give Dc = 0.00976 m.
			double Dc = hxData.TubeFinGeometryData.TubeOD + 2 * Fin_Thickness;
			if ((Dc < 0.00752) || (Dc > 0.0164))
			{
				// AppendMessage and Append with NewLine give the same line format, so the two
				// styles can be mixed in one builder.
				AppendMessage(sb, "Fin Collar Diameter is out of range (7.52mm <= Dc <= 16.4mm)");
			}
			if ((Fin_Pitch < 0.0012) || (Fin_Pitch > 0.0025))
			{
				AppendMessage(sb, "Fin Pitch is out of range (1.2mm <= Fin Pitch <= 2.5mm)");
			}
			if ((Pt < 0.020) || (Pt > 0.038))
			{
				AppendMessage(sb, "Tube Vertical Spacing is out of range (20mm <= Pt <= 38mm)");
			}
			if ((Pl < 0.0127) || (Pl > 0.033))
			{
				AppendMessage(sb, "Tube Horizontal Spacing is out of range (12.7mm <= Pl <= 33mm)");
			}
			if ((Fin_Thickness < 0.00011) || (Fin_Thickness > 0.0002))
			{
				sb.Append("Fin Thickness is out of range (0.11mm <= Fin Thickness <= 0.2mm)");
				sb.Append(Environment.NewLine);
			}
			if ((Sh < 0.00099) || (Sh > 0.0020))
			{
				sb.Append("Slit Height is out of range (0.99mm <= Sh <= 2.0mm)");
				sb.Append(Environment.NewLine);
			}
			if ((Ss < 0.0010) || (Ss > 0.0022))
			{
				sb.Append("Slit Width is out of range (1mm <= Ss <= 2.2mm)");
				sb.Append(Environment.NewLine);
			}
			if ((Sn < 3) || (Sn > 6))
			{
				sb.Append("Slit Count is out of range (3 <= Sn <= 6mm)");
				sb.Append(Environment.NewLine);
			}
			msg = sb.ToString();
			return sb.Length > 0 ? false : true;
		}


		/// <summary>
		/// Checks the wang chi chang plate fin correlation
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		static bool CheckWangChiChangPlateFin(ref string msg, HXData hxData)
		{
			StringBuilder sb = new StringBuilder();
			//Check if fin type is plate fin and config is staggered
			FinType wcOriginalCase = (FinType)hxData.FinData.FinType;
			if ((wcOriginalCase != FinType.PlainFinOrPerforated))
			{
				AppendMessage(sb, "Selected correlation is not valid for fin type: " + wcOriginalCase.ToString());
				msg = sb.ToString();
				return false;
			}
			// The inline test comes after the fin type test, so a coil with the wrong fin type
			// reports only the fin type message.
			if (hxData.TubeFinGeometryData.Configuration == (int)TubeConfiguration.Inline)
			{
				AppendMessage(sb, "Correlation is not valid for Inline tube configuration.");
				msg = sb.ToString();
				return false;
			}
			//Check inputs
			double Dt = hxData.TubeFinGeometryData.TubeOD;
			double Hs = hxData.TubeFinGeometryData.TubeHorizontalSpacing;
			double Vs = hxData.TubeFinGeometryData.TubeVerticalSpacing;
			double Fin_Pitch = hxData.FinData.FinSpacing + hxData.FinData.FinThickness;
			// This check counts NColumns as banks, as the Kim-Youn-Webb checks do for the row
			// count.
			int NumberBanks = hxData.NColumns;
			if ((Dt < 0.00635) || (Dt > 0.0127))
			{
				AppendMessage(sb, "Tube Diameter is out of range (6.35mm <= D <= 12.7mm)");
			}
			if ((Hs < 0.0177) || (Hs > 0.03145))
			{
				AppendMessage(sb, "Horizontal Spacing is out of range (17.7mm <= Hs <= 31.45mm)");
				// AppendMessage already ends the line, so this extra NewLine leaves a blank line
				// after the message.
				sb.Append(Environment.NewLine);
			}
			if ((Vs < 0.0124) || (Vs > 0.0275))
			{
				sb.Append("Vertical Spacing is out of range (12.4mm <= Vs <= 27.5mm)");
				sb.Append(Environment.NewLine);
			}
			if ((Fin_Pitch < 0.00119) || (Fin_Pitch > 0.0087))
			{
				AppendMessage(sb, "Fin Pitch is out of range (1.19mm <= FinPitch <= 8.7mm)");
				sb.Append(Environment.NewLine);
			}
			if ((NumberBanks < 1) || (NumberBanks > 6))
			{
				AppendMessage(sb, "Number of columns/banks is out of range (1 <= N <= 6)");
			}

			msg = sb.ToString();
			return sb.Length > 0 ? false : true;

		}

		/// <summary>
		/// Checks the wang chi chang louver fin correlation
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		static bool CheckWangChangLouverFin(ref string msg, HXData hxData)
		{
			StringBuilder sb = new StringBuilder();
			//Check inputs given
			double Dt = hxData.TubeFinGeometryData.TubeOD;
			double Hs = hxData.TubeFinGeometryData.TubeHorizontalSpacing;
			double Vs = hxData.TubeFinGeometryData.TubeVerticalSpacing;
			double Fin_Pitch = hxData.FinData.FinSpacing + hxData.FinData.FinThickness;
			double Lh = hxData.FinData.LouverHeight;
			double Lp = hxData.FinData.LouverPitch;
			// Unlike the other fin checks, the fin type is tested after the geometry has been
			// read, but it still returns before any range check runs.
			if (hxData.FinData.FinType != (int)FinType.Louver)
			{
				AppendMessage(sb, "Selected correlation is valid for louver fins only.");
				msg = sb.ToString();
				return false;
			}
			if ((Dt < 0.0069) || (Dt > 0.0104))
			{
				sb.Append("Tube Diameter is out of range (6.9mm <= D <= 10.4mm)");
				sb.Append(Environment.NewLine);
			}
			if ((Hs < 0.0177) || (Hs > 0.0254))
			{
				AppendMessage(sb, "Horizontal Spacing is out of range (17.7mm <= Hs <= 25.4mm)");
				sb.Append(Environment.NewLine);
			}
			if ((Vs < 0.0127) || (Vs > 0.022))
			{
				AppendMessage(sb, "Vertical Spacing is out of range (12.7mm <= Vs <= 22.0mm)");
				sb.Append(Environment.NewLine);
			}
			if ((Fin_Pitch < 0.0012) || (Fin_Pitch > 0.00249))
			{
				sb.Append("Fin Pitch is out of range (1.2mm <= FinPitch <= 2.49mm)");
				sb.Append(Environment.NewLine);
			}
			if ((Lp < 0.0017) || (Lp > 0.00375))
			{
				AppendMessage(sb, "Louver Pitch is out of range (1.7mm <= Louver Pitch <= 3.75mm)");
				sb.Append(Environment.NewLine);
			}
			if ((Lh < 0.00079) || (Lh > 0.0014))
			{
				AppendMessage(sb, "Louver Height is out of range (0.79mm <= Louver Height <= 1.4mm)");
				sb.Append(Environment.NewLine);
			}

			msg = sb.ToString();
			return sb.Length > 0 ? false : true;
		}

		/// <summary>
		/// Checks the kim youn webb wavy fin correlation
		/// </summary>
		/// <param name="msg"></param>
		/// <param name="hxData"></param>
		private static bool CheckKimYounWebbPlainWavyFinDP(ref string msg, HXData hxData)
		{
			#region Variables

			double tubeOD = hxData.TubeFinGeometryData.TubeOD;						// Tube outer diameter
			double st = hxData.TubeFinGeometryData.TubeVerticalSpacing;				// Tube vertical spacing
			double sl = hxData.TubeFinGeometryData.TubeHorizontalSpacing;			// Tube horizontal spacing
			double s = hxData.FinData.FinSpacing;									// Fin spacing
			int nRows = hxData.NColumns;											// Tube rows in the coil

			#endregion
			StringBuilder sb = new StringBuilder();
			//Check if FinType is for wavy fins
			FinType wavyOriginalCase = (FinType)hxData.FinData.FinType;
			// Both plain and herringbone wavy fins pass this guard; every other type returns false
			// at once.
			if ((FinType.WavyHerringbone != wavyOriginalCase) && (FinType.PlainFinOrPerforated != wavyOriginalCase))
			{
				AppendMessage(sb,"Selected correlation is not valid for fin type: " + ((FinType)hxData.FinData.FinType).ToString());
				msg = sb.ToString();
				return false;
			}

			// The plain-fin limits here are not split by row count, unlike the heat transfer check
			// for fin type 0.
			if (hxData.FinData.FinType == (int)FinType.PlainFinOrPerforated)
			{
				//Check ratio of tube vertical spacing to tube horizontal spacing
				if ((st / sl < 0.857) | (st / sl > 1.654))
				{
					sb.Append("Ratio of Vertical Spacing to Horizontal Spacing out of bounds (0.857 <= St/Sl <= 1.654");
					sb.Append(Environment.NewLine);
				}
				//Check Ratio of Tube Vertical Spacing to Tube Diameter
				if ((st / tubeOD < 1.966) | (st / tubeOD > 2.876))
				{
					sb.Append("Ratio of Vertical Spacing to Tube Diameter out of range (1.966 <= St/D <= 2.876");
					sb.Append(Environment.NewLine);
				}
				//Check ratio of fin spacing to tube outer diameter
				if ((s / tubeOD < 0.081) | (s / tubeOD > 0.641))
				{
					sb.Append("Ratio of Fin Spacing to Tube Diameter out of range (0.081 <= s/D <= 0.641");
					sb.Append(Environment.NewLine);
				}
			}
			else if (hxData.FinData.FinType == (int)FinType.WavyHerringbone)
			{
				double pd = hxData.FinData.FinPatternDepth;
				double xf = hxData.FinData.FinProjectedLength;
				if (hxData.TubeFinGeometryData.Configuration == (int)TubeConfiguration.Inline)
				{
					//Check Total Number of tube rows
					if ((nRows < 1) | (nRows > 4))
					{
						sb.Append("Number of tubes exceeds range (N <=4)");
						sb.Append(Environment.NewLine);
					}
					//Check ratio of fin spacing to tube outer diameter
					if ((s / tubeOD < 0.318) | (s / tubeOD > 0.440))
					{
						sb.Append("Ratio of fin spacing and tube outer diameter is out of range (0.318 <= s/D <= 0.440)");
						sb.Append(Environment.NewLine);
					}
					//Check ratio of Fin pattern depth to fin spacing
					if ((pd / s < 0.391) | (pd / s > 0.541))
					{
						sb.Append("Ratio of fin pattern depth and fin spacing is out of range (0.391 <= Pd/s <= 0.541)");
						sb.Append(Environment.NewLine);
					}
				}
				else
				{ //for a staggered configuration
					//Check Total Number of tube rows
					if ((nRows < 1) | (nRows > 8))
					{
						AppendMessage(sb, "Number of tubes exceeds range (N <=8)");
					}
					//Check ratio of fin spacing to tube outer diameter
					if ((s / tubeOD < 0.11) | (s / tubeOD > 0.33))
					{
						AppendMessage(sb, "Ratio of fin spacing and tube outer diameter is out of range (0.11 <= s/D <= 0.33)");
					}
					//Check ratio of Fin pattern depth to fin spacing
					if ((pd / s < 0.29) | (pd / s > 1))
					{
						AppendMessage(sb, "Ratio of fin pattern depth and fin spacing is out of range (0.29 <= Pd/s <= 1.0)");
					}
					//Check ratio of horizontal spacing and vertical spacing
					if ((st / sl < 1.16) | (st / sl > 1.33))
					{
						AppendMessage(sb, "Ratio of vertical spacing to horizontal spacing is out of range (1.16 <= St/Sl <= 1.33)");
					}
					//check ratio of Fin projected length and fin pattern depth
					if ((xf / pd < 3.23) | (xf / pd > 5.65))
					{
						AppendMessage(sb, "Ratio of Fin pattern length to fin pattern depth is out of range (3.23 <= Xf/Pd <= 5.65)");
					}
				}
			}

			msg = sb.ToString();
			return sb.Length > 0 ? false : true;
		}



        #endregion
    }
}
