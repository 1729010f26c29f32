using MELTEREN.IXSATOR;
using MELTEREN.Geometry;
using MELTEREN.FenreRix.NLSolvers;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXTFMCPreprocessor
    {
        /// <summary>
        /// At the moment in the optimization case we have not preprocessed the data, so we redo that here. 
        /// Because of this we do not have massflow rates as well - so we guess the value of C for that massflow rate based on the massflow rate guess
        /// </summary>
        /// <param name="hxData"></param>
        static private void PrepareHXDataForConduction(HXData hxData)
        {
            int tubeCount = hxData.TotalTubes;
            int segmentCount = hxData.NSegments;

            // Set the fin thickness and FPI
            double[,] FPIs =
                HXMath.CreateArray(tubeCount + 1, segmentCount + 1,
                hxData.FinData.FPI);

            double[,] finThicknesses =
                HXMath.CreateArray(tubeCount + 1, segmentCount + 1,
                hxData.FinData.FinThickness);

            hxData.TubeFinGeometryData.TubeIDs =
                HXMath.CreateArray(tubeCount + 1, hxData.TubeFinGeometryData.TubeID);

            hxData.TubeFinGeometryData.TubeODs =
                HXMath.CreateArray(tubeCount + 1, hxData.TubeFinGeometryData.TubeOD);

            hxData.TubeFinGeometryData.TubeThicknesses =
                HXMath.CreateArray(tubeCount + 1, hxData.TubeFinGeometryData.TubeThickness);

            hxData.FinData.SetFPI(FPIs, finThicknesses);

            // Fixed conduction grid settings: factor 2 in both directions and 40 by 40 grid points
            // per segment.
            hxData.FinData.LongMultiplier = 2.0;
            hxData.FinData.TransMultiplier = 2.0;

            // Every array is sized tubeCount + 1, which points to 1-based tube indexing.
            hxData.TubeFinGeometryData.TubeLocations = new PointD[tubeCount + 1];

            hxData.TubeFinGeometryData.XGridPerSegment = 40;
            hxData.TubeFinGeometryData.YGridPerSegment = 40;
        }

    }
}
