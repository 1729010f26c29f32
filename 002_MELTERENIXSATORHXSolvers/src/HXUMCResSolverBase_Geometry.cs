/*
 * Works out the coil's flow topology and geometry from tube positions. ValidateJTA checks the
 * junction-tube array so that every tube lies on a path with one way in and one way out.
 * TrackTubeDirection then spreads the inlet stream directions through the junctions, flipping the
 * sign at each junction. CalculateDimensions uses tube centres, widths and fin heights to find
 * which air channels shade which, the tubes above and below for fin conduction, the banks and
 * their spacing, and the per-port area arrays with coil totals and inlet air averages. The air
 * side and conduction methods read these results, so CalculateDimensions must run after the air
 * arrays and air properties are set up and before those methods.
 */
using System;
using System.Collections.Generic;
using MELTEREN.Fluids;
using MELTEREN.HX;
using MELTEREN.Units;
using MELTEREN.Geometry;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Solver implementation for Microchannel
    /// </summary>
    public partial class HXUMCResSolverBase
    {
        /// <summary>
        /// Validates the junction-tube array and assigns the tube flow directions.
        /// </summary>
        protected override bool ValidateJTA()
        {
            int i;
            // Flow type is set on every tube before validation, so it is applied even when the
            // check fails.
            for (i = 1; i <= mHXData.TotalTubes; i++)
            {
                Tubes[i].FlowType = (MCFlowType)mHXData.MicrochannelGeometryData.FlowType;
            }
            // A missing or empty array returns false, while the structural checks below throw
            // instead.
            if (mJTA == null || mJTA.GetLength(0) == 0)
            {
                return false;
            }
            // With no junctions, only the tube directions are assigned.
            if (mHXData.TotalJunctions >= 1)
            {
                bool[] checkedTubes = new bool[mHXData.TotalTubes + 1];
                for (i = 1; i <= mHXData.TotalTubes; i++)
                {
                    checkedTubes[i] = false;
                }
                long count, leaving, entering;
                int k;
                for (i = 1; i <= mHXData.TotalTubes; i++)
                {
                    // An inlet tube must leave into exactly one junction unless
                    // mOutletStreams.Contains(i) holds. That exemption lets a tube that both
                    // starts and ends a path pass with no junction entries.
                    for (int s = 1; s <= mInletStreams.Count; s++)
                    {
                        if (i == mInletStreams[s - 1].TubeNumber)
                        {
                            count = 0;
                            for (k = 1; k <= mHXData.TotalJunctions; k++)
                            {
                                if (mJTA[k, i] == -1)
                                    count++;
                            }
                            if (count != 1 && !mOutletStreams.Contains(i))
                            {
                                throw new ApplicationException("Invalid JTA : Inlet streams scan.");
                            }
                            checkedTubes[i] = true;
                        }
                    }
                    // An outlet tube must be fed by exactly one junction, with the same exemption
                    // for tubes found in the inlet streams.
                    for (int s = 1; s <= mOutletStreams.Count; s++)
                    {
                        if (i == mOutletStreams[s - 1].TubeNumber)
                        {
                            count = 0;
                            for (k = 1; k <= mHXData.TotalJunctions; k++)
                            {
                                if (mJTA[k, i] == 1)
                                    count++;
                            }
                            if (count != 1 && !mInletStreams.Contains(i))
                            {
                                throw new ApplicationException("Invalid JTA. Outlet streams scan.");
                            }
                            checkedTubes[i] = true;
                        }
                    }
                }
                // Every tube that is neither an inlet nor an outlet needs exactly one -1 and one 1
                // in its column.
                for (i = 1; i <= mHXData.TotalTubes; i++)
                {
                    if (!checkedTubes[i])
                    {
                        leaving = 0;
                        entering = 0;
                        for (k = 1; k <= mHXData.TotalJunctions; k++)
                        {
                            if (mJTA[k, i] == -1)
                                leaving++;
                            if (mJTA[k, i] == 1)
                                entering++;
                        }
                        if (leaving != 1 || entering != 1)
                        {
                            throw new ApplicationException("Invalid JTA. Second Scan");
                        }
                        checkedTubes[i] = true;
                    }
                }
                // Every junction needs at least one tube on each side, so splits and merges with
                // several tubes are allowed.
                for (k = 1; k <= mHXData.TotalJunctions; k++)
                {
                    leaving = 0;
                    entering = 0;
                    for (i = 1; i <= mHXData.TotalTubes; i++)
                    {
                        if (mJTA[k, i] == -1)
                            leaving++;
                        if (mJTA[k, i] == 1)
                            entering++;
                    }
                    if (leaving < 1 || entering < 1)
                    {
                        throw new ApplicationException("Invalid JTA");
                    }
                }
            }
            // Inlet tubes take their stream's direction; these are the seeds that
            // TrackTubeDirection spreads.
            foreach (HXStream stream in mHXData.InletStreams)
            {
                Tubes[stream.TubeNumber].Direction = stream.Direction;
            }
            TrackTubeDirection();
            return true;
        }

        /// <summary>
        /// Propagates the flow direction from the inlet tubes through the junctions.
        /// </summary>
        protected virtual void TrackTubeDirection()
        {
            // direction is shared across junctions. For each junction it takes the direction of
            // the last leaving tube found and gives the negated value to every tube the junction
            // feeds, so a leaving tube at 1 makes its entering tubes -1. A junction with no
            // leaving tube reuses the value from the previous junction.
            int direction = 0;
            if (mHXData.TotalJunctions >= 1)
            {
                // Passes repeat because a junction can be visited before its leaving tube has a
                // direction. Running past TotalTubes passes throws.
                int pass = 0;
                int assigned;
                do
                {
                    pass++;
                    for (int junction = 1; junction <= mHXData.TotalJunctions; junction++)
                    {
                        for (int tube = 1; tube <= mHXData.TotalTubes; tube++)
                        {
                            if (mJTA[junction, tube] == -1)
                                direction = (int)Tubes[tube].Direction;
                        }
                        for (int tube = 1; tube <= mHXData.TotalTubes; tube++)
                        {
                            if (mJTA[junction, tube] == 1)
                                Tubes[tube].Direction = (HXTubeDirection)(-direction);
                        }
                    }
                    assigned = 0;
                    for (int tube = 1; tube <= mHXData.TotalTubes; tube++)
                    {
                        // A direction counts as assigned when nonzero, so the loop stops once the
                        // absolute values add up to the tube count.
                        assigned += Math.Abs((int)Tubes[tube].Direction);
                    }
                } while (assigned < mHXData.TotalTubes && pass <= mHXData.TotalTubes);
                if (pass > mHXData.TotalTubes)
                {
                    throw new ApplicationException("Error tracking tube direction");
                }
            }
        }

        /// <summary>
        /// Calculates the air flow neighbours, conduction neighbours, banks and the port level areas of the coil.
        /// </summary>
        protected override void CalculateDimensions()
        {
            HXData hxData = mHXData;
            int totalPorts = 0;
            int maxPorts = 0;
            // Port counts come from the segment lists (Count - 1). The maximum sizes the port
            // dimension of every area array.
            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {
                for (int j = 1; j <= mHXData.NSegments; j++)
                {
                    totalPorts += Tubes[i].Segments[j].Ports.Count - 1;
                    if (Tubes[i].Segments[j].Ports.Count - 1 > maxPorts)
                    {
                        maxPorts = Tubes[i].Segments[j].Ports.Count - 1;
                    }
                }
            }
            mTotalPort = totalPorts;
            mMaxPort = maxPorts;
            int ntubes = hxData.TotalTubes;
            int nsegs = NSegs;
            int nports = maxPorts;

            //Each tube has two air channels: odd = above the tube, even = below the tube.
            double[] channelTop = new double[NTubes * 2 + 1];
            double[] channelBottom = new double[NTubes * 2 + 1];
            double[] centerY = new double[NTubes + 1];
            double[] centerX = new double[NTubes + 1];
            double[] leftEdge = new double[NTubes + 1];
            double[] rightEdge = new double[NTubes + 1];
            mAirupsTube = new Dictionary<int, Dictionary<int, double>>();
            mAirdownsTube = new Dictionary<int, Dictionary<int, double>>();
            for (int tube = 1; tube <= hxData.TotalTubes; tube++)
            {
                MCTubeInfo info = mHXData.TubesInfo[tube] as MCTubeInfo;
                // Channel bounds in Y: the top channel spans from the tube centre up to the tube
                // top plus the top fin height, and the bottom channel from the centre down to the
                // tube bottom minus the bottom fin height. Example: a centre at 0.050 m, a 2 mm
                // tube height and an 8 mm fin give a top channel from 0.050 to 0.059 m.
                channelTop[tube * 2 - 1] = info.CenterLocation.Y + 0.5 * info.TubeHeight + info.TopFin.FinHeight;
                channelBottom[tube * 2 - 1] = info.CenterLocation.Y;
                channelTop[tube * 2] = info.CenterLocation.Y;
                channelBottom[tube * 2] = info.CenterLocation.Y - 0.5 * info.TubeHeight - info.BottomFin.FinHeight;
                centerX[tube] = info.CenterLocation.X;
                centerY[tube] = info.CenterLocation.Y;
                // Left and right edges bound the tube width. Later tests ask whether another
                // tube's centre X lies strictly between them.
                leftEdge[tube] = info.CenterLocation.X - info.TubeWidth / 2.0;
                rightEdge[tube] = info.CenterLocation.X + info.TubeWidth / 2.0;
            }

            double overlap = 0.0;
            // Each channel is compared with both channels of every other tube; channels of the
            // same tube are skipped.
            for (int channel = 1; channel <= hxData.TotalTubes * 2; channel++)
            {
                MCTubeInfo channelTube = null;
                if (channel % 2 == 0)
                    channelTube = mHXData.TubesInfo[channel / 2] as MCTubeInfo;
                else
                    channelTube = mHXData.TubesInfo[(channel + 1) / 2] as MCTubeInfo;
                Dictionary<int, double> upstream = new Dictionary<int, double>();
                Dictionary<int, double> downstream = new Dictionary<int, double>();
                for (int other = 1; other <= hxData.TotalTubes * 2; other++)
                {
                    MCTubeInfo otherTube = null;
                    if (other % 2 == 0)
                        otherTube = mHXData.TubesInfo[other / 2] as MCTubeInfo;
                    else
                        otherTube = mHXData.TubesInfo[(other + 1) / 2] as MCTubeInfo;
                    if (channelTube.TubeNumber == otherTube.TubeNumber)
                        continue;
                    // Channels overlap in Y when the other channel's top or bottom falls inside
                    // this channel, or when this channel lies inside the other.
                    if (channelTop[other] <= channelTop[channel] && channelTop[other] > channelBottom[channel]
                        || (channelBottom[other] < channelTop[channel] && channelBottom[other] >= channelBottom[channel]
                        || channelTop[channel] <= channelTop[other] && channelBottom[channel] >= channelBottom[other]))
                    {
                        //Fraction of this channel's height that is shared with the other channel.
                        if (channelTop[channel] <= channelTop[other] && channelBottom[channel] >= channelBottom[other])
                            overlap = 1.0;
                        else if (channelTop[other] < channelTop[channel] && channelTop[other] > channelBottom[channel] && channelBottom[other] < channelBottom[channel])
                            overlap = (channelTop[other] - channelBottom[channel]) / (channelTop[channel] - channelBottom[channel]);
                        else if (channelBottom[other] < channelTop[channel] && channelBottom[other] >= channelBottom[channel] && channelTop[other] > channelTop[channel])
                            overlap = (channelTop[channel] - channelBottom[other]) / (channelTop[channel] - channelBottom[channel]);
                        else
                            overlap = (channelTop[other] - channelBottom[other]) / (channelTop[channel] - channelBottom[channel]);

                        // Only X decides the side: a smaller centre X is upstream, a larger one
                        // downstream, and an equal X neither. Example for the partial case: this
                        // channel at 0.050-0.059 m and another at 0.045-0.053 m share (0.053 -
                        // 0.050) / 0.009 = 0.333 of this channel.
                        if (otherTube.CenterLocation.X < channelTube.CenterLocation.X)
                            upstream.Add(other, overlap);
                        if (otherTube.CenterLocation.X > channelTube.CenterLocation.X)
                            downstream.Add(other, overlap);
                    }
                }
                // Channels with no overlapping channel get no key; later code reads a missing key
                // as uncovered.
                if (upstream.Count != 0)
                    mAirupsTube.Add(channel, upstream);
                if (downstream.Count != 0)
                    mAirdownsTube.Add(channel, downstream);
            }

            //Nearest tubes above and below within the tube width.
            mConductionTopTube = new Dictionary<int, int>();
            mConductionBottomTube = new Dictionary<int, int>();
            for (int tube = 1; tube <= hxData.TotalTubes; tube++)
            {
                // The search starts from ±1e6 m. If no other tube's centre X lies inside this
                // tube's width, the answer stays 0.
                double nearestAbove = 1e6;
                double nearestBelow = -1e6;
                int topTube = 0;
                int bottomTube = 0;
                for (int other = 1; other <= hxData.TotalTubes; other++)
                {
                    if (other == tube)
                        continue;
                    double dy = centerY[other] - centerY[tube];
                    // The tests are strict: a tube at the same height, or with its centre exactly
                    // on an edge, is not a conduction neighbour.
                    if (dy > 0.0 && dy < nearestAbove && centerX[other] > leftEdge[tube] && centerX[other] < rightEdge[tube])
                    {
                        topTube = other;
                        nearestAbove = dy;
                    }
                    if (dy < 0.0 && dy > nearestBelow && centerX[other] > leftEdge[tube] && centerX[other] < rightEdge[tube])
                    {
                        bottomTube = other;
                        nearestBelow = dy;
                    }
                }
                mConductionTopTube.Add(tube, topTube);
                mConductionBottomTube.Add(tube, bottomTube);
            }

            //Tubes per bank and horizontal spacing to the nearest tube of another bank.
            mHorizontalSpacing = new Dictionary<int, double>();
            mNtubesPerBank = new Dictionary<int, int>();
            int maxBanks = 0;
            int tubesInBank = 0;
            double spacing = 0.0;
            // tubesInBank counts this tube and every tube whose centre X lies inside its width.
            // spacing is the X offset to the nearest tube outside it, measured by straight-line
            // distance. With no tube outside, spacing keeps the previous tube's value, which is 0
            // for tube 1.
            for (int tube = 1; tube <= NTubes; tube++)
            {
                tubesInBank = 1;
                double minDistance = 1e6;
                for (int other = 1; other <= NTubes; other++)
                {
                    if (other == tube)
                        continue;
                    if (centerX[other] < rightEdge[tube] && centerX[other] > leftEdge[tube])
                    {
                        tubesInBank++;
                    }
                    else
                    {
                        double distance = Math.Sqrt(Math.Pow(centerX[other] - centerX[tube], 2.0) + Math.Pow(centerY[other] - centerY[tube], 2.0));
                        if (distance < minDistance)
                        {
                            minDistance = distance;
                            spacing = Math.Abs(centerX[other] - centerX[tube]);
                        }
                    }
                }
                mHorizontalSpacing.Add(tube, spacing);
                mNtubesPerBank.Add(tube, tubesInBank);
                // Integer division: 20 tubes with 10 per column give 2 banks, and 20 tubes with 7
                // per column also give 2.
                int banks = NTubes / tubesInBank;
                if (banks > maxBanks)
                    maxBanks = banks;
            }
            mNbanks = maxBanks;
            // With one bank there is no other bank to measure to, so every tube's spacing becomes
            // its own width.
            if (mNbanks == 1)
            {
                mHorizontalSpacing.Clear();
                for (int tube = 1; tube <= NTubes; tube++)
                {
                    MCTubeInfo info = mHXData.TubesInfo[tube] as MCTubeInfo;
                    mHorizontalSpacing.Add(tube, info.TubeWidth);
                }
            }

            //Group the tubes into banks with their largest fin depth.
            mBankFinDepth = new Dictionary<int, Dictionary<int, double>>();
            int bankCount = 0;
            // Grouping is greedy. Each unassigned tube opens the next bank and takes every
            // unassigned tube whose centre lies in its width, or whose width contains its centre
            // (&& binds tighter than ||). Each member stores the larger of its top and bottom fin
            // depths.
            for (int tube = 1; tube <= NTubes; tube++)
            {
                bool assigned = false;
                foreach (int bank in mBankFinDepth.Keys)
                {
                    if (mBankFinDepth[bank].ContainsKey(tube))
                        assigned = true;
                }
                if (assigned)
                    continue;
                bankCount++;
                MCTubeInfo info = mHXData.TubesInfo[tube] as MCTubeInfo;
                Dictionary<int, double> depths = new Dictionary<int, double>();
                if (info.TopFin.FinDepth >= info.BottomFin.FinDepth)
                    depths.Add(tube, info.TopFin.FinDepth);
                else
                    depths.Add(tube, info.BottomFin.FinDepth);
                for (int other = 1; other <= NTubes; other++)
                {
                    if (other == tube)
                        continue;
                    bool otherAssigned = false;
                    foreach (int bank in mBankFinDepth.Keys)
                    {
                        if (mBankFinDepth[bank].ContainsKey(other))
                            otherAssigned = true;
                    }
                    if (otherAssigned)
                        continue;
                    if (centerX[other] < rightEdge[tube] && centerX[other] > leftEdge[tube] || centerX[tube] < rightEdge[other] && centerX[tube] > leftEdge[other])
                    {
                        MCTubeInfo otherInfo = mHXData.TubesInfo[other] as MCTubeInfo;
                        if (otherInfo.TopFin.FinDepth >= otherInfo.BottomFin.FinDepth)
                            depths.Add(other, otherInfo.TopFin.FinDepth);
                        else
                            depths.Add(other, otherInfo.BottomFin.FinDepth);
                    }
                }
                mBankFinDepth.Add(bankCount, depths);
            }

            // Each dimension has one extra slot for 1-based indices. Tubes with fewer ports than
            // the maximum keep zeros past their last port.
            mFinRatioBottom = new double[ntubes + 1, nsegs + 1, nports + 1];
            mFinRatioTop = new double[ntubes + 1, nsegs + 1, nports + 1];
            mMinFlowAreaTop = new double[ntubes + 1, nsegs + 1, nports + 1];
            mMinFlowAreaBottom = new double[ntubes + 1, nsegs + 1, nports + 1];
            mApTop = new double[ntubes + 1, nsegs + 1, nports + 1];
            mApBottom = new double[ntubes + 1, nsegs + 1, nports + 1];
            mAi = new double[ntubes + 1, nsegs + 1, nports + 1];
            mFinAreaTop = new double[ntubes + 1, nsegs + 1, nports + 1];
            mFinAreaBottom = new double[ntubes + 1, nsegs + 1, nports + 1];
            mFaceAreaTop = new double[ntubes + 1, nsegs + 1, nports + 1];
            mFaceAreaBottom = new double[ntubes + 1, nsegs + 1, nports + 1];

            double ai = 0.0;
            double finRatioTop = 0.0;
            double finRatioBottom = 0.0;
            double minFlowTop = 0.0;
            double minFlowBottom = 0.0;
            double apTop = 0.0;
            double apBottom = 0.0;
            double finAreaTop = 0.0;
            double finAreaBottom = 0.0;
            double faceTop = 0.0;
            double faceBottom = 0.0;
            double tubeMatlVolume = 0.0;
            double finMatlVolume = 0.0;
            double sumFinArea = 0.0;
            double sumTubeArea = 0.0;
            double sumTotalArea = 0.0;
            double sumFaceArea = 0.0;
            double sumTubeMatl = 0.0;
            double sumFinMatl = 0.0;
            double sumMinFlowArea = 0.0;
            double sumAirV = 0.0;
            double sumAirT = 0.0;
            double sumAirRH = 0.0;
            double sumVolumeFlow = 0.0;
            int inletChannels = 0;
            bool isEdgePort = false;
            MCPortInfo portInfo = null;
            // This loop is bounded by TubesInfo.Count, not TotalTubes, and reaches every tube only
            // when TubesInfo holds TotalTubes + 1 entries.
            for (int tube = 1; tube < mHXData.TubesInfo.Count; tube++)
            {
                MCTubeInfo info = mHXData.TubesInfo[tube] as MCTubeInfo;
                int tubePorts = info.NPorts;
                for (int seg = 1; seg <= nsegs; seg++)
                {
                    for (int port = 1; port <= tubePorts; port++)
                    {
                        // Edge ports use the left or right port description and fall back to the
                        // intermediate one when that is null. A single-port tube takes its left
                        // port.
                        if (port == 1)
                            portInfo = info.LeftPort;
                        else if (port == tubePorts)
                            portInfo = info.RightPort;
                        else
                            portInfo = info.IntermediatePort;
                        isEdgePort = port == 1 || port == tubePorts;
                        if (portInfo == null)
                            portInfo = info.IntermediatePort;
                        // Segment length splits this tube's own length evenly over NSegs.
                        double segmentLength = info.TubeLength / NSegs;
                        HXGeometryCalculator.GetUMCTubeGeometry(info, portInfo, segmentLength, isEdgePort, ref ai, ref apTop, ref apBottom, ref finRatioTop, ref finRatioBottom,
                            ref minFlowTop, ref minFlowBottom, ref finAreaTop, ref finAreaBottom, ref faceTop, ref faceBottom, ref tubeMatlVolume, ref finMatlVolume);
                        mFinRatioTop[tube, seg, port] = finRatioTop;
                        mFinRatioBottom[tube, seg, port] = finRatioBottom;
                        mMinFlowAreaTop[tube, seg, port] = minFlowTop;
                        mMinFlowAreaBottom[tube, seg, port] = minFlowBottom;
                        mApTop[tube, seg, port] = apTop;
                        mApBottom[tube, seg, port] = apBottom;
                        mAi[tube, seg, port] = ai;
                        mFinAreaTop[tube, seg, port] = finAreaTop;
                        mFinAreaBottom[tube, seg, port] = finAreaBottom;
                        mFaceAreaTop[tube, seg, port] = faceTop;
                        mFaceAreaBottom[tube, seg, port] = faceBottom;
                        sumTubeArea += mApTop[tube, seg, port] + mApBottom[tube, seg, port];
                        // Total area weights each primary area by its fin ratio, top and bottom
                        // separately.
                        sumTotalArea += mApTop[tube, seg, port] * mFinRatioTop[tube, seg, port] + mApBottom[tube, seg, port] * mFinRatioBottom[tube, seg, port];
                        sumFinArea += mFinAreaTop[tube, seg, port] + mFinAreaBottom[tube, seg, port];
                        sumFinMatl += finMatlVolume;
                        sumTubeMatl += tubeMatlVolume;
                        // The internal area counts twice per port in the refrigerant heat transfer
                        // area.
                        mRefrigerantHTArea += mAi[tube, seg, port] * 2.0;
                        if (port == 1)
                        {
                            //Only the uncovered part of a channel sees the coil inlet air.
                            double coveredTop = 0.0;
                            double coveredBottom = 0.0;
                            // Coverage is the sum of the upstream overlap fractions. Two upstream
                            // channels at 0.5 and 0.3 leave 0.2 of this channel exposed, so its
                            // face area, flow area and volume flow count at that 0.2.
                            if (mAirupsTube.ContainsKey(tube * 2 - 1))
                            {
                                foreach (int up in mAirupsTube[tube * 2 - 1].Keys)
                                    coveredTop += mAirupsTube[tube * 2 - 1][up];
                            }
                            if (mAirupsTube.ContainsKey(tube * 2))
                            {
                                foreach (int up in mAirupsTube[tube * 2].Keys)
                                    coveredBottom += mAirupsTube[tube * 2][up];
                            }
                            // A channel that is at least 0.99999 covered is left out entirely,
                            // including its T, V and RH. Partly covered channels enter those
                            // averages unweighted.
                            if (coveredTop <= 0.99999)
                            {
                                sumAirV += mTopVAir[tube, seg];
                                sumAirT += mTopTAir[tube, seg];
                                sumAirRH += mTopRHAir[tube, seg];
                                inletChannels++;
                                sumFaceArea += mFaceAreaTop[tube, seg, port] * (1.0 - coveredTop);
                                sumMinFlowArea += mMinFlowAreaTop[tube, seg, port] * (1.0 - coveredTop);
                                sumVolumeFlow += mFaceAreaTop[tube, seg, port] * (1.0 - coveredTop) * mTopVAir[tube, seg];
                            }
                            if (coveredBottom <= 0.99999)
                            {
                                sumAirV += mBottomVAir[tube, seg];
                                sumAirT += mBottomTAir[tube, seg];
                                sumAirRH += mBottomRHAir[tube, seg];
                                inletChannels++;
                                sumFaceArea += mFaceAreaBottom[tube, seg, port] * (1.0 - coveredBottom);
                                sumMinFlowArea += mMinFlowAreaBottom[tube, seg, port] * (1.0 - coveredBottom);
                                sumVolumeFlow += mFaceAreaBottom[tube, seg, port] * (1.0 - coveredBottom) * mBottomVAir[tube, seg];
                            }
                        }
                    }
                }
            }
            // These are plain means over the exposed channels; with none exposed they are 0 / 0 =
            // NaN.
            mAvgAirV = sumAirV / inletChannels;
            mAvgAirT = sumAirT / inletChannels;
            mAvgAirRH = sumAirRH / inletChannels;
            mAirVolumeFlow = sumVolumeFlow;
            mMinFreeFlowArea = sumMinFlowArea;
            mFaceArea = sumFaceArea;
            mFinArea = sumFinArea;
            mTubeArea = sumTubeArea;
            mTotalArea = sumTotalArea;
            mTubeMatlVolume = sumTubeMatl;
            mFinMatlVolume = sumFinMatl;

            // Density at 101325 Pa and the mean inlet T and RH converts volume flow to mass flow.
            // The standard volume flow divides by the fixed 1.19409.
            double rho = mAirProps.rho_TPRH(mAvgAirT, 101325.0, mAvgAirRH, UnitSystem.SI);
            mAirStdVolumeFlow = mAirVolumeFlow * rho / 1.19409;
            mAirMassFlowRate = mAirVolumeFlow * rho;
        }
    }
}
