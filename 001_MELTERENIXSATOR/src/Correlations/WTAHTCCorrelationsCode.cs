using System;
using MELTEREN.Diagnostics;

namespace MELTEREN.IXSATOR.Correlations
{
	#region Wire Air HTC Correlation Methods
	// All methods in this class must have a specific set of parameters, in the order shown below.
	// parameter list: ( inputs as defined in the class AirHTCDPInputs,
	//                   inVAir - as "element" indexed ([SegmentNumber,TubeNumber]) array of air mass flow rates,
	//                   outputHTC - as element indexed ([SegmentNumber,TubeNumber]) array to return the calculated air - side HTC  )

	internal class WTAHTCCorrelationsCode
	{
		#region Air-Side HTC correlation
		// HX Type = WireFinTube
		public static void HokeClausingWireHTC(AirHTCDPInputs inputs, double[,] inVAir, double[,] outputHTC)
		{
			// Inputs
			int nseg = inputs.Rows * inputs.Columns;
			// The loops run from 1 to these counts inclusive, so inVAir and outputHTC must be
			// sized at least [Rows*Columns+1, Segments+1]; index 0 in either dimension is never
			// read or written.
			int nhor = inputs.Segments;
			double Dw = inputs.WireDiameter;
			double Sf = inputs.FinSpacing;
			double Afai = inputs.FaceArea;
			// Amin must be nonzero. Air speed through the core is face speed scaled by
			// FaceArea/MinimumFreeFlowArea, for example 2 m/s * 0.5 / 0.25 = 4 m/s.
			double Amin = inputs.MinimumFreeFlowArea;

			// suction air properties
			double deltao = 0;
			double rhoaut = inputs.AirDensity;
			double muaut = inputs.AirViscosity;
			double kaut = inputs.AirConductivity;

			// Only Crossflow is handled. Any other configuration, Mixed included, throws instead
			// of leaving outputHTC unfilled.
			switch (inputs.AirFlowHXConfiguration)
			{
				case (int)HXWireFinAirConfiguration.AllCross:
					{
						double C3 = 0.259 - 0.232 * System.Math.Cos(deltao) * System.Math.Exp(-0.00289 * Math.Pow(deltao, 2)); // for mixed air-flow
						double n = 0.55 + 0.269 * System.Math.Cos(deltao) * System.Math.Exp(-0.00597 * Math.Pow(deltao, 2));//for mixed air-flow
						// With C1 = 100, the factor (1 - C1*exp(-C2*Sf/Dw)) is negative when Sf/Dw
						// is below ln(100)/2.32, about 1.98. For example, Sf/Dw = 1 gives 1 -
						// 100*0.098, about -8.8.
						double C1 = 100; // in original design
						double C2 = 2.32;// in original design

						for (int idx = 1; idx <= nseg; idx++)
						{
							for (int ncir = 1; ncir <= nhor; ncir++)
							{
								//Face air velocity
								double uair = inVAir[idx, ncir];
								//Air velocity through min free flow area
								double vair = Afai * uair / Amin;

								// Reynold's number

								double Reair = rhoaut * vair * Dw / muaut;

								//Calculates o.d tube air htc
								double o = C3 * Math.Pow(Reair, n) * (1.0 - C1 * System.Math.Exp(-C2 * Sf / Dw));

								// Nussult's number calculation
								// special for small diameter wire
								double hair = o * kaut / Dw;
								//Outputs air side htc
								outputHTC[idx, ncir] = hair;
							}
						}
					}
					break;
				default:
					{
						throw (new System.ArgumentException("Cannot calculate Air side HTC : Invalid HX Tube Air Flow Configuration"));
					}
			}
			return;
		}
		// HX Type = WireFinTube
		public static void LeeYunEtAlWireHTC(AirHTCDPInputs inputs, double[,] inVAir, double[,] outputHTC)
		{
			// Add any specific inputs checks needed
			double deltao, Reao1, Nuao, Reafd, Nuaaf, Reawd, C;
			double HTCa, s;
			int ir, ic, ncir, nseg; // row, port, segment, horizontal tube count, segment count
			double OD, Dw, Sf, Sl, St, A, Af, At, Ab, At1;
			double kw, rho, Cair, mu, k;
			// ee multiplies the tube-surface term in both arrangements. For Mixed it also
			// multiplies the wire-fin term.
			double ee = 1.3;
			// As in HokeClausingWireHTC, the loops are 1-based and inclusive, so both arrays need
			// room for index nseg and index ncir.
			nseg = inputs.Rows * inputs.Columns;
			ncir = inputs.Segments;
			OD = inputs.TubeOD;
			Dw = inputs.WireDiameter;
			Sf = inputs.FinSpacing;
			Sl = inputs.TubeVerticalSpacing;
			St = inputs.TubeHorizontalSpacing;
			A = inputs.FaceArea;
			Ab = inputs.MinimumFreeFlowArea;
			At = inputs.TubeArea;
			Af = inputs.FinArea;
			// At1 is the total air-side area and divides the area-weighted blend of fin and tube
			// coefficients below, so TubeArea + FinArea must not be zero.
			At1 = At + Af;
			kw = inputs.FinThermalConductivity;
			rho = inputs.AirDensity;
			Cair = inputs.AirSpecificHeat;
			mu = inputs.AirViscosity;
			k = inputs.AirConductivity;
			// Pr = cp*mu/k, for example 1006*1.8e-5/0.026, which is about 0.70.
			double Pr = Cair * mu / k;

			// NOTE: This calculation now used only for wire-fin-tube
			switch ((int)inputs.AirFlowHXConfiguration)
			{
				case (int)HXWireFinAirConfiguration.AllCross:
				case (int)HXWireFinAirConfiguration.TubeCross:
					{
						for (ir = 1; ir <= nseg; ir++)
						{
							for (ic = 1; ic <= ncir; ic++)
							{

								// Face velocity of air
								s = inVAir[ir, ic];
								// Air velocity through min free flow area
								double vair = A * s / Ab;

								//Re for FMC
								Reao1 = rho * vair * OD / mu;
																 //Re for wire coil
								Reawd = rho * vair * Dw / mu;

								//O.D calculation
								deltao = 0.063 * Math.Pow(Reao1, 0.37);

								// O.D Nusselt number calculation
								if (Reawd < 40.0)
								{
									C = 0.75;
									s = 0.4;
								}
								else if (Reawd >= 40.0 && Reawd < 1000.0)
								{
									C = 0.52;
									s = 0.5;
								}
								else if (Reawd >= 1000.0 && Reawd < 200000.0)
								{
									C = 0.26;
									s = 0.6;
								}
								else
								{
									C = 0.023;
									s = 0.8;
								}
								// These variables are named Nu, but each is multiplied by k/D, so
								// each already holds a heat transfer coefficient.
								Nuaaf = C * Math.Pow(Reawd, s) * Math.Pow(Pr, 0.37) * k / Dw;
								Nuao = C * Math.Pow(Reao1, s) * Math.Pow(Pr, 0.37) * k / OD;

								// This calculation is for wire fun
								double hf = System.Math.Sqrt(4.0 * Nuaaf / (Dw * kw)); //  wire fin calculation
								double n2 = Math.Tanh(hf * Sl / 2.0) / (hf * Sl / 2.0);

								// The outer switch already limits the configuration to Crossflow
								// or Mixed, so the default here cannot run.
								switch ((int)inputs.AirFlowHXConfiguration)
								{
									case (int)HXWireFinAirConfiguration.AllCross:
										// In crossflow, the wire-fin coefficient is scaled by
										// deltao = 0.063*Re_OD^0.37 instead of ee. For example,
										// Re_OD = 1000 gives deltao of about 0.81.
										HTCa = ((deltao * Nuaaf * n2 * Af) + (ee * Nuao * At)) / At1;// wire fin tube
										break;
									case (int)HXWireFinAirConfiguration.TubeCross:
										HTCa = ((ee * Nuaaf * n2 * Af) + (ee * Nuao * At)) / At1;// wire fin tube
										break;
									default:
										HTCa = (0); // Never reached, but added to prevent compilier error
										break;
								}
								outputHTC[ir, ic] = HTCa;
							}
						}
					}
					break;
				default:
					{
						throw (new System.ArgumentException("Invalid HX Tube Air Flow Configuration"));
					}
			}
		}
		#endregion
		#region Air-Side Pressure Drop Correlation
		#endregion
	}
	#endregion
}
