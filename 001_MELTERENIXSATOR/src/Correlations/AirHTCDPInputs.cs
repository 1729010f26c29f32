using MELTEREN.Diagnostics;
using System.Collections.Generic;
using MELTEREN.Geometry;
using MELTEREN.Units;

namespace MELTEREN.IXSATOR.Correlations
{
	/// <summary>
	/// All the inputs for the correlation methods on the air-side.
	/// Includes all parameters that can be editied (such as tube height, width, id),
	/// state point info such as temperature, and physical properties such as density and viscosity
	/// Another grouping is that of constant norms such a minimum free area or face area that are set by other variables
	/// Also included in here are user-determined parameter sets
	/// </summary>
	public class AirHTCDPInputs
	{
		/// <summary>
		/// The FinType values the fits compare against, as ints like the FinType field.
		/// </summary>
		public static class FinTypeEnum
		{
			public const int FlatPlate = (int)MELTEREN.IXSATOR.FinType.FlatPlateFins;
			public const int WavyHB = (int)MELTEREN.IXSATOR.FinType.WavyHerringbone;
			public const int SlitFin = (int)MELTEREN.IXSATOR.FinType.SlitFin;
		}
		#region Public Member Variables
		public int HXType;
		public int Refrigerant;

		// heat exchanger
		public int Rows;
		public int Columns;
		/// <summary>
		/// Rows*Columns and Segments set the inclusive upper bounds of the 1-based loops in the air
		/// HTC methods.
		/// </summary>
		public int Segments;

		public int TubeConfiguration;
		/// <summary>
		/// This holds an HXWireFinAirConfiguration value as an int. Values not handled by a
		/// correlation cause an ArgumentException.
		/// </summary>
		public int AirFlowHXConfiguration;
		public int TotalTubes;
		/// <summary>
		/// This is the only air input that is mapped for range validation in
		/// HXCorrelationValidator.
		/// </summary>
		public int FinType;
		public int UserParameter1;
		public double UserParameter2;

		// Tube 
		public double TubeLength;
		public double TubeID;
		public double TubeOD;
		public double SegmentLength;
		public double TubeHorizontalSpacing;
		public double TubeVerticalSpacing;
		public double BankHorizontalSpacing;				// this is the dimension from centerline of one row to another in the bank
		public double TubeHeight;							// flat tube height
		public double TubeWidth;							// flat tube width
		/// <summary>
		/// This is fin spacing, NOT fpi!
		/// </summary>
		public double FinSpacing;							// plain fin
		public double FinThickness;							// plain fin, wire fin
		public double FinPatternDepth;						// louver fin
		public double FinProjectedLength;					// louver fin
		public double LouverHeight;							
		public double LouverPitch;
		public double LouverAngle;
		public double LouverLength;
		public double AirSegmentVelocity;
		public double AirAvgVelocity;
		public double AirTemperature;
		public double AirConductivity;
		public double AirViscosity;
		public double AirDensity;
		public double AirSpecificHeat;

		public double FinHeight;							// slit fin
		public double FinWidth;
		public double FinDepth;
		public double WireDiameter;							// wire fin
		public int SlitCount;								// slit fin
		public double SlitHeight;							// slit fin
		public double SlitWidth;							// slit fin

        public double LouverCount;							// louver square - V rib

		public double LouverSquareVFlatWidth;				// louver square - V rib
		public double LouverSquareVInsideRadius;			// louver square - V rib
		public double LouverSquareVHalfAngle;				// louver square - V rib

		public int LouverSquareVUseEdges;					// louver square - V rib


		// This property corresponds to the local variable variable name in HXCalc

		public double CalculatedfFactor;
		public double CalculatedjFactor;
		public double CalculatedRe;

		// internal, hidden properties 
		protected int mMCHasExtendedFins;

		// Properties defined after TubeIDS, TubeODS arrays
		#endregion
		#region Arrays
		public double[] TubeIDs; // (tube)[]
		public double[] TubeODs; // (tube)[]

		/// <summary>
		/// array of dimensions for fin [ [fin height], [fin width] ]
		/// It is an array (tube) of arrays (height, width)
		/// </summary>
		public PointD[] FinDimensions;
		public int TubeIndex; // index of tube currently being worked on (used by SegmentHeatTransferRate & RefrigCalcGetPropsArg)
		public int SegmentIndex;	// index of segment currently beign worked on (used by SegmentHeatTransferRate & RefrigCalcGetPropsArg)
		// this is a new value based on the inputs given in the fin geometry dialogs
		public double SpineFinWidth; // width of spine fins (in function of tube arrangement, tube spacing and tube ODs)
		public double SpineFinStretchRatio; // proportionnaly to the stretching of fins around tubes, if the tubes are not staggered
		public double SpineFinOD; // OD of a ring that would inscribe the spine areas of the fins
		#endregion
		#region Read-Only Properties
		public double FinArea;
		public double TubeArea;

		/// <summary>
		/// The divisor used to turn face velocity into core velocity. It must be nonzero for the
		/// HTC methods.
		/// </summary>
		public double MinimumFreeFlowArea;
		public double FaceArea;

		/// <summary>
		/// The wire-fin efficiency divides by this value, so zero gives an infinite fin parameter.
		/// </summary>
		public double FinThermalConductivity; // used by webb_TubeFinHxAnalysis

		public double Condensate;
		public double AvgRelativeHumidity;

		// For external fin heat exchangers only
		public string UserFinName;
		public Dictionary<string, DimensionedValue> UserParameters;
		#endregion
		#region Properties
		public int MCHasExtendedFins
		{
			get { return mMCHasExtendedFins; }
			set { mMCHasExtendedFins = value; }
		}
		#endregion
		public AirHTCDPInputs()
		{
		}
	}
}
