using System.Collections.Generic;
using MELTEREN.Units;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// All the inputs for the correlation methods that give refrigerant-side q.
    /// Includes all parameters that can be editied (such as tube high, width, id),
    /// state point info such as temperature, and geometrics of a tube such as DH, A(frontal), etc.
    /// Also included in here are user-determined parameter sets
    /// </summary>
    public class CoilCostInputs
    {
        public int HXType;
        public int Rows;
        public int Columns;
        public int TubeConfiguration;
        public int FinType;
        public double TubeID;
        public double TubeOD;
        public double TubeThickness;
        public double TubeLength;
        public double TubeHorizontalSpacing;
        public double TubeVerticalSpacing;
        public double TubeHeight;
        public double TubeWidth;
        public double FPI;
        public double FinThickness;
        public double FinSpacing;
        public double CalculatedPrimaryArea;
        public double CalculatedSecondaryArea;
        public double CalculatedFaceArea;
        public int UBendCount;
        public int HeaderCount;

        public double FinMaterialDensity;
        public double TubeMaterialDensity;
        public double TotalTubes;
        public double CalculatedTubeMaterialVolume;
        public double CalculatedFinMaterialVolume;
        
        /// <summary>
        /// This stays null unless the caller assigns it.
        /// </summary>
        public Dictionary<string, DimensionedValue> UserParameters;

        public double CalculatedHXHeight;

    }
}
