/*
 * Refreshes the neighbour wall temperatures each port uses for conduction, from the temperatures
 * the ports hold after the last pass. Through the fins it copies the south wall temperature of
 * each port of the tube above, and the north wall temperature of each port of the tube below.
 * Inside a tube it averages the north, south and inner wall temperatures of the adjacent port or
 * segment. The neighbour lists and flags it reads come from InitializeConductionData and the
 * TurnOn and TurnOff methods, so those must run first.
 */
using MELTEREN.Fluids;
using MELTEREN.HX;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers.Properties;
using MELTEREN.Geometry;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Solver implementation for Microchannel
    /// </summary>
    public partial class HXUMCResSolverBase
    {
        /// <summary>
        /// Prepares the wall temperature between segments
        /// </summary>
        protected virtual void PrepareConductionData()
        {
            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {

                MCTubeInfo tubeinfo = (MCTubeInfo)mHXData.TubesInfo[i];


                int gettt = 0;

                for (int j = 1; j <= mHXData.NSegments; j++)
                {

                    int nports = tubeinfo.NPorts;
                    for (int k = 1; k <= nports; k++)
                    {
                        #region nayburs
                        if (!tubeinfo.IsTopTube)
                        {
                            // Tubes with opposite directions number their segments in opposite
                            // order, so segment j faces segment NSegs + 1 - j. With 10 segments,
                            // segment 3 faces segment 8.
                            if (Tubes[i].Direction != Tubes[mConductionTopTube[i]].Direction)
                            {
                                gettt = NSegs + 1 - j;
                            }
                            else
                                gettt = j;

                            // Neighbour lists are 0-based while ports start at 1, so entry k2 - 1
                            // pairs with port k2. The list needs one entry per port of the tube
                            // above.
                            for (int k2 = 1; k2 <= Tubes[i].Segments[j].Ports[k].NayburTop.Count; k2++)
                            {
                                ((ConductionDataUMC)Tubes[i].Segments[j].Ports[k].NayburTop[k2 - 1]).WallT = Tubes[mConductionTopTube[i]].Segments[gettt].Ports[k2].T_S;
                            }
                        }


                        if (!tubeinfo.IsBottomTube)
                        {
                            if (Tubes[i].Direction != Tubes[mConductionBottomTube[i]].Direction)
                            {
                                gettt = NSegs + 1 - j;
                            }
                            else
                                gettt = j;

                            for (int k3 = 1; k3 <= Tubes[i].Segments[j].Ports[k].NayburBottom.Count; k3++)
                            {
                                ((ConductionDataUMC)Tubes[i].Segments[j].Ports[k].NayburBottom[k3 - 1]).WallT = Tubes[mConductionBottomTube[i]].Segments[gettt].Ports[k3].T_N;
                            }
                        }

                        // Any nonzero flag enables the neighbour. Its temperature is the mean of
                        // its north, south and inner walls: 300, 302 and 304 K give 302 K.
                        if (Tubes[i].Segments[j].Ports[k].HasNayburLeft != 0)
                        {
                            Tubes[i].Segments[j].Ports[k].T_W = (1.0 / 3.0) * (Tubes[i].Segments[j].Ports[k - 1].T_N + Tubes[i].Segments[j].Ports[k - 1].T_S + Tubes[i].Segments[j].Ports[k - 1].TWallinner);
                        }
                        if (Tubes[i].Segments[j].Ports[k].HasNayburRight != 0)
                        {
                            Tubes[i].Segments[j].Ports[k].T_E = (1.0 / 3.0) * (Tubes[i].Segments[j].Ports[k + 1].T_N + Tubes[i].Segments[j].Ports[k + 1].T_S + Tubes[i].Segments[j].Ports[k + 1].TWallinner);
                        }
                        // The last and next flags must be zero on the first and last segment,
                        // otherwise j - 1 or j + 1 leaves the segment range.
                        if (Tubes[i].Segments[j].Ports[k].HasNayburLast != 0)
                        {
                            Tubes[i].Segments[j].Ports[k].T_last = (1.0 / 3.0) * (Tubes[i].Segments[j - 1].Ports[k].T_N + Tubes[i].Segments[j - 1].Ports[k].T_S + Tubes[i].Segments[j - 1].Ports[k].TWallinner);
                        }
                        if (Tubes[i].Segments[j].Ports[k].HasNayburNext != 0)
                        {
                            Tubes[i].Segments[j].Ports[k].T_next = (1.0 / 3.0) * (Tubes[i].Segments[j + 1].Ports[k].T_N + Tubes[i].Segments[j + 1].Ports[k].T_S + Tubes[i].Segments[j + 1].Ports[k].TWallinner);
                        }
                        #endregion
                    }
                }
            }
        }

        /// <summary>
        /// Wall temperatures of a segment.
        /// </summary>
        protected class OldTemperature
        {
            protected double T_N;
            protected double T_S;
            protected double T_inner;
        }
    }
}
