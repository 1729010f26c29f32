using System;
using System.Runtime.InteropServices;

namespace MELTEREN.IXSATOR
{
    /// <summary>
    /// Designates the physical dimensions of the air side of a heat exchanger.  Designed to fit the requirements of the Alternative BRITERIO-HX Software Toolkit
    /// </summary>
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [Serializable]
    public class HXAirSideDimensions : ICloneable
    {
        /// <summary>
        /// Stays 0.0 when built with the four-argument constructor, so a zero here means no coil
        /// face area was supplied.
        /// </summary>
        private double mCoilFaceArea;
        private int mNRows;
        private int mNSegments;
        private double mTubeLength;
        private double mVerticalSpacing;
        /// <summary>
        /// Stays null until SetTubeSegmentHeight is called; GetTubeSegmentHeight and Clone both
        /// pass that null through.
        /// </summary>
        private double[] mTubeSegmentHeight;

        /// <summary>
        /// Constructs an HXAirSideDimensions
        /// </summary>
        /// <param name="nRows">Number of rows in the air side</param>
        /// <param name="nSegments">Number of vertical segments</param>
        /// <param name="tubeLength">Length of a flattened tube (m)</param>
        /// <param name="vSpacing">Vertical Spacing between the rows (m)</param>
        public HXAirSideDimensions(int nRows, int nSegments, double tubeLength, double vSpacing) 
        {
            mNRows = nRows;
            mTubeLength = tubeLength;
            mVerticalSpacing = vSpacing;
            mNSegments = nSegments;
            mCoilFaceArea = 0.0;
        }

        /// <summary>
        /// Constructs an HXAirSideDimensions with a given Coil Face Area
        /// </summary>
        /// <param name="nRows">Number of rows in the air side</param>
        /// <param name="nSegments">Number of vertical segments</param>
        /// <param name="tubeLength">Length of a flattened tube (m)</param>
        /// <param name="vSpacing">Vertical Spacing between the rows (m)</param>
        /// <param name="coilFaceArea">Coil Face Area (m2) for users that have access and implement the correlation for air side pressure drop.   If the user does not know this value, then select the other constructor is the code or an airSideDP correlation is supposed to be used</param>
        public HXAirSideDimensions(int nRows, int nSegments, double tubeLength, double vSpacing, double coilFaceArea)
        {
            mNRows = nRows;
            mTubeLength = tubeLength;
            mVerticalSpacing = vSpacing;
            mNSegments = nSegments;
            mCoilFaceArea = coilFaceArea;
        }

        /// <summary>
        /// Sets the TubeSegmentHeight array.        
        /// </summary>
        public void SetTubeSegmentHeight(double[] heightTopToBottom) {
            // Stores the caller's array reference as given, so later changes the caller makes to
            // that array show up here.
            mTubeSegmentHeight = heightTopToBottom;
        }

        /// <summary>
        /// Gets a copy of the TubeSegmentHeight array.
        /// </summary>
        public double[] GetTubeSegmentHeight() {
            // Returns a copy so callers cannot change the stored heights through the returned
            // array.
            if (mTubeSegmentHeight != null)
            {
                return (double[])mTubeSegmentHeight.Clone();
            }
            else
                return null;
        }

        /// <summary>
        /// Cofil Face Area (m2)
        /// </summary>
        public double CoilFaceArea
        {
            get { return mCoilFaceArea; }
        }

        /// <summary>
        /// Number of Rows
        /// </summary>
        public int NRows
        {
            get { return mNRows; }
        }

        /// <summary>
        /// Length of a flattened tube (m)
        /// </summary>
        public double TubeLength
        {
            get { return mTubeLength; }
        }

        /// <summary>
        /// Vertical spacing between rows (m)
        /// </summary>
        public double VerticalSpacing
        {
            get { return mVerticalSpacing; }
        }

        /// <summary>
        /// Number of vertical segments in the system
        /// </summary>
        public int NSegments
        {
            get { return mNSegments; }
        }

        #region ICloneable Members

        /// <summary>
        /// Creates a clone of the HXAirSideDimensions object.
        /// </summary>
        /// <returns>A cloned HXAirSideDimensions object</returns>
        public object Clone()
        {
            // MemberwiseClone shares the heights array, so the clone is given its own copy to keep
            // the two objects independent.
            HXAirSideDimensions obj = (HXAirSideDimensions)this.MemberwiseClone();
            obj.SetTubeSegmentHeight(this.GetTubeSegmentHeight());
            return obj;
        }

        #endregion
    }
}
