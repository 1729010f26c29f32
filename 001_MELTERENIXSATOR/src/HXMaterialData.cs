/*
 * Stores the tube and fin material properties of a heat exchanger (conductivities, surface
 * roughness, fouling resistance, a rifling flag, densities and prices) plus a cost library path
 * and class name. Every property is a plain get/set over its field, with no validation or unit
 * conversion. The class is serializable and offers a memberwise Clone.
 */
using System;
using System.Runtime.InteropServices;

namespace MELTEREN.IXSATOR
{
    /// <summary>
    /// AutoDual makes COM clients see the public properties and Clone through a generated dual
    /// class interface, so reordering or removing members changes that interface.
    /// </summary>
    [Serializable, ClassInterface(ClassInterfaceType.AutoDual)]
    public class HXMaterialData : ICloneable
    {
        private double mTubeThermalConductivity = 380; // Default value is 380
        private double mFinThermalConductivity = 237; // Default value is 237
        private double mTubeSurfaceRoughness; // Default value is 0 (smooth condition)
        private double mTubeFoulingResistance; // Default value is 0.0
        /// <summary>
        /// Kept as an int rather than a bool, with 0 as the starting value; any integer is
        /// accepted.
        /// </summary>
        private int mTubesAreRifled = 0;

        // Cost data
        private double mTubeMaterialDensity = 8900;
        private double mFinMaterialDensity = 2700;
        /// <summary>
        /// Left at the default 0 until set, unlike the other prices and densities.
        /// </summary>
        private double mRefrigerantPrice;
        private double mTubeMaterialPrice = 6; // USD/kg
        private double mFinMaterialPrice = 4; // USD/kg
        /// <summary>
        /// Both cost strings stay null until assigned, so readers must handle null.
        /// </summary>
        private string mCostLibraryPath;
        private string mCostCorrelationClassName;

        public HXMaterialData()
        {
            mFinThermalConductivity = 237.0;
            mTubeFoulingResistance = 0.0;
            mTubeSurfaceRoughness = 0.0;
            mTubeThermalConductivity = 380.0;
        }

        public int TubesAreRifled
        {
            get { return mTubesAreRifled; }
            set { mTubesAreRifled = value; }
        }

        public double TubeThermalConductivity
        {
            get { return mTubeThermalConductivity; }
            set { mTubeThermalConductivity = value; }
        }

        public double FinThermalConductivity
        {
            get { return mFinThermalConductivity; }
            set { mFinThermalConductivity = value; }
        }

        /// <summary>
        /// The property name is spelled TubeSurfaceRoughess, and callers must use that spelling.
        /// </summary>
        public double TubeSurfaceRoughess
        {
            get { return mTubeSurfaceRoughness; }
            set { mTubeSurfaceRoughness = value; }
        }

        public double FoulingResistance
        {
            get { return mTubeFoulingResistance; }
            set { mTubeFoulingResistance = value; }
        }

        public double TubeMaterialDensity
        {
            get { return mTubeMaterialDensity; }
            set { mTubeMaterialDensity = value; }
        }

        public double FinMaterialDensity
        {
            get { return mFinMaterialDensity; }
            set { mFinMaterialDensity = value; }
        }

        public double RefrigerantPrice
        {
            get { return mRefrigerantPrice; }
            set { mRefrigerantPrice = value; }
        }

        public double TubeMaterialPrice
        {
            get { return mTubeMaterialPrice; }
            set { mTubeMaterialPrice = value; }
        }

        public double FinMaterialPrice
        {
            get { return mFinMaterialPrice; }
            set { mFinMaterialPrice = value; }
        }

        public string CostLibraryPath
        {
            get { return mCostLibraryPath; }
            set { mCostLibraryPath = value; }
        }

        public string CostCorrelationClassName
        {
            get { return mCostCorrelationClassName; }
            set { mCostCorrelationClassName = value; }
        }

        #region ICloneable Members

        /// <summary>
        /// Every field is a double, an int or a string (strings are immutable), so the memberwise
        /// copy shares no mutable state with the original.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }

        #endregion

    }
}
