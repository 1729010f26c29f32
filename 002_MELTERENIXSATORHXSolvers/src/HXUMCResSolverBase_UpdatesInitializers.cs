/*
 * Builds and switches the conduction links between ports. InitializeConductionData marks each tube
 * as the top or bottom of its stack and sets the left, right, last and next flags from port and
 * segment position. It starts every wall temperature at the inlet air temperature. It then gives
 * each port a list of fin links to every port of the tubes directly above and below, with width,
 * fin count, fin thickness and centre distance. The TurnOn and TurnOff pairs switch links without
 * rebuilding them: along the tube through the last and next flags, across it through the left and
 * right flags, and through the fins by setting Cut to 1 or 0. PrepareConductionData reads these
 * flags and lists.
 */
using System;
using System.Collections.Generic;
using MELTEREN.Fluids;
using MELTEREN.HX;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers.Properties;
using MELTEREN.Geometry;
using System.Collections;

namespace MELTEREN.IXSATOR.HXSolvers
{ /// <summary>
  /// Solver implementation for Microchannel
  /// </summary>
    public partial class HXUMCResSolverBase
    {

        /// <summary>
        /// Enables conduction between consecutive segments along the tube.
        /// </summary>
        protected virtual void TurnOnLNConduction()
        {
            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {
                MCTubeInfo tube = (MCTubeInfo)mHXData.TubesInfo[i];
                for (int j = 1; j <= mHXData.NSegments; j++)
                {
                    int nports = tube.NPorts;
                    for (int k = 1; k <= nports; k++)
                    {
                        #region Conduction within the segments
                        // The first segment has no previous neighbour and the last has no next
                        // neighbour, which keeps PrepareConductionData's j - 1 and j + 1 inside
                        // the segment range.
                        if (j == 1)
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburLast = 0;
                        }
                        else
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburLast = 1;
                        }

                        if (j == NSegs)
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburNext = 0;
                        }
                        else
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburNext = 1;
                        }
                        #endregion
                    }
                }
            }
        }

        /// <summary>
        /// Disables conduction between consecutive segments along the tube.
        /// </summary>
        protected virtual void TurnOffLNConduction()
        {
            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {
                MCTubeInfo tube = (MCTubeInfo)mHXData.TubesInfo[i];

                for (int j = 1; j <= mHXData.NSegments; j++)
                {
                    int nports = tube.NPorts;
                    for (int k = 1; k <= nports; k++)
                    {
                        #region Conduction within the segments

                        // With both flags cleared, PrepareConductionData stops refreshing T_last
                        // and T_next, which keep their last values.
                        Tubes[i].Segments[j].Ports[k].HasNayburLast = 0;
                        Tubes[i].Segments[j].Ports[k].HasNayburNext = 0;
                        #endregion


                    }
                }
            }
        }


        /// <summary>
        /// Enables conduction through the fins to the tubes above and below.
        /// </summary>
        protected virtual void TurnOnFinConduction()
        {
            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {
                MCTubeInfo tube = (MCTubeInfo)mHXData.TubesInfo[i];
                for (int j = 1; j <= mHXData.NSegments; j++)
                {
                    int nports = tube.NPorts;
                    for (int k = 1; k <= nports; k++)
                    {
                        // Tubes at the top or bottom of a stack have null lists and are skipped.
                        // Cut is set to 1, the value the links are built with.
                        if (Tubes[i].Segments[j].Ports[k].NayburTop != null)
                            for (int m = 0; m < Tubes[i].Segments[j].Ports[k].NayburTop.Count; m++)
                            {
                                ((ConductionDataUMC)Tubes[i].Segments[j].Ports[k].NayburTop[m]).Cut = 1.0;
                            }
                        if (Tubes[i].Segments[j].Ports[k].NayburBottom != null)
                            for (int m = 0; m < Tubes[i].Segments[j].Ports[k].NayburBottom.Count; m++)
                            {
                                ((ConductionDataUMC)Tubes[i].Segments[j].Ports[k].NayburBottom[m]).Cut = 1.0;
                            }
                    }
                }
            }
        }

        /// <summary>
        /// Disables conduction through the fins to the tubes above and below.
        /// </summary>
        protected virtual void TurnOffFinConduction()
        {
            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {
                MCTubeInfo tube = (MCTubeInfo)mHXData.TubesInfo[i];
                for (int j = 1; j <= mHXData.NSegments; j++)
                {
                    int nports = tube.NPorts;
                    for (int k = 1; k <= nports; k++)
                    {
                        // Cut is set to 0 on every link; the links and their data stay in place
                        // for a later TurnOnFinConduction.
                        if (Tubes[i].Segments[j].Ports[k].NayburTop != null)
                            for (int m = 0; m < Tubes[i].Segments[j].Ports[k].NayburTop.Count; m++)
                            {
                                ((ConductionDataUMC)Tubes[i].Segments[j].Ports[k].NayburTop[m]).Cut = 0.0;
                            }
                        if (Tubes[i].Segments[j].Ports[k].NayburBottom != null)
                            for (int m = 0; m < Tubes[i].Segments[j].Ports[k].NayburBottom.Count; m++)
                            {
                                ((ConductionDataUMC)Tubes[i].Segments[j].Ports[k].NayburBottom[m]).Cut = 0.0;
                            }
                    }
                }
            }
        }

        /// <summary>
        /// Enables conduction between neighbouring ports across the tube width.
        /// </summary>
        protected virtual void TurnOnWEConduction()
        {
            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {
                MCTubeInfo tube = (MCTubeInfo)mHXData.TubesInfo[i];

                for (int j = 1; j <= mHXData.NSegments; j++)
                {
                    int nports = tube.NPorts;
                    for (int k = 1; k <= nports; k++)
                    {
                        #region Conduction within the segments
                        // Ports 1 and NPorts have no outer neighbour; with a single port, both
                        // flags are 0.
                        if (k == 1)
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburLeft = 0;
                        }
                        else
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburLeft = 1;
                        }

                        // The comparison uses this tube's own NPorts, so tubes with different port
                        // counts each get their own right edge.
                        if (k == nports)
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburRight = 0;
                        }
                        else
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburRight = 1;
                        }

                        #endregion


                    }
                }
            }
        }

        /// <summary>
        /// Disables conduction between neighbouring ports across the tube width.
        /// </summary>
        protected virtual void TurnOffWEConduction()
        {
            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {
                MCTubeInfo tube = (MCTubeInfo)mHXData.TubesInfo[i];

                for (int j = 1; j <= mHXData.NSegments; j++)
                {
                    int nports = tube.NPorts;
                    for (int k = 1; k <= nports; k++)
                    {
                        #region Conduction within the segments

                        // With both flags cleared, PrepareConductionData stops refreshing T_W and
                        // T_E, which keep their last values.
                        Tubes[i].Segments[j].Ports[k].HasNayburLeft = 0;
                        Tubes[i].Segments[j].Ports[k].HasNayburRight = 0;

                        #endregion


                    }
                }
            }
        }

        /// <summary>
        /// Sets up the conduction neighbours of every port (left, right, last, next segment and the ports of the
        /// tubes above and below through the fins) and initializes the wall temperatures with the inlet air temperature.
        /// </summary>
        protected virtual void InitializeConductionData()
        {
            #region Conduction Widths and Cut Calculations
            int i = 1;
            for (; i <= NTubes; i++)
            {
                MCTubeInfo tubeinfo = mHXData.TubesInfo[i] as MCTubeInfo;

                // A zero neighbour from CalculateDimensions marks the tube as the top or bottom of
                // its stack. These flags decide, below and in PrepareConductionData, whether
                // neighbour lists are used.
                if (mConductionTopTube[i] == 0)
                    tubeinfo.IsTopTube = true;
                else
                    tubeinfo.IsTopTube = false;
                if (mConductionBottomTube[i] == 0)
                    tubeinfo.IsBottomTube = true;
                else
                    tubeinfo.IsBottomTube = false;
            }
            // Every wall temperature starts at the [1, 1] inlet air temperature.
            double t_i = mAirSideData.Temperature[1, 1];
            //! left is 1st
            //! ntubes, nsegs, nports

            List<double[]> port_x = new List<double[]>();
            List<double[]> port_y = new List<double[]>();
            List<double[]> port_h_ayz = new List<double[]>();
            List<double[]> port_h_ayzbot = new List<double[]>();
            // A null slot 0 lets index i mean tube i.
            port_x.Add(null);
            port_y.Add(null);
            port_h_ayz.Add(null);
            port_h_ayzbot.Add(null);

            i = 1;
            for (; i <= mHXData.TotalTubes; i++)
            {
                MCTubeInfo tubeinfo = mHXData.TubesInfo[i] as MCTubeInfo;

                double[] tempx = new double[tubeinfo.NPorts + 1];
                double[] tempy = new double[tubeinfo.NPorts + 1];
                double[] temphayz = new double[tubeinfo.NPorts + 1];
                double[] temphayzbot = new double[tubeinfo.NPorts + 1];

                double center_y = tubeinfo.CenterLocation.Y;
                double port_width = tubeinfo.TubeWidth / tubeinfo.NPorts;
                double port_center_width = port_width / 2;
                int j = 1;

                // calculate port locations

                for (; j <= tubeinfo.NPorts; j++)
                {
                    // Port centres are in the tube's own X: a 10 mm width and 5 ports give a 2 mm
                    // pitch and centres at 1, 3, 5, 7 and 9 mm. The tube's centre location is not
                    // added, so X is local.
                    tempx[j] = port_center_width + (j - 1) * port_width;
                    tempy[j] = center_y;
                    // Outer wall heights of each port are the centre ± half the intermediate port
                    // height ± the top or bottom web thickness.
                    temphayz[j] = center_y + 0.5 * tubeinfo.IntermediatePort.PortHeight + tubeinfo.TopWebThickness;
                    temphayzbot[j] = center_y - 0.5 * tubeinfo.IntermediatePort.PortHeight - tubeinfo.BottomWebThickness;
                }
                port_x.Add(tempx);
                port_y.Add(tempy);
                port_h_ayz.Add(temphayz);
                port_h_ayzbot.Add(temphayzbot);
            }


            i = 1;
            for (; i <= mHXData.TotalTubes; i++)
            {
                MCTubeInfo tubeinfo = mHXData.TubesInfo[i] as MCTubeInfo;

                for (int j = 1; j <= mHXData.NSegments; j++)
                {

                    int nports = tubeinfo.NPorts;
                    for (int k = 1; k <= nports; k++)
                    {
                        #region Conduction within the segments
                        // These are the same flag rules as TurnOnWEConduction and
                        // TurnOnLNConduction, so a fresh setup has all conduction inside the tube
                        // switched on.
                        if (k == 1)
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburLeft = 0;
                        }
                        else
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburLeft = 1;
                        }

                        if (k == nports)
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburRight = 0;
                        }
                        else
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburRight = 1;
                        }

                        if (j == 1)
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburLast = 0;
                        }
                        else
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburLast = 1;
                        }

                        if (j == NSegs)
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburNext = 0;
                        }
                        else
                        {
                            Tubes[i].Segments[j].Ports[k].HasNayburNext = 1;
                        }

                        // All wall and neighbour temperatures start equal, so the first
                        // PrepareConductionData pass sees no temperature difference.
                        Tubes[i].Segments[j].Ports[k].T_N = t_i;

                        Tubes[i].Segments[j].Ports[k].T_S = t_i;

                        Tubes[i].Segments[j].Ports[k].TWallinner = t_i;

                        Tubes[i].Segments[j].Ports[k].T_W = t_i;

                        Tubes[i].Segments[j].Ports[k].T_E = t_i;

                        Tubes[i].Segments[j].Ports[k].T_last = t_i;

                        Tubes[i].Segments[j].Ports[k].T_next = t_i;
                        #endregion
                    }
                }
            }

            i = 1;
            for (; i <= mHXData.TotalTubes; i++)
            {
                MCTubeInfo myTubeInfo = mHXData.TubesInfo[i] as MCTubeInfo;
                MCTubeInfo topTubeInfo = null;
                MCTubeInfo bottomTubeInfo = null;

                // Neighbour lists are assigned only for tubes with a tube above or below.
                if (myTubeInfo.IsTopTube == false)
                    topTubeInfo = mHXData.TubesInfo[mConductionTopTube[i]] as MCTubeInfo;
                if (myTubeInfo.IsBottomTube == false)
                    bottomTubeInfo = mHXData.TubesInfo[mConductionBottomTube[i]] as MCTubeInfo;

                for (int j = 1; j <= mHXData.NSegments; j++)
                {
                    int ports = myTubeInfo.NPorts;
                    for (int k = 1; k <= ports; k++)
                    {
                        if (topTubeInfo != null)
                        {
                            // Each port gets a fresh list with one link per port of the tube
                            // above, in port order, matching the k2 - 1 indexing in
                            // PrepareConductionData.
                            Tubes[i].Segments[j].Ports[k].NayburTop = new ArrayList();
                            for (int k2 = 1; k2 <= topTubeInfo.NPorts; k2++)
                            {
                                ConductionDataUMC newnaybur_top = new ConductionDataUMC();

                                newnaybur_top.WallT = Tubes[mConductionTopTube[i]].Segments[j].Ports[k2].T_S;
                                // Width is the mean of the two port widths: 2 mm and 2.5 mm give
                                // 2.25 mm.
                                newnaybur_top.Width = 0.5 * (topTubeInfo.TubeWidth / topTubeInfo.NPorts + myTubeInfo.TubeWidth / myTubeInfo.NPorts);

                                // Fins per segment: FPI / 0.0254 gives fins per metre, times this
                                // segment's length, so 20 FPI over 0.05 m gives 39.4 fins. The
                                // bottom fin of the tube above supplies the count and thickness.
                                newnaybur_top.NFin = topTubeInfo.BottomFin.FPI / 0.0254 * topTubeInfo.TubeLength / NSegs;
                                newnaybur_top.FinTh = topTubeInfo.BottomFin.FinThickness;
                                // Calaculate Location
                                double c_x = port_x[mConductionTopTube[i]][k2] - port_x[i][k];
                                double c_y = port_h_ayzbot[mConductionTopTube[i]][k2] - port_h_ayz[i][k];
                                // Distance runs from this port's top face to the other port's
                                // bottom face, using local X; ports at the same X with an 8 mm gap
                                // give 8 mm.
                                newnaybur_top.Dist = Math.Sqrt(c_x * c_x + c_y * c_y);
                                newnaybur_top.Cut = 1.0; // Forced put everything to touch at first
                                Tubes[i].Segments[j].Ports[k].NayburTop.Add(newnaybur_top);
                            }
                        }

                        if (bottomTubeInfo != null)
                        {
                            Tubes[i].Segments[j].Ports[k].NayburBottom = new ArrayList();
                            for (int k3 = 1; k3 <= bottomTubeInfo.NPorts; k3++)
                            {
                                ConductionDataUMC newnaybur_Bottom = new ConductionDataUMC();

                                // Links to the tube below mirror those above. They use that tube's
                                // top fin and north wall temperature, and the distance from its
                                // top face to this port's bottom face.
                                newnaybur_Bottom.WallT = Tubes[mConductionBottomTube[i]].Segments[j].Ports[k3].T_N;
                                newnaybur_Bottom.Width = 0.5 * (bottomTubeInfo.TubeWidth / bottomTubeInfo.NPorts + myTubeInfo.TubeWidth / myTubeInfo.NPorts);
                                newnaybur_Bottom.NFin = bottomTubeInfo.TopFin.FPI / 0.0254 * bottomTubeInfo.TubeLength / NSegs;
                                newnaybur_Bottom.FinTh = bottomTubeInfo.TopFin.FinThickness;
                                // Calaculate Location
                                double c_x = port_x[mConductionBottomTube[i]][k3] - port_x[i][k];
                                double c_y = port_h_ayz[mConductionBottomTube[i]][k3] - port_h_ayzbot[i][k];
                                newnaybur_Bottom.Dist = Math.Sqrt(c_x * c_x + c_y * c_y);
                                newnaybur_Bottom.Cut = 1.0; // Forced put everything to touch at first
                                Tubes[i].Segments[j].Ports[k].NayburBottom.Add(newnaybur_Bottom);
                            }
                        }

                    }

                }


            }
            #endregion
        }
    }
}
