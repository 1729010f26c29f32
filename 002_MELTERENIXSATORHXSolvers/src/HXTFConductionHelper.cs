/*
 * Prepares exchanger data for a fin conduction calculation and lists the tube pairs that share fin
 * between neighbouring tube columns. PrepareHXDataForConduction builds per-tube arrays, and
 * per-tube, per-segment arrays, from single fin and tube values, sets both fin multipliers to 2,
 * and sets a 40 by 40 grid per segment. GetBankwiseFinCutTubes pairs each tube of a column with
 * every tube of the column before it. Its tube numbering depends on whether columns alternate
 * between NRows and NRows - 1 tubes. Both methods are static and the class holds no state.
 */
#region Using directives

using System.Collections.Generic;
using MELTEREN.IXSATOR.Common;
using MELTEREN.Geometry;
using MELTEREN.Utils;

#endregion

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXTFConductionHelper
    {
        /// <summary>
        /// Arrays are sized count + 1 so tubes and segments can be indexed from 1. The FinData and
        /// TubeFinGeometryData of hxData are overwritten in place.
        /// </summary>
        public static void PrepareHXDataForConduction(HXData hxData)
        {
            int tubeCount = hxData.TotalTubes;
            int segmentCount = hxData.NSegments;

            double[,] fpis = HXMath.CreateArray(tubeCount + 1, segmentCount + 1, hxData.FinData.FPI);
            double[,] thicknesses = HXMath.CreateArray(tubeCount + 1, segmentCount + 1, hxData.FinData.FinThickness);

            hxData.TubeFinGeometryData.TubeIDs = HXMath.CreateArray(tubeCount + 1, hxData.TubeFinGeometryData.TubeID);
            hxData.TubeFinGeometryData.TubeODs = HXMath.CreateArray(tubeCount + 1, hxData.TubeFinGeometryData.TubeOD);
            hxData.TubeFinGeometryData.TubeThicknesses = HXMath.CreateArray(tubeCount + 1,
                                                                            hxData.TubeFinGeometryData.TubeThickness);
            hxData.FinData.SetFPI(fpis, thicknesses);

            hxData.FinData.LongMultiplier = 2;
            hxData.FinData.TransMultiplier = 2;

            // Allocated with default points; nothing in this method assigns real tube positions.
            hxData.TubeFinGeometryData.TubeLocations = new PointD[tubeCount + 1];
            hxData.TubeFinGeometryData.XGridPerSegment = 40;
            hxData.TubeFinGeometryData.YGridPerSegment = 40;
        }

        /// <summary>
        /// Returns (lower tube, tube) pairs for every column from 2 onward, each tube paired with
        /// every tube of the previous column. With fewer than two columns the list is empty.
        /// </summary>
        public static List<Pair<int>> GetBankwiseFinCutTubes(HXData coil)
        {
            var bankIndices = new List<Pair<int>>();
            //To Get Bankwise Fin Indices, Create a index map that maps tubes to fins. This will be a 
            //circuitry independent list of Tube/Fin IDs that represent a cross-section of the fin, similar to a stack of
            //playing cards.


            if ((TubeConfiguration) coil.TubeFinGeometryData.Configuration == TubeConfiguration.StaggeredConvergentAlternatingRows)
            {
                for (int column = 2; column <= coil.NColumns; column++)
                {
                    // In this layout odd columns hold NRows tubes and even columns NRows - 1,
                    // numbered column by column.
                    bool isEven = column%2 == 0; //For header, assume the "First Column" to be even.
                    // 1st tube on header always starts at 1.
                    //1st Column: [1...Rows]
                    //2nd Column: [Rows+1...Rows + (Rows-1)]
                    //3rd Column: [Rows+Rows-1+1...Rows+Rows-1+Rows] (Edited 2nd Column)
                    //4th Column: [Rows+Rows-1+Rows+1...Rows+Rows-1+Rows+Rows-1] (Edited 2nd column, Edited 3rd Column)
                    //etc., etc., etc.
                    if (isEven)
                    {
                        int aStart, edits;
                        if (column > 2)
                        {
                            // For example, NRows = 4 and column 4 give aStart 8 and edits 3, so
                            // tubes 12..14 are paired with column 3's tubes 8..11.
                            aStart = column/2*coil.NRows;
                            edits = (column - 2)/2*(coil.NRows - 1);
                        }
                        else
                        {
                            aStart = (column - 1)*coil.NRows;
                            edits = 0;
                        }
                        int start = aStart + edits;
                        int tubeStart = start + 1;
                        int tubeEnd = tubeStart + coil.NRows - 2;
                        int lowerStart = tubeStart - coil.NRows;
                        int lowerEnd = tubeStart - 1;

                        for (int tubeId = tubeStart; tubeId <= tubeEnd; tubeId++)
                        {
                            for (int lowerId = lowerStart; lowerId <= lowerEnd; lowerId++)
                                bankIndices.Add(new Pair<int>(lowerId, tubeId));
                        }
                    }
                    else
                    {
                        // For example, NRows = 4 and column 3 give start 7, so tubes 8..11 are
                        // paired with column 2's tubes 5..7.
                        int aStart = (column - 1)/2*coil.NRows;
                        int edits = (column - 1)/2*(coil.NRows - 1);
                        int start = aStart + edits;
                        int tubeStart = start + 1;
                        int tubeEnd = start + coil.NRows;
                        int lowerStart = tubeStart - (coil.NRows - 1);
                        int lowerEnd = tubeStart - 1;
                        for (int tubeId = tubeStart; tubeId <= tubeEnd; tubeId++)
                        {
                            for (int lowerId = lowerStart; lowerId <= lowerEnd; lowerId++)
                                bankIndices.Add(new Pair<int>(lowerId, tubeId));
                        }
                    }
                }
            }
            else
            {
                for (int column = 2; column <= coil.NColumns; column++)
                {
                    // Inline layout with NRows tubes in every column. For example, NRows = 4 and
                    // column 2 pair tubes 5..8 with 1..4, giving 16 pairs.
                    int start = (column - 1)*coil.NRows + 1;
                    int end = start + coil.NRows - 1;
                    int lowerStart = start - coil.NRows;
                    int lowerEnd = end - coil.NRows;
                    for (int tubeId = start; tubeId <= end; tubeId++)
                    {
                        for (int lowerId = lowerStart; lowerId <= lowerEnd; lowerId++)
                            bankIndices.Add(new Pair<int>(lowerId, tubeId));
                    }
                }
            }
            return bankIndices;
        }
    }
}
