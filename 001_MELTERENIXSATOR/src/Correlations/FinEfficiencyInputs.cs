using MELTEREN.Geometry;
using MELTEREN.Units;

namespace MELTEREN.IXSATOR.Correlations
{
	/// <summary>
	/// A plain data holder for fin efficiency calculations. The per-tube arrays are indexed by tube
	/// and are null unless the caller assigns them.
	/// </summary>
	public class FinEfficiencyInputs
	{
		public int HXType;
		public int Refrigerant;
		public int Rows;
		public int Columns;
		public int Segments;
		public int TubeConfiguration;
		public int FinType;
        public int FinHasHoles;
        public int FinCollarType;

		//// Tube-Fin
		public double TubeID;
		public double TubeOD;
		public double TubeLength;
		public double TubeHorizontalSpacing;
		public double TubeVerticalSpacing;

		public double TubeHeight;	// flat tube
		public double TubeWidth;


		public double FinThickness;								// used in Plain, Wire, while FinHeight & FinWidth are used
		/// <summary>
		/// The comment on this field says FPI, while the field shares its name with
		/// AirHTCDPInputs.FinSpacing. Check which meaning the caller fills before using it.
		/// </summary>
		public double FinSpacing;								// FPI
		public double FinPatternDepth;						// louver fin
		public double FinProjectedLength;					// louver fin
		
		public double TubeThermalConductivity;				// W/m-K		// used to be called tubeConductivity
		public double FinThermalConductivity;				// W/m-K

		public double FinHeight;							// these 3 are new (took out from FinDimensions array[])
		public double FinWidth;
		public double FinDepth;

		public double FinArea;
		public double TubeArea;

		public double TotalArea;							// used in Plain and Wire		//was (totalArea) in WebbAHTC

		public double HTCAir;

		public double[] TubeIDs; // (tube)[]
		public double[] TubeODs; // (tube)[]

		/// <summary>
		/// array of dimensions for fin where [fin height], [fin width] is the tube index [ [fin height], [fin width] ]
		/// </summary>
		public PointD[] FinDimensions;
	}
}
