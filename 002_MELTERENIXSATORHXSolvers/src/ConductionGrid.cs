/*
 * Solves steady two-dimensional conduction with convection in one fin plate, on a node grid that
 * spans every tube pitch. CreateGrid places the tube centres and tags each node with a tube
 * number: positive inside a tube, negative for fin metal nearest that tube. GetFinSpecs counts fin
 * nodes, and AssignTWall loads wall temperatures and a starting guess. An iterative or
 * dense-matrix solver then fills the shared temperature array. The other methods read that array
 * and write fin temperatures, heat flows, efficiencies and neighbour data back into the tubes and
 * segments for plate FinNum.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Holds the grid state that its methods hand to each other, so call order matters. CreateGrid
    /// runs first and sets the grid and tube coordinates and TubeNum. GetFinSpecs runs next and
    /// sets FinExPoints. AssignTWall follows and sets T and State, then a solver runs, then the
    /// readers. AssignTWall and GetFinTemperature divide by FinExPoints, and every solver reads T
    /// and State. Each method rebuilds the grid size as NRows·nYGrid rows by NColumns·nXGrid
    /// columns from its own arguments. Every call must therefore get the same nXGrid and nYGrid
    /// that sized the stored arrays.
    /// </summary>
    public class ConductionGrid
    {
        /// <summary>
        /// Node-centre coordinates. xGrid[j] is the x of column j and yGrid[i] is the y of row i.
        /// CreateGrid spaces them evenly, half a cell in from the grid edge.
        /// </summary>
        private double[] xGrid;
        private double[] yGrid;

        /// <summary>
        /// Tube centre coordinates, indexed by tube number minus one. CreateGrid numbers tubes down
        /// each column before moving to the next column.
        /// </summary>
        private double[] xTube;
        private double[] yTube;

        private int[,] JaggedNum;

        /// <summary>
        /// Per-node tag in [row, column] layout. A positive value k marks a node inside tube k. A
        /// negative value −k marks fin metal whose nearest tube centre is tube k. The jagged
        /// solvers treat zero as an empty node and drop links to it. Several methods take the
        /// absolute value, so a tube and its own fin share one region number.
        /// </summary>
        private int[,] TubeNum;
        /// <summary>
        /// Node temperatures in [row, column] order. Tube nodes hold their segment wall temperature
        /// as fixed values. Fin nodes are the unknowns that the solvers overwrite in place.
        /// </summary>
        private double[,] T;
        private double[,] Qfa;

        /// <summary>
        /// Role of each node in the matrix solvers, set by AssignTWall. −1 marks a tube node with a
        /// known temperature. Any value of zero or more marks the node as an unknown.
        /// </summary>
        private int[,] State;

        /// <summary>
        /// Full-size linear system over every node, indexed by row·nColumns + column. Rows and
        /// columns of known nodes stay empty and are squeezed out before solving.
        /// </summary>
        private double[] TUnknown;    private double[] Source;    private double[,] CoefficientMatrix;
        /// <summary>
        /// Compressed system that holds only the unknown nodes, in the grid's row-major order.
        /// </summary>
        private double[] TUnknownF;   private double[] SourceF;   private double[,] CoefficientMatrixF;
        
        private int[] FinBoundPoints;
        /// <summary>
        /// Number of fin nodes per tube, indexed by tube number from 1. GetFinSpecs fills it, and
        /// later methods divide by it to turn sums into per-node averages.
        /// </summary>
        private int[] FinExPoints;
        private int[] TubeInPoints;

        private double[] FinExArea;
        private double[] TubeInArea;

        public List<int> NotFirstBank;
        public List<double> FirstBankFracs;
        public List<int> FirstBank;

        public List<int> LastBank;

        /// <summary>
        /// Allocates nothing. Every array stays null until CreateGrid and AssignTWall run, so
        /// calling any other method first dereferences a null array.
        /// </summary>
        public ConductionGrid()
        {

        }

        /// <summary>
        /// Returns the array itself, not a copy. A caller sees later solver updates, and any write
        /// by the caller changes the solver state.
        /// </summary>
        public double[,] Temperatures
        {
            get { return (T); }
        }

        
        /// <summary>
        /// Builds, for each tube number, the share of that region's border nodes that touch each
        /// neighbouring region. The neighbour lists come from the same scan as GetNeighbors, so
        /// Fracs[x][n] lines up with the n-th neighbour that method lists for x. Every absolute
        /// value in TubeNum is used as an array index, so none may exceed hxData.TotalTubes.
        /// </summary>
        public List<double>[] GetNeighborFractions(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int nSegs)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int nRows, nColumns;

            int[] NeighborAreaCnt;


            int k, l;
            int x1, y1, x;

            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;

            // Working copy with absolute values. A tube's inside nodes and the fin nodes nearest
            // to it count as one region, so a border means a change of tube number, not a change
            // from tube to fin.
            int[,] TubeNumNew = new int[nRows, nColumns];
      
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    TubeNumNew[i, j] = Math.Abs(TubeNum[i, j]);
                }
            }


            // One list per tube number from 0 to TotalTubes. Slot 0 stays empty because
            // zero-tagged nodes are skipped and zero is never added as a neighbour.
            List<int>[] Neighbors = new List<int>[hxData.TotalTubes + 1];
            List<double>[] Fracs = new List<double>[hxData.TotalTubes + 1];
            for (i = 0; i < hxData.TotalTubes + 1; i++)
            {
                Neighbors[i] = new List<int>();
                Fracs[i] = new List<double>();
            }

            
            // The scan stops one node short of each grid edge, which keeps the i±1 and j±1 lookups
            // in range. Contact found only from nodes on the outer ring is therefore not recorded.
            for (i = 1; i < nRows - 1; i++)
            {
                for (j = 1; j < nColumns - 1; j++)
                {
                    if (TubeNumNew[i, j] != 0)
                    {
                        // Each of the four tests adds a neighbouring region that differs from this
                        // node's, is not empty, and is not yet listed. Each list thus holds
                        // distinct tube numbers, in the order the row-by-row scan first meets
                        // them.
                        if (TubeNumNew[i, j] != TubeNumNew[i + 1, j] && TubeNumNew[i + 1, j] != 0
                            && !(Neighbors[TubeNumNew[i, j]].Contains(TubeNumNew[i + 1, j])))
                        {
                            Neighbors[TubeNumNew[i, j]].Add(TubeNumNew[i + 1, j]);
                        }

                        if (TubeNumNew[i, j] != TubeNumNew[i - 1, j] && TubeNumNew[i - 1, j] != 0
                            && !(Neighbors[TubeNumNew[i, j]].Contains(TubeNumNew[i - 1, j])))
                        {
                            Neighbors[TubeNumNew[i, j]].Add(TubeNumNew[i - 1, j]);
                        }

                        if (TubeNumNew[i, j] != TubeNumNew[i, j + 1] && TubeNumNew[i, j + 1] != 0
                            && !(Neighbors[TubeNumNew[i, j]].Contains(TubeNumNew[i, j + 1])))
                        {
                            Neighbors[TubeNumNew[i, j]].Add(TubeNumNew[i, j + 1]);
                        }

                        if (TubeNumNew[i, j] != TubeNumNew[i, j - 1] && TubeNumNew[i, j - 1] != 0
                            && !(Neighbors[TubeNumNew[i, j]].Contains(TubeNumNew[i, j - 1])))
                        {
                            Neighbors[TubeNumNew[i, j]].Add(TubeNumNew[i, j - 1]);
                        }
                    }
                }
            }

            // For each region x, counts its scanned nodes that have at least one of the four
            // neighbours in another region or empty. This count is the denominator of every
            // fraction for x.
            NeighborAreaCnt = new int[hxData.TotalTubes + 1];

            // The whole grid is rescanned once per tube number, so the cost grows with tubes times
            // nodes. The fraction loop below adds another factor for the number of neighbours.
            for (x = 1; x <= hxData.TotalTubes; x++)
            {
                NeighborAreaCnt[x] = 0;
                for (i = 1; i < nRows - 1; i++)
                {
                    for (j = 1; j < nColumns - 1; j++)
                    {
                        if (TubeNumNew[i, j] == x)
                        {
                            // The else-chain stops at the first differing neighbour, so a node is
                            // counted once however many sides differ. Example: a node differing
                            // below and to the right adds 1, not 2.
                            if (TubeNumNew[i, j] != TubeNumNew[i + 1, j])
                            {
                                NeighborAreaCnt[x] = NeighborAreaCnt[x] + 1;
                            }
                            else
                            {
                                if (TubeNumNew[i, j] != TubeNumNew[i - 1, j])
                                {
                                    NeighborAreaCnt[x] = NeighborAreaCnt[x] + 1;
                                }
                                else
                                {
                                    if (TubeNumNew[i, j] != TubeNumNew[i, j + 1])
                                    {
                                        NeighborAreaCnt[x] = NeighborAreaCnt[x] + 1;
                                    }
                                    else
                                    {
                                        if (TubeNumNew[i, j] != TubeNumNew[i, j - 1])
                                        {
                                            NeighborAreaCnt[x] = NeighborAreaCnt[x] + 1;
                                        }
                                    }
                                }
                            }

                        }
                    }
                }
            }

            // For each listed neighbour y of region x, counts the nodes of x that touch y on any
            // of the four sides.
            for (x = 1; x <= hxData.TotalTubes; x++)
            {
                for (y1 = 0; y1 < Neighbors[x].Count; y1++)
                {
                    int Addtion = 0;
                    for (k = 1; k < nRows - 1; k++)
                    {
                        for (l = 1; l < nColumns - 1; l++)
                        {
                            if (TubeNumNew[k, l] == x)
                            {
                                // The else-if chain counts a node at most once per neighbour, even
                                // when it touches that neighbour on two sides.
                                if (TubeNumNew[k + 1, l] == Neighbors[x][y1])
                                {
                                    Addtion = Addtion + 1;
                                }
                                else if (TubeNumNew[k - 1, l] == Neighbors[x][y1])
                                {
                                    Addtion = Addtion + 1;
                                }
                                else if (TubeNumNew[k, l - 1] == Neighbors[x][y1])
                                {
                                    Addtion = Addtion + 1;
                                }
                                else if (TubeNumNew[k, l + 1] == Neighbors[x][y1])
                                {
                                    Addtion = Addtion + 1;
                                }
                            }
                        }
                    }
                    // This division never divides by zero. A region has listed neighbours only if
                    // one of its scanned nodes differs from a neighbour, and that node was counted
                    // above. Example: 10 border nodes, with 4 touching tube 3 and 6 touching tube
                    // 5, give fractions 0.4 and 0.6. The fractions need not sum to 1: a node can
                    // touch two regions, or only an empty node.
                    double frac = (1.00 * Addtion) / (1.00 * NeighborAreaCnt[x]);
                    Fracs[x].Add(frac);
                }
            }
            
            return Fracs;
        }

        /// <summary>
        /// Returns, for each tube number from 1 to TotalTubes, the distinct tube numbers whose
        /// regions share a grid edge with it. The scan matches GetNeighborFractions and
        /// GetNeighborDist, so the three result arrays stay index-aligned.
        /// </summary>
        public List<int>[] GetNeighbors(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int nSegs)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int nRows, nColumns;
            
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;

            int[,] TubeNumNew = new int[nRows, nColumns];
            
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    TubeNumNew[i, j] = Math.Abs(TubeNum[i, j]);
                }
            }


            List<int>[] Neighbors = new List<int>[hxData.TotalTubes + 1];
            for (int p = 0; p < hxData.TotalTubes + 1; p++)
            {
                Neighbors[p] = new List<int>();
            }
            
            // Interior-only scan, as in GetNeighborFractions. Each neighbour appears once, in
            // first-seen row-major order.
            for (i = 1; i < nRows - 1; i++)
            {
                for (j = 1; j < nColumns - 1; j++)
                {
                    if (TubeNumNew[i, j] != 0)
                    {
                        if (TubeNumNew[i, j] != TubeNumNew[i + 1, j] && TubeNumNew[i + 1, j] != 0
                            && !(Neighbors[TubeNumNew[i, j]].Contains(TubeNumNew[i + 1, j])))
                        {
                            Neighbors[TubeNumNew[i, j]].Add(TubeNumNew[i + 1, j]);
                        }

                        if (TubeNumNew[i, j] != TubeNumNew[i - 1, j] && TubeNumNew[i - 1, j] != 0
                            && !(Neighbors[TubeNumNew[i, j]].Contains(TubeNumNew[i - 1, j])))
                        {
                            Neighbors[TubeNumNew[i, j]].Add(TubeNumNew[i - 1, j]);
                        }

                        if (TubeNumNew[i, j] != TubeNumNew[i, j + 1] && TubeNumNew[i, j + 1] != 0
                            && !(Neighbors[TubeNumNew[i, j]].Contains(TubeNumNew[i, j + 1])))
                        {
                            Neighbors[TubeNumNew[i, j]].Add(TubeNumNew[i, j + 1]);
                        }

                        if (TubeNumNew[i, j] != TubeNumNew[i, j - 1] && TubeNumNew[i, j - 1] != 0
                            && !(Neighbors[TubeNumNew[i, j]].Contains(TubeNumNew[i, j - 1])))
                        {
                            Neighbors[TubeNumNew[i, j]].Add(TubeNumNew[i, j - 1]);
                        }
                    }
                }
            }
            
            return Neighbors;
        }

        /// <summary>
        /// Returns, for each tube, the centre-to-centre distances to the neighbours found by the
        /// shared scan, in the same order as GetNeighbors' lists. It needs CreateGrid's xTube and
        /// yTube, which are indexed by tube number minus one.
        /// </summary>
        public List<double>[] GetNeighborDist(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int nSegs)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int nRows, nColumns;

            double Dist;

            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;

            int[,] TubeNumNew = new int[nRows, nColumns];

            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    TubeNumNew[i, j] = Math.Abs(TubeNum[i, j]);
                }
            }


            List<int>[] Neighbors = new List<int>[hxData.TotalTubes + 1];
            List<double>[] Dists = new List<double>[hxData.TotalTubes + 1];
            for (int p = 0; p < hxData.TotalTubes + 1; p++)
            {
                Neighbors[p] = new List<int>();
            }
            for (int p = 0; p < hxData.TotalTubes + 1; p++)
            {
                Dists[p] = new List<double>();
            }
            
            for (i = 1; i < nRows - 1; i++)
            {
                for (j = 1; j < nColumns - 1; j++)
                {
                    if (TubeNumNew[i, j] != 0)
                    {
                        if (TubeNumNew[i, j] != TubeNumNew[i + 1, j] && TubeNumNew[i + 1, j] != 0
                            && !(Neighbors[TubeNumNew[i, j]].Contains(TubeNumNew[i + 1, j])))
                        {
                            Neighbors[TubeNumNew[i, j]].Add(TubeNumNew[i + 1, j]);
                        }

                        if (TubeNumNew[i, j] != TubeNumNew[i - 1, j] && TubeNumNew[i - 1, j] != 0
                            && !(Neighbors[TubeNumNew[i, j]].Contains(TubeNumNew[i - 1, j])))
                        {
                            Neighbors[TubeNumNew[i, j]].Add(TubeNumNew[i - 1, j]);
                        }

                        if (TubeNumNew[i, j] != TubeNumNew[i, j + 1] && TubeNumNew[i, j + 1] != 0
                            && !(Neighbors[TubeNumNew[i, j]].Contains(TubeNumNew[i, j + 1])))
                        {
                            Neighbors[TubeNumNew[i, j]].Add(TubeNumNew[i, j + 1]);
                        }

                        if (TubeNumNew[i, j] != TubeNumNew[i, j - 1] && TubeNumNew[i, j - 1] != 0
                            && !(Neighbors[TubeNumNew[i, j]].Contains(TubeNumNew[i, j - 1])))
                        {
                            Neighbors[TubeNumNew[i, j]].Add(TubeNumNew[i, j - 1]);
                        }
                    }
                }
            }


            // Example: centres at (0.0125, 0.0125) and (0.0375, 0.0125) give a squared sum of
            // 0.000625, and the power of 0.5 turns it into a distance of 0.025.
            for (i = 1; i < hxData.TotalTubes + 1; i++)
            {
                for (j = 0; j < Neighbors[i].Count; j++)
                {
                    Dist = Math.Pow(xTube[Neighbors[i][j] - 1] - xTube[i - 1], 2) + Math.Pow(yTube[Neighbors[i][j] - 1] - yTube[i - 1], 2);
                    Dists[i].Add(Math.Pow(Dist, 0.5));
                }
            }
            return Dists;
        }

        public void GetFinEfficiencyCheck(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int nSegs)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int nRows, nColumns;
            int CurTube;

            double dx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double dy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;

            int nTubes = tubes.Count;
            double TAirIn;
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;
            double[] TexCnt = new double[tubes.Count + 1];
            double[] TexTCnt = new double[tubes.Count + 1];
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    if (TubeNum[i, j] < 0)
                    {
                        CurTube = -1 * TubeNum[i, j];

                        if (tubes[CurTube].Direction == HXTubeDirection.InScreen)
                        {
                            TAirIn = (tubes[CurTube].Segments[1].TAirIn);
                        }
                        else
                        {
                            TAirIn = (tubes[CurTube].Segments[10].TAirIn);
                        }
                        TexCnt[CurTube] = T[i, j] - TAirIn + TexCnt[CurTube];
                        TexTCnt[CurTube] = T[10 + (CurTube - 1) % (nYTubes) * nYGrid, 10 + ((CurTube - 1) / (nYTubes)) * nXGrid] - TAirIn + TexTCnt[CurTube];

                    }
                }
            }
        }

        /// <summary>
        /// Measures each tube's fin region. It counts fin and tube nodes per tube and averages the
        /// distance from fin nodes to the tube centre. It then writes that mean distance, and the
        /// fin area of one pitch cell minus the tube hole, into every segment of every tube. It
        /// must run after CreateGrid and before AssignTWall and GetFinTemperature, which divide by
        /// the FinExPoints counts set here.
        /// </summary>
        public void GetFinSpecs(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int nSegs)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int k;
            int nRows, nColumns;
            double dx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double dy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;
            double xDist;
            double yDist;
            
            // Arrays are sized Count+1 so tube numbers starting at 1 index them directly. Slot 0
            // is unused.
            FinExPoints = new int[tubes.Count + 1];
            FinBoundPoints = new int[tubes.Count + 1];
            TubeInPoints = new int[tubes.Count + 1];
            
            FinExArea = new double[tubes.Count + 1];
            TubeInArea = new double[tubes.Count + 1];
            
            double[] FinExTube = new double[tubes.Count + 1];
            double[] FinCondLen = new double[tubes.Count + 1];

            for (i = 1; i <= tubes.Count; i++)
            {
                FinExPoints[i] = 0;
                TubeInPoints[i] = 0;
                FinBoundPoints[i] = 0;

                FinExTube[i] = 0;
                FinCondLen[i] = 0;
            }
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;

            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    // A negative tag marks a fin node. It is counted for its nearest tube, and its
                    // distance to that tube's centre is added, using xTube and yTube at the tube
                    // number minus one.
                    if (TubeNum[i, j] < 0)
                    {
                        FinExPoints[-1 * TubeNum[i, j]]++;
                        xDist = xGrid[j] - xTube[-1 * TubeNum[i, j] - 1];
                        yDist = yGrid[i] - yTube[-1 * TubeNum[i, j] - 1];
                        FinExTube[-1 * TubeNum[i, j]] = FinExTube[-1 * TubeNum[i, j]] +
                            Math.Sqrt(xDist * xDist + yDist * yDist);
                    }
                    else if (TubeNum[i, j] > 0)
                    {
                        TubeInPoints[(TubeNum[i, j])]++;

                    }
                }
            }

            // Every segment k from 1 to nSegs receives the same values, because the counts
            // describe one plate and do not change along the tube.
            for (k = 1; k <= nSegs; k++)
            {
                for (i = 1; i <= tubes.Count; i++)
                {
                    // Example: 120 fin nodes with dx = dy = 0.0005 give 120 × 2.5e-7 = 3.0e-5 of
                    // fin area for that tube.
                    FinExArea[i] = FinExPoints[i] * dx * dy;
                    TubeInArea[i] = TubeInPoints[i] * dx * dy;
                    // Mean distance from a fin node to its tube centre. A tube with no fin nodes
                    // gives 0.0 / 0, which is NaN. The casts through object need each segment's
                    // runtime type to be HXTFConductionSegment, otherwise they throw
                    // InvalidCastException. FinSegArea is the pitch cell minus the circular hole:
                    // spacings 0.025 and 0.02 with OD 0.01 give 0.0005 − 0.0000785 = 0.0004215.
                    FinCondLen[i] = FinExTube[i] / FinExPoints[i];
                    ((HXTFConductionSegment)(object)tubes[i].Segments[k]).FinCondLen = FinCondLen[i];
                    ((HXTFConductionSegment)(object)tubes[i].Segments[k]).FinSegArea = hxData.TubeFinGeometryData.TubeVerticalSpacing * hxData.TubeFinGeometryData.TubeHorizontalSpacing -
                                                    Math.PI / 4.00 * Math.Pow(hxData.TubeFinGeometryData.TubeOD, 2.0);
                }
            }
        }


        /// <summary>
        /// Sums the conductive heat that crosses the border of each tube's region in the solved
        /// plate and stores it as that tube's QFin, on the segment matching FinNum. Only faces
        /// between nodes of different absolute tube numbers count, so heat moving between a tube
        /// and its own fin is left out.
        /// </summary>
        public void GetFinFlux(HXData hxData, TubeList tubes, int FinNum, int nXGrid, int nYGrid, int nSegs)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;

            int nRows, nColumns;

            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;

            // The fin density is read from tube 1, segment 1 and applied to all tubes, so the
            // result fits only when every segment shares one FPI.
            double fpi = tubes[1].Segments[1].FPI;
            double KCopper = 237.0;
            double TubeLength = hxData.TubeFinGeometryData.TubeLength;
            double SegLength = TubeLength / nSegs;
            // lf enters as the plate thickness in each face area, together with a fixed
            // conductivity of 237.
            double lf = 0.00013;

            // Cell sizes come from the gap between nodes 1 and 2, so the grid needs at least three
            // rows and three columns. These gaps equal the uniform spacing CreateGrid used.
            double dx = Math.Abs(xGrid[2] - xGrid[1]);
            double dy = Math.Abs(yGrid[2] - yGrid[1]);

            // Fins along one segment: FPI times segment length in metres, divided by 0.0254 metres
            // per inch. Example: 14 fins per inch over a 0.1 segment gives 14 × 0.1 / 0.0254 ≈
            // 55.1 fins.
            double nFins = fpi * SegLength / 0.0254;

            int[,] TubeNumNew = new int[nRows, nColumns];
            double[] FinFlux = new double[tubes.Count + 1];

            #region Fin Tube Heat Flux
            
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    TubeNumNew[i, j] = Math.Abs(TubeNum[i, j]);
                }
            }

            // Interior nodes only, so i±1 and j±1 stay in range. Across each face to a different
            // region, the flow into this node's region is nFins·lf·K·(face width)·(neighbour T −
            // own T)/(node gap). It is positive when the neighbour is hotter. Example: nFins 55.1,
            // square cells and a 1 K difference give 55.1 × 0.00013 × 237 ≈ 1.70 per face.
            for (i = 1; i < nRows - 1; i++)
            {
                for (j = 1; j < nColumns - 1; j++)
                {
                    if (TubeNumNew[i, j] != TubeNumNew[i + 1, j])
                    {
                        // Zero-tagged interior nodes accumulate into FinFlux[0], which the loop
                        // below never stores on a tube.
                        FinFlux[TubeNumNew[i, j]] = nFins * lf * KCopper * dx * (T[i + 1, j] - T[i, j]) / Math.Abs(yGrid[i + 1] - yGrid[i]) + FinFlux[TubeNumNew[i, j]];
                    }
                    if (TubeNumNew[i, j] != TubeNumNew[i - 1, j])
                    {
                        FinFlux[TubeNumNew[i, j]] = nFins * lf * KCopper * dx * (T[i - 1, j] - T[i, j]) / Math.Abs(yGrid[i - 1] - yGrid[i]) + FinFlux[TubeNumNew[i, j]];
                    }
                    if (TubeNumNew[i, j] != TubeNumNew[i, j + 1])
                    {
                        FinFlux[TubeNumNew[i, j]] = nFins * lf * KCopper * dy * (T[i, j + 1] - T[i, j]) / Math.Abs(xGrid[j + 1] - xGrid[j]) + FinFlux[TubeNumNew[i, j]];
                    }
                    if (TubeNumNew[i, j] != TubeNumNew[i, j - 1])
                    {
                        FinFlux[TubeNumNew[i, j]] = nFins * lf * KCopper * dy * (T[i, j - 1] - T[i, j]) / Math.Abs(xGrid[j - 1] - xGrid[j]) + FinFlux[TubeNumNew[i, j]];
                    }
                }
            }

            // An InScreen tube takes segment nSegs − FinNum + 1 and an OutScreen tube takes
            // segment FinNum. Plate numbers thus run one way along the tubes, while each tube
            // numbers its segments along its own direction. Example: with 10 segments and FinNum
            // 3, an InScreen tube writes segment 8 and an OutScreen tube writes segment 3. Tubes
            // with any other direction keep their QFin.
            for (i = 1; i <= tubes.Count; i++)
            {
                if (tubes[i].Direction == HXTubeDirection.InScreen)
                {
                    tubes[i].Segments[(nSegs - FinNum + 1)].QFin = FinFlux[i];
                }
                else if (tubes[i].Direction == HXTubeDirection.OutScreen)
                {
                    tubes[i].Segments[FinNum].QFin = FinFlux[i];
                }
            }
            #endregion
        }


        /// <summary>
        /// Reduces the solved plate to two temperatures per tube and stores them on the segment
        /// matching FinNum. TFinConv is the plain mean over the tube's fin nodes. TFinCond weights
        /// each node by its distance from the tube centre. Needs GetFinSpecs for FinExPoints and
        /// CreateGrid for the tube centres.
        /// </summary>
        public void GetFinTemperature(HXData hxData, TubeList tubes, int FinNum, int nXGrid, int nYGrid, int nSegs)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int CurTube = 0;
            int nRows, nColumns;
            
            double[] FinTemsTube = new double[tubes.Count + 1];
            double[] FinDistTube = new double[tubes.Count + 1];
            double[] FinDist = new double[tubes.Count + 1];

            double xDist, yDist, Dist;
            
            for (i = 1; i <= tubes.Count; i++)
            {
                FinTemsTube[i] = 0.00;
                FinDistTube[i] = 0.00;
                FinDist[i] = 0.00;
            }

            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;

            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    if (TubeNum[i, j] < 0)
                    {
                        // Dividing each term by the fin-node count builds the mean directly as the
                        // sum grows. Example: nodes at 300 and 310 give 150 + 155 = 305.
                        FinTemsTube[-1 * TubeNum[i, j]] = T[i, j] / FinExPoints[-1 * TubeNum[i, j]] + FinTemsTube[-1 * TubeNum[i, j]];

                        xDist = xGrid[j] - xTube[-1 * TubeNum[i, j] - 1];
                        yDist = yGrid[i] - yTube[-1 * TubeNum[i, j] - 1];
                        Dist = Math.Sqrt(xDist * xDist + yDist * yDist);

                        // Accumulates Σ T·d and Σ d for the distance-weighted mean. Example: 300
                        // at 0.001 and 310 at 0.003 give (0.3 + 0.93) / 0.004 = 307.5, pulled
                        // toward the farther node.
                        FinDistTube[-1 * TubeNum[i, j]] = T[i, j] * Dist + FinDistTube[-1 * TubeNum[i, j]];
                        FinDist[-1 * TubeNum[i, j]] = Dist + FinDist[-1 * TubeNum[i, j]];
                    }
                }
            }
            // The write runs once per fin node, so each tube's values are stored many times,
            // always with the same numbers. A tube with no fin nodes is not written.
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    CurTube = TubeNum[i, j];
                    if (CurTube < 0)
                    {
                        CurTube = -1 * CurTube;
                        if (tubes[CurTube].Direction == HXTubeDirection.InScreen)
                        {
                            tubes[CurTube].Segments[(nSegs - FinNum + 1)].TFinConv = FinTemsTube[CurTube];
                            tubes[CurTube].Segments[(nSegs - FinNum + 1)].TFinCond = FinDistTube[CurTube] / FinDist[CurTube];

                        }
                        else if (tubes[CurTube].Direction == HXTubeDirection.OutScreen)
                        {
                            tubes[CurTube].Segments[FinNum].TFinConv = (FinTemsTube[CurTube]);
                            tubes[CurTube].Segments[FinNum].TFinCond = (FinDistTube[CurTube] / FinDist[CurTube]);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Solves the fin equation by repeated in-place sweeps over the fin nodes, then appends the
        /// result to the text file named str1. Each sweep sets a fin node to the value that
        /// balances conduction from its grid neighbours against convection to the segment's mean
        /// air temperature. Tube nodes and zero-tagged nodes are never updated and act as fixed
        /// values. T must already hold AssignTWall's values.
        /// </summary>
        public void ConductionSolver(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int index = 0;
            int nRows, nColumns;
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;

            double Hx, Hy;
            // Cell size is one tube pitch divided by the nodes per pitch. Example: a spacing of
            // 0.02 with nXGrid 40 gives Hx = 0.0005 and xsqrinv = 4.0e6.
            Hx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            Hy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;
           

            double hxsqr, hysqr;

            hxsqr = Hx * Hx;
            hysqr = Hy * Hy;

            double xsqrinv, ysqrinv;
            xsqrinv = 1.0 / hxsqr;
            ysqrinv = 1.0 / hysqr;

            double[,] T1 = new double[nRows, nColumns];
            double[,] T0 = new double[nRows, nColumns];

            // One slot per grid node. After each sweep it holds relative changes, and sorting puts
            // the largest last for the stopping test.
            double[] MaximumChange = new double[nRows * nColumns];

            int ctr = 0;
            double HTC, TAir;
            double KCopper = 237.00;
            // lf is the plate thickness in the convection weight 2·HTC/(KCopper·lf). The factor 2
            // counts both faces of the plate.
            double lf = 0.00013;

            // T0 and T1 start as copies of T, so the first relative change is measured against the
            // starting guess.
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    T0[i, j] = this.T[i, j];
                    T1[i, j] = this.T[i, j];
                }
            }
            int CurTube;
            // Each pass stores the fin values in T0 before the sweep, sweeps once, stores the new
            // values in T1, and repeats. It stops once no fin node changed by more than one part
            // in 1e8 of its previous value. Because T is updated in place, later nodes in a sweep
            // already use this sweep's new values for earlier neighbours.
            do
            {
                index = 0;

                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        if (TubeNum[i, j] < 0)
                        {
                            T0[i, j] = this.T[i, j];
                        }
                    }
                }
               
                ctr++;
                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        if (TubeNum[i, j] < 0)
                        {
                            // The segment is chosen by direction: InScreen reads segment nSegs −
                            // FinNum + 1, and any other direction reads segment FinNum. TAir is
                            // the mean of that segment's air inlet and outlet temperatures.
                            CurTube = -1 * TubeNum[i, j];
                            if (tubes[CurTube].Direction == HXTubeDirection.InScreen)
                            {
                                HTC = tubes[CurTube].Segments[(nSegs - FinNum + 1)].AHTC;
                                TAir = 0.5 * (tubes[CurTube].Segments[(nSegs - FinNum + 1)].TAirIn + tubes[CurTube].Segments[(nSegs - FinNum + 1)].TAirOut);
                            }
                            else
                            {
                                HTC = tubes[CurTube].Segments[FinNum].AHTC;
                                TAir = 0.5 * (tubes[CurTube].Segments[FinNum].TAirIn + tubes[CurTube].Segments[FinNum].TAirOut);
                            
                            }
                            HTC = 10.0;
                            double g1;
                            // g1 is the convection weight. With HTC 10 it is 2·10/(237 × 0.00013)
                            // ≈ 649. The new value is (Σ neighbour T / h² + g1·TAir) / (Σ 1/h² +
                            // g1), which is the discrete balance solved for the centre node.
                            g1 = 2.00 * HTC / (KCopper * lf);
                            // Corners have two in-grid neighbours and edges have three. Neighbours
                            // beyond the grid are left out of both sums, which makes the outer
                            // boundary insulated. Corners are tested before edges, so an edge
                            // branch only ever sees non-corner nodes.
                            if (i == 0 && j == 0)
                            {
                                T[i, j] = (T[i, j + 1] * xsqrinv + T[i + 1, j] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf))
                                   / (xsqrinv + ysqrinv + g1);

                            }
                            else if (i == nRows - 1 && j == 0)
                            {
                                // Dividing by hxsqr equals multiplying by xsqrinv; the branches
                                // mix both forms.
                                T[i, j] = (T[i, j + 1] / hxsqr + T[i - 1, j] / hysqr + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv + ysqrinv + g1);

                            }
                            else if (i == nRows - 1 && j == nColumns - 1)
                            {
                                T[i, j] = (T[i, j - 1] / hxsqr + T[i - 1, j] / hysqr + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv + ysqrinv + g1);
                            }
                            else if (i == 0 && j == nColumns - 1)
                            {
                                T[i, j] = (T[i, j - 1] / hxsqr + T[i + 1, j] / hysqr + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv + ysqrinv + g1);
                            }
                            else if (i == 0)
                            {
                                // First row: the neighbours are j−1, j+1 and row i+1. The x weight
                                // appears twice in the denominator, once for each horizontal
                                // neighbour.
                                T[i, j] = (T[i, j - 1] * xsqrinv + T[i, j + 1] * xsqrinv + T[i + 1, j] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv + xsqrinv + ysqrinv + g1);
                            }
                            else if (i == nRows - 1)
                            {
                                T[i, j] = (T[i, j - 1] * xsqrinv + T[i, j + 1] * xsqrinv + T[i - 1, j] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv + xsqrinv + ysqrinv + g1);
                            }
                            else if (j == nColumns - 1)
                            {
                                T[i, j] = (T[i, j - 1] * xsqrinv + T[i - 1, j] * ysqrinv + T[i + 1, j] *
                                    ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv + ysqrinv + ysqrinv + g1);
                            }
                            else if (j == 0)
                            {
                                T[i, j] = (T[i, j + 1] * xsqrinv + T[i - 1, j] * ysqrinv + T[i + 1, j] *
                                    ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv + ysqrinv + ysqrinv + g1);
                            }
                            else
                            {
                                // Every neighbour enters whatever its tag, so a tube node supplies
                                // its wall temperature here. Example with Hx = Hy = 0.0005 (1/h² =
                                // 4.0e6), neighbours 310, 305, 300 and 295, TAir 290 and g1 649:
                                // (4.0e6 × 1210 + 649 × 290) / (1.6e7 + 649) ≈ 302.4995.
                                T[i, j] = (T[i, j + 1] * xsqrinv + T[i, j - 1] * xsqrinv
                               + T[i - 1, j] * ysqrinv + T[i + 1, j] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) /
                               (xsqrinv + xsqrinv + ysqrinv + ysqrinv + g1);
                            }
                        }
                    }
                }

                // T1 picks up the post-sweep fin values; the other entries keep their initial
                // copy.
                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        if (TubeNum[i, j] < 0)
                        {
                            T1[i, j] = this.T[i, j];
                        }
                    }
                }

                for (int WW = 0; WW < nRows; WW++)
                {
                    for (int KK = 0; KK < nColumns; KK++)
                    {
                        if (TubeNum[WW, KK] < 0)
                        {
                            // Relative change. Example: a node moving from 300.0 to 300.003 gives
                            // 1e-5, still above the 1e-8 limit. Fin nodes start at 300 from
                            // AssignTWall, so T0 is not zero on the first pass.
                            MaximumChange[index] = Math.Abs((T1[WW, KK] - T0[WW, KK]) / T0[WW, KK]);
                        }
                        // index advances for every node, so each fin node's change lands at its
                        // row-major position.
                        index = index + 1;
                    }
                }

                // Ascending sort, so the last element is the largest value and drives the loop
                // test.
                Array.Sort(MaximumChange);
            } while (MaximumChange[nRows * nColumns - 1] > 0.00000001);
            // AppendText creates the file if it is absent and otherwise writes at its end.
            // Repeated calls for different FinNum values therefore build one file with one zone
            // each. The header carries the zone title, the I, J and K sizes, and a point-by-point
            // layout.
            TextWriter conduction = File.AppendText(str1);
            conduction.WriteLine("ZONE T= \"" + FinNum.ToString() + "\", I= " + nRows.ToString() + ", J= " + nColumns.ToString() + ", K= 1,  F= POINT");

            for (j = 0; j < nColumns; j++)
            {
                for (i = 0; i < nRows; i++)
                {
                    // Each line holds x, y, fin number and temperature, separated by tabs, with
                    // the row index varying fastest. Numbers use the current culture's default
                    // formatting.
                    conduction.WriteLine(xGrid[j] + "\t" + yGrid[i] + "\t" + FinNum + "\t" + T[i, j]);
                }
            }

            conduction.Close();
        }

        /// <summary>
        /// Same sweep as ConductionSolver, except each fin node ignores any neighbour tagged zero.
        /// Empty nodes thus act as gaps with no conduction across them. The convection coefficient
        /// is the segment's AHTC. The result is appended to str1 in the same layout.
        /// </summary>
        public void ConductionSolver_JAGGED(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int index = 0;
            int nRows, nColumns;
            
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;

            double Hx, Hy;

            Hx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            Hy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;

            double hxsqr, hysqr;
            
            hxsqr = Hx * Hx;
            hysqr = Hy * Hy;

            double xsqrinv, ysqrinv;
            xsqrinv = 1.0 / hxsqr;
            ysqrinv = 1.0 / hysqr;

            double[,] T1 = new double[nRows, nColumns];
            double[,] T0 = new double[nRows, nColumns];

            double[] MaximumChange = new double[nRows * nColumns];

            int ctr = 0;
            double HTC, TAir;
            double KCopper = 237.00;
            double lf = 0.00013;
            int CurTube;
            // t holds one 0/1 weight per neighbour: t[0] for row i−1, t[1] for column j+1, t[2]
            // for row i+1 and t[3] for column j−1.
            int[] t = new int[4];
         
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    
                    T0[i, j] = this.T[i, j];
                    T1[i, j] = this.T[i, j];
                }
            }

            do
            {
                index = 0;

                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        if (TubeNum[i, j] < 0)
                        {
                            T0[i, j] = this.T[i, j];
                        }
                    }
                }
                
                ctr++;
                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        // The weights reset to 1 for every node, so a zero set for one node does
                        // not carry over to the next.
                        t[0] = 1;
                        t[1] = 1;
                        t[2] = 1;
                        t[3] = 1;
                        if (TubeNum[i, j] < 0)
                        {
                            CurTube = -1 * TubeNum[i, j];
                            if (tubes[CurTube].Direction == HXTubeDirection.InScreen)
                            {
                                HTC = tubes[CurTube].Segments[(nSegs - FinNum + 1)].AHTC;
                                TAir = 0.5 * (tubes[CurTube].Segments[(nSegs - FinNum + 1)].TAirIn + tubes[CurTube].Segments[(nSegs - FinNum + 1)].TAirOut);
                            }
                            else
                            {
                                HTC = tubes[CurTube].Segments[FinNum].AHTC;
                                TAir = 0.5 * (tubes[CurTube].Segments[FinNum].TAirIn + tubes[CurTube].Segments[FinNum].TAirOut);

                            }
                            
                            // Example: an AHTC of 50 gives g1 = 100 / (237 × 0.00013) ≈ 3246, five
                            // times the weight an AHTC of 10 would give.
                            double g1 = 2.00 * HTC / (KCopper * lf);
                            
                            if (i == 0 && j == 0)
                            {
                                // A zero-tagged neighbour has its weight cleared in both the
                                // numerator and the denominator, so it neither supplies a
                                // temperature nor draws heat.
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                T[i, j] = ((T[i, j + 1] * t[1] * xsqrinv + T[i + 1, j] * t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf))
                                   / (t[1] * xsqrinv + t[2] * ysqrinv + g1));

                            }
                            else if (i == nRows - 1 && j == 0)
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }

                                T[i, j] = (T[i, j + 1] * t[1] / (hxsqr) + T[i - 1, j] * t[0] / hysqr + 2.0 * HTC * TAir / (KCopper * lf)) / (t[1] * xsqrinv + t[0] * ysqrinv + g1);

                            }
                            else if (i == nRows - 1 && j == nColumns - 1)
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                T[i, j] = (T[i, j - 1] * t[3] / (hxsqr) + T[i - 1, j] * t[0] / hysqr + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv * t[3] + ysqrinv * t[0] + g1);
                            }
                            else if (i == 0 && j == nColumns - 1)
                            {
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                T[i, j] = (T[i, j - 1] * t[3] / (hxsqr) + T[i + 1, j] * t[2] / hysqr + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv * t[3] + ysqrinv * t[2] + g1);
                            }
                            else if (i == 0)
                            {
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                // If every listed neighbour is zero-tagged, all weights are zero
                                // and the formula reduces to g1·TAir / g1 = TAir. An isolated fin
                                // node thus settles at the air temperature.
                                T[i, j] = (T[i, j - 1] * t[3] * xsqrinv + T[i, j + 1] * t[1] * xsqrinv + T[i + 1, j] * t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (t[3] * xsqrinv + t[1] * xsqrinv + t[2] * ysqrinv + g1);
                            }
                            else if (i == nRows - 1)
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                T[i, j] = (T[i, j - 1] * t[3] * xsqrinv + T[i, j + 1] * t[1] * xsqrinv + T[i - 1, j] * t[0] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (t[3] * xsqrinv + t[1] * xsqrinv + t[0] * ysqrinv + g1);
                            }
                            else if (j == nColumns - 1)
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                T[i, j] = (T[i, j - 1] * t[3] * xsqrinv + T[i - 1, j] * t[0] * ysqrinv + T[i + 1, j] *
                                    t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (t[3] * xsqrinv + t[0] * ysqrinv +
                                    t[2] * ysqrinv + g1);
                            }
                            else if (j == 0)
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                T[i, j] = (T[i, j + 1] * t[1] * xsqrinv + T[i - 1, j] * t[0] * ysqrinv + T[i + 1, j] *
                                    t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (t[1] * xsqrinv + t[2] * ysqrinv +
                                    t[0] * ysqrinv + g1);
                            }
                            else
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                // Example: with neighbour j+1 empty and Hx = Hy = 0.0005, the
                                // denominator is 3 × 4.0e6 + g1 instead of 4 × 4.0e6 + g1, and
                                // that neighbour's temperature drops out of the numerator.
                                T[i, j] = (T[i, j + 1] * t[1] * xsqrinv + T[i, j - 1] * t[3] * xsqrinv
                               + T[i - 1, j] * t[0] * ysqrinv + T[i + 1, j] * t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) /
                               (t[1] * xsqrinv + t[3] * xsqrinv + t[2] * ysqrinv + t[0] * ysqrinv + g1);
                            }
                        }
                    }
                }

                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        if (TubeNum[i, j] < 0)
                        {
                            T1[i, j] = this.T[i, j];
                        }
                    }
                }

                for (int KK = 0; KK < nRows; KK++)
                {
                    for (int LL = 0; LL < nColumns; LL++)
                    {
                        if (TubeNum[KK, LL] < 0)
                        {
                            MaximumChange[index] = Math.Abs((T1[KK, LL] - T0[KK, LL]) / T0[KK, LL]);
                        }
                        index = index + 1;
                    }
                }

                // Stops on the same 1e-8 relative limit as ConductionSolver.
                Array.Sort(MaximumChange);
            } while (MaximumChange[nRows * nColumns - 1] > 0.00000001);
            TextWriter conduction = File.AppendText(str1);
            conduction.WriteLine("ZONE T= \"" + FinNum.ToString() + "\", I= " + nRows.ToString() + ", J= " + nColumns.ToString() + ", K= 1,  F= POINT");

            for (j = 0; j < nColumns; j++)
            {
                for (i = 0; i < nRows; i++)
                {
                    conduction.WriteLine(xGrid[j] + "\t" + yGrid[i] + "\t" + FinNum + "\t" + T[i, j]);
                }
            }
            
            conduction.Close();
        }

        
        public void PlotFlux(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs, double[, ,] CUTS)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int nRows, nColumns;

            double Hx, Hy;
            Hx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            Hy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;

            double hxsqr, hysqr;

            hxsqr = Hx * Hx;
            hysqr = Hy * Hy;

            double xsqrinv, ysqrinv;
            xsqrinv = 1.0 / hxsqr;
            ysqrinv = 1.0 / hysqr;
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;
            double[,] Flux = new double[nRows, nColumns];
            double KCopper = 237.00;
            int[] t = new int[4];
            double RIghtFlux, UpFlux, LeftFlux, DownFlux;
            double TotalFlux = 0.00;
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    t[0] = 1;
                    t[1] = 1;
                    t[2] = 1;
                    t[3] = 1;
                    if (i == 0 && j == 0)
                    {
                        if (TubeNum[i + 1, j] == 0)
                        {
                            t[2] = 0;
                        }
                        if (TubeNum[i, j + 1] == 0)
                        {
                            t[1] = 0;
                        }
                        RIghtFlux = t[1] * (T[i, j + 1] - T[i, j]);
                        LeftFlux = t[2] * (T[i + 1, j] - T[i, j]);
                        Flux[i, j] = KCopper * RIghtFlux / Hx + KCopper * LeftFlux / Hy;
                    }
                    else if (i == nRows - 1 && j == 0)
                    {
                        if (TubeNum[i - 1, j] == 0)
                        {
                            t[0] = 0;
                        }
                        if (TubeNum[i, j + 1] == 0)
                        {
                            t[1] = 0;
                        }
                        RIghtFlux = t[1] * (T[i, j + 1] - T[i, j]);
                        UpFlux = t[0] * (T[i - 1, j] - T[i, j]);
                        Flux[i, j] = KCopper * RIghtFlux / Hx + KCopper * UpFlux / Hy;
                    }
                    else if (i == nRows - 1 && j == nColumns - 1)
                    {
                        if (TubeNum[i - 1, j] == 0)
                        {
                            t[0] = 0;
                        }
                        if (TubeNum[i, j - 1] == 0)
                        {
                            t[3] = 0;
                        }
                        LeftFlux = t[3] * (T[i, j - 1] - T[i, j]);
                        UpFlux = t[0] * (T[i - 1, j] - T[i, j]);
                        Flux[i, j] = KCopper * LeftFlux / Hx + KCopper * UpFlux / Hy;
                    }
                    else if (i == 0 && j == nColumns - 1)
                    {
                        if (TubeNum[i + 1, j] == 0)
                        {
                            t[2] = 0;
                        }
                        if (TubeNum[i, j - 1] == 0)
                        {
                            t[3] = 0;
                        }
                        LeftFlux = t[3] * (T[i, j - 1] - T[i, j]);
                        RIghtFlux = t[2] * (T[i + 1, j] - T[i, j]);
                        Flux[i, j] = KCopper * LeftFlux / Hx + KCopper * RIghtFlux / Hy;
                    }
                    else if (i == 0)
                    {
                        if (TubeNum[i + 1, j] == 0)
                        {
                            t[2] = 0;
                        }
                        if (TubeNum[i, j - 1] == 0)
                        {
                            t[3] = 0;
                        }
                        if (TubeNum[i, j + 1] == 0)
                        {
                            t[1] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                        {
                            t[1] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                        {
                            t[3] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                        {
                            t[2] = 0;
                        }
                        LeftFlux = t[3] * (T[i, j - 1] - T[i, j]);
                        DownFlux = t[2] * (T[i + 1, j] - T[i, j]);
                        RIghtFlux = t[1] * (T[i, j + 1] - T[i, j]);
                        Flux[i, j] = KCopper * LeftFlux / Hx + KCopper * DownFlux / Hy + KCopper * RIghtFlux / Hx;
                    }
                    else if (i == nRows - 1)
                    {
                        if (TubeNum[i - 1, j] == 0)
                        {
                            t[0] = 0;
                        }
                        if (TubeNum[i, j - 1] == 0)
                        {
                            t[3] = 0;
                        }
                        if (TubeNum[i, j + 1] == 0)
                        {
                            t[1] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                        {
                            t[1] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                        {
                            t[3] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                        {
                            t[0] = 0;
                        }
                        LeftFlux = t[3] * (T[i, j - 1] - T[i, j]);
                        UpFlux = t[0] * (T[i - 1, j] - T[i, j]);
                        RIghtFlux = t[1] * (T[i, j + 1] - T[i, j]);
                        Flux[i, j] = KCopper * LeftFlux / Hx + KCopper * UpFlux / Hy + KCopper * RIghtFlux / Hx;
                    }
                    else if (j == nColumns - 1)
                    {
                        if (TubeNum[i - 1, j] == 0)
                        {
                            t[0] = 0;
                        }
                        if (TubeNum[i, j - 1] == 0)
                        {
                            t[3] = 0;
                        }
                        if (TubeNum[i + 1, j] == 0)
                        {
                            t[2] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                        {
                            t[2] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                        {
                            t[0] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                        {
                            t[3] = 0;
                        }
                        LeftFlux = t[3] * (T[i, j - 1] - T[i, j]);
                        UpFlux = t[0] * (T[i - 1, j] - T[i, j]);
                        RIghtFlux = t[2] * (T[i + 1, j] - T[i, j]);
                        Flux[i, j] = KCopper * LeftFlux / Hx + KCopper * UpFlux / Hy + KCopper * RIghtFlux / Hy;
                    }
                    else if (j == 0)
                    {
                        if (TubeNum[i - 1, j] == 0)
                        {
                            t[0] = 0;
                        }
                        if (TubeNum[i, j + 1] == 0)
                        {
                            t[1] = 0;
                        }
                        if (TubeNum[i + 1, j] == 0)
                        {
                            t[2] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                        {
                            t[2] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                        {
                            t[0] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                        {
                            t[1] = 0;
                        }
                        RIghtFlux = t[1] * (T[i, j + 1] - T[i, j]);
                        UpFlux = t[0] * (T[i - 1, j] - T[i, j]);
                        LeftFlux = t[2] * (T[i + 1, j] - T[i, j]);
                        Flux[i, j] = KCopper * RIghtFlux / Hx + KCopper * UpFlux / Hy + KCopper * LeftFlux / Hy;
                    }
                    else
                    {
                        if (TubeNum[i - 1, j] == 0)
                        {
                            t[0] = 0;
                        }
                        if (TubeNum[i, j + 1] == 0)
                        {
                            t[1] = 0;
                        }
                        if (TubeNum[i, j - 1] == 0)
                        {
                            t[3] = 0;
                        }
                        if (TubeNum[i + 1, j] == 0)
                        {
                            t[2] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                        {
                            t[2] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                        {
                            t[0] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                        {
                            t[1] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                        {
                            t[3] = 0;
                        }
                        RIghtFlux = t[1] * (T[i, j + 1] - T[i, j]);
                        UpFlux = t[0] * (T[i - 1, j] - T[i, j]);
                        LeftFlux = t[2] * (T[i + 1, j] - T[i, j]);
                        DownFlux = t[3] * (T[i, j - 1] - T[i, j]);
                        Flux[i, j] = KCopper * RIghtFlux / Hx + KCopper * UpFlux / Hy + KCopper * LeftFlux / Hy + KCopper * DownFlux / Hx;
                    }
                    TotalFlux = TotalFlux + Flux[i, j];
                }
            }
        }

        /// <summary>
        /// Extends ConductionSolver_JAGGED with per-plate cut data. For edge and interior fin
        /// nodes, a neighbour also loses its weight when CUTS[FinNum, own tube, neighbour tube] is
        /// zero. This lets conduction between two tube regions be switched off plate by plate. The
        /// first index of CUTS must cover FinNum, and the other two must cover every tube number in
        /// TubeNum. The loop stops at a largest relative change of 1e-9, and the result is appended
        /// to str1.
        /// </summary>
        public void ConductionSolver_JAGGED_CUT(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs, double[, ,] CUTS)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int index = 0;
            int nRows, nColumns;
           
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;

            double Hx, Hy;

            Hx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            Hy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;

            double hxsqr, hysqr;

            hxsqr = Hx * Hx;
            hysqr = Hy * Hy;

            double xsqrinv, ysqrinv;
            xsqrinv = 1.0 / hxsqr;
            ysqrinv = 1.0 / hysqr;

            double[,] T1 = new double[nRows, nColumns];
            double[,] T0 = new double[nRows, nColumns];

            
            int ctr = 0;
            double HTC, TAir, g1;
            double KCopper = 237.00;
            double lf = 0.00013;
            int CurTube;
            int[] t = new int[4];

            // Counts fin nodes first, so MaximumChange can hold exactly one entry per fin node.
            int nFin = 0;
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    if (TubeNum[i, j] < 0)
                    {
                        nFin++;
                    }
                }
            }
            // There is one slot per fin node, and index advances only on fin nodes, so every slot
            // is rewritten each sweep before the sort. MaximumChange[nFin − 1] therefore always
            // comes from the current sweep. If the grid has no fin nodes, that index is −1 and the
            // loop test throws.
            double[] MaximumChange = new double[nFin];

            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    T0[i, j] = this.T[i, j];
                    T1[i, j] = this.T[i, j];
                }
            }
            do
            {
                index = 0;

                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        if (TubeNum[i, j] < 0)
                        {
                            T0[i, j] = this.T[i, j];
                        }
                    }
                }
               
                ctr++;
                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        t[0] = 1;
                        t[1] = 1;
                        t[2] = 1;
                        t[3] = 1;
                        KCopper = 237.00;
                        double Kx = KCopper;
                        if (TubeNum[i, j] < 0)
                        {
                            CurTube = -1 * TubeNum[i, j];
                            if (tubes[CurTube].Direction == HXTubeDirection.InScreen)
                            {
                                HTC = tubes[CurTube].Segments[(nSegs - FinNum + 1)].AHTC;
                                TAir = 0.5 * (tubes[CurTube].Segments[(nSegs - FinNum + 1)].TAirIn + tubes[CurTube].Segments[(nSegs - FinNum + 1)].TAirOut);
                            }
                            else
                            {
                                HTC = tubes[CurTube].Segments[FinNum].AHTC;
                                TAir = 0.5 * (tubes[CurTube].Segments[FinNum].TAirIn + tubes[CurTube].Segments[FinNum].TAirOut);

                            }
                            
                            // Corner branches use their two in-grid neighbours and do not consult
                            // CUTS.
                            if (i == 0 && j == 0)
                            {
                                if(TubeNum[i + 1, j] != 0)
                                {
                                    if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }}
                                if (TubeNum[i, j + 1] != 0)
                                {
                                    if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                }

                                if ((TubeNum[i + 1, j] > 0 || TubeNum[i, j + 1] > 0))
                                {
                                    KCopper = Kx;
                                   
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = ((T[i, j + 1] * t[1] * xsqrinv + T[i + 1, j] * t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf))
                                   / (t[1] * xsqrinv + t[2] * ysqrinv + g1));

                            }
                            else if (i == nRows - 1 && j == 0)
                            {
                                if(TubeNum[i - 1, j] != 0)
                                {
                                    if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }}
                                if (TubeNum[i, j + 1] != 0)
                                {
                                    if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }}

                                if ((TubeNum[i - 1, j] > 0 || TubeNum[i, j + 1] > 0))
                                {
                                    KCopper = Kx;
                                   
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j + 1] * t[1] / (hxsqr) + T[i - 1, j] * t[0] / hysqr + 2.0 * HTC * TAir / (KCopper * lf)) / (t[1] * xsqrinv + t[0] * ysqrinv + g1);

                            }
                            else if (i == nRows - 1 && j == nColumns - 1)
                            {
                                if(TubeNum[i - 1, j] != 0)
                                {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }}
                                if (TubeNum[i, j - 1] != 0)
                                {
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }}
                                
                                if ((TubeNum[i - 1, j] > 0 || TubeNum[i, j - 1] > 0))
                                {
                                    KCopper = Kx;
                                   
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j - 1] * t[3] / (hxsqr) + T[i - 1, j] * t[0] / hysqr + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv * t[3] + ysqrinv * t[0] + g1);
                            }
                            else if (i == 0 && j == nColumns - 1)
                            {
                                if (TubeNum[i + 1, j] != 0)
                                {
                                    if (TubeNum[i + 1, j] == 0)
                                    {
                                        t[2] = 0;
                                    }
                                }
                                if (TubeNum[i, j - 1] != 0)
                                {
                                    if (TubeNum[i, j - 1] == 0)
                                    {
                                        t[3] = 0;
                                    }
                                }
                                
                                if ((TubeNum[i + 1, j] > 0 || TubeNum[i, j - 1] > 0))
                                {
                                    KCopper = Kx;
                                   
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j - 1] * t[3] / (hxsqr) + T[i + 1, j] * t[2] / hysqr + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv * t[3] + ysqrinv * t[2] + g1);
                            }
                            else if (i == 0)
                            {
                                // Edge branches first clear weights for empty neighbours, then
                                // consult CUTS only for non-empty ones, so a zero tag is never
                                // used as a CUTS index here.
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                // The lookup uses absolute tags, so the pair is (this node's tube,
                                // the neighbour's tube). For a neighbour in the same region the
                                // lookup is CUTS[FinNum, k, k], and a zero there also cuts the
                                // link.
                                if (TubeNum[i, j + 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                                    {
                                        t[1] = 0;
                                    }
                                }
                                if (TubeNum[i, j - 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                                    {
                                        t[3] = 0;
                                    }
                                }
                                if (TubeNum[i + 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                                    {
                                        t[2] = 0;
                                    }
                                }
                               
                                if ((TubeNum[i + 1, j] > 0 || TubeNum[i, j + 1] > 0 || TubeNum[i, j - 1] > 0) )
                                {
                                    KCopper = Kx;
                                    
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                // Example: a first-row node whose j+1 link is cut uses only
                                // neighbours j−1 and i+1, with denominator 1/Hx² + 1/Hy² + g1.
                                T[i, j] = (T[i, j - 1] * t[3] * xsqrinv + T[i, j + 1] * t[1] * xsqrinv + T[i + 1, j] * t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (t[3] * xsqrinv + t[1] * xsqrinv + t[2] * ysqrinv + g1);
                            }
                            else if (i == nRows - 1)
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                if (TubeNum[i, j + 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                                    {
                                        t[1] = 0;
                                    }
                                }
                                if (TubeNum[i, j - 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                                    {
                                        t[3] = 0;
                                    }
                                }
                                if (TubeNum[i - 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                                    {
                                        t[0] = 0;
                                    }
                                }
                                if ((TubeNum[i - 1, j] > 0 || TubeNum[i, j + 1] > 0 || TubeNum[i, j - 1] > 0))
                                {
                                    KCopper = Kx;
                                   
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j - 1] * t[3] * xsqrinv + T[i, j + 1] * t[1] * xsqrinv + T[i - 1, j] * t[0] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (t[3] * xsqrinv + t[1] * xsqrinv + t[0] * ysqrinv + g1);
                            }
                            else if (j == nColumns - 1)
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                if (TubeNum[i + 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                                    {
                                        t[2] = 0;
                                    }
                                }
                                if (TubeNum[i - 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                                    {
                                        t[0] = 0;
                                    }
                                }
                                if (TubeNum[i, j - 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                                    {
                                        t[3] = 0;
                                    }
                                }
                                if ((TubeNum[i + 1, j] > 0 || TubeNum[i - 1, j] > 0 || TubeNum[i, j - 1] > 0))
                                {
                                    KCopper = Kx;
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j - 1] * t[3] * xsqrinv + T[i - 1, j] * t[0] * ysqrinv + T[i + 1, j] *
                                    t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (t[3] * xsqrinv + t[0] * ysqrinv +
                                    t[2] * ysqrinv + g1);
                            }
                            else if (j == 0)
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                if (TubeNum[i + 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                                    {
                                        t[2] = 0;
                                    }
                                }
                                if (TubeNum[i - 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                                    {
                                        t[0] = 0;
                                    }
                                }
                                if (TubeNum[i, j + 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                                    {
                                        t[1] = 0;
                                    }
                                }
                                if ((TubeNum[i + 1, j] > 0 || TubeNum[i - 1, j] > 0 || TubeNum[i, j + 1] > 0))
                                {
                                    KCopper = Kx;
                                   
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j + 1] * t[1] * xsqrinv + T[i - 1, j] * t[0] * ysqrinv + T[i + 1, j] *
                                    t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (t[1] * xsqrinv + t[2] * ysqrinv +
                                    t[0] * ysqrinv + g1);
                            }
                            else
                            {
                                // Interior nodes run all four empty tests and all four CUTS tests.
                                // Clearing a weight twice has no extra effect, so the order of the
                                // tests does not change the result.
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                if (TubeNum[i + 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                                    {
                                        t[2] = 0;
                                    }
                                }
                                if (TubeNum[i - 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                                    {
                                        t[0] = 0;
                                    }
                                }
                                if (TubeNum[i, j + 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                                    {
                                        t[1] = 0;
                                    }
                                }
                                if (TubeNum[i, j - 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                                    {
                                        t[3] = 0;
                                    }
                                }
                                if ((TubeNum[i + 1, j] > 0 || TubeNum[i - 1, j] > 0 || TubeNum[i, j - 1] > 0 || TubeNum[i, j + 1] > 0) )
                                {
                                    KCopper = Kx;
                                    
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j + 1] * t[1] * xsqrinv + T[i, j - 1] * t[3] * xsqrinv
                               + T[i - 1, j] * t[0] * ysqrinv + T[i + 1, j] * t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) /
                               (t[1] * xsqrinv + t[3] * xsqrinv + t[2] * ysqrinv + t[0] * ysqrinv + g1);
                            }
                        }
                    }
                }

                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        if (TubeNum[i, j] < 0)
                        {
                            T1[i, j] = this.T[i, j];
                        }
                    }
                }

                for (int KK = 0; KK < nRows; KK++)
                {
                    for (int LL = 0; LL < nColumns; LL++)
                    {
                        if (TubeNum[KK, LL] < 0)
                        {
                            // Relative change per fin node, packed densely from slot 0 in
                            // row-major order.
                            MaximumChange[index] = Math.Abs((T1[KK, LL] - T0[KK, LL]) / T0[KK, LL]);
                            index = index + 1;
                        }
                    }
                }

                // The largest relative change sits last. The limit here is 1e-9, a tenth of
                // ConductionSolver's limit.
                Array.Sort(MaximumChange);
            } while (MaximumChange[nFin-1] > 0.000000001);
            // Appends one zone per call, in the same layout as ConductionSolver.
            TextWriter conduction = File.AppendText(str1);
            conduction.WriteLine("ZONE T= \"" + FinNum.ToString() + "\", I= " + nRows.ToString() + ", J= " + nColumns.ToString() + ", K= 1,  F= POINT");

            for (j = 0; j < nColumns; j++)
            {
                for (i = 0; i < nRows; i++)
                {
                    conduction.WriteLine(xGrid[j] + "\t" + yGrid[i] + "\t" + FinNum + "\t" + T[i, j]);
                }
            }

            conduction.Close();
        }


        /// <summary>
        /// Computes each tube's heat gain across its region border from the solved temperatures.
        /// The gain is scaled by the fin count and by the thickness from hxData.FinData, and stored
        /// as QFin on the segment matching FinNum. Links to empty nodes and links cut in CUTS are
        /// left out, as in the cut solver. Conductivity is fixed at 237.
        /// </summary>
        public void GetFourierFlux(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs, double[, ,] CUTS)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int nRows, nColumns;

            double Hx, Hy;
            Hx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            Hy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;

            double hxsqr, hysqr;

            hxsqr = Hx * Hx;
            hysqr = Hy * Hy;

            double xsqrinv, ysqrinv;
            xsqrinv = 1.0 / hxsqr;
            ysqrinv = 1.0 / hysqr;
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;
            double FPI = hxData.FinData.FPI;
            double Length = hxData.TubeFinGeometryData.TubeLength / hxData.NSegments;
            // Fins per segment are FPI × segment length / 0.0254. The segment length is TubeLength
            // over hxData.NSegments, so it matches the nSegs argument only when the two are equal.
            // Example: FPI 14 on a 1.0 tube with 10 segments gives 0.1 and about 55.1 fins.
            double Power = FPI * Length / 0.0254;
            double KCopper = 237.00;
            double finThickness = hxData.FinData.FinThickness;
            double fin_thickness = finThickness;
            int[,] TubeNumNew = new int[nRows, nColumns];
            int[] t = new int[4];
            double[] FinFlux = new double[tubes.Count + 1];
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    TubeNumNew[i, j] = Math.Abs(TubeNum[i, j]);
                }
            }

            // Interior nodes only, as in GetFinFlux; the outer ring contributes nothing.
            for (i = 1; i < nRows - 1; i++)
            {
                for (j = 1; j < nColumns - 1; j++)
                {
                    t[0] = 1;
                    t[1] = 1;
                    t[2] = 1;
                    t[3] = 1;
                    if (TubeNumNew[i, j] != 0)
                    {
                        // Weights are cleared for empty neighbours, then again for links that CUTS
                        // marks as cut. Here CUTS is read for every neighbour, empty ones
                        // included, so CUTS[FinNum, k, 0] must be in range. Tube nodes look up
                        // CUTS too.
                        if (TubeNum[i - 1, j] == 0)
                        {
                            t[0] = 0;
                        }

                        if (TubeNum[i, j + 1] == 0)
                        {
                            t[1] = 0;
                        }

                        if (TubeNum[i, j - 1] == 0)
                        {
                            t[3] = 0;
                        }

                        if (TubeNum[i + 1, j] == 0)
                        {
                            t[2] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                        {
                            t[2] = 0;
                        }

                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                        {
                            t[0] = 0;
                        }

                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                        {
                            t[1] = 0;
                        }

                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                        {
                            t[3] = 0;
                        }

                        double SouthFlux, WestFlux, EastFlux, NorthFlux;
                        // Each term is the neighbour's temperature minus this node's, so a
                        // positive value means heat flowing into this node. A cleared weight makes
                        // the term zero. EastFlux uses j+1, SouthFlux j−1, WestFlux i+1 and
                        // NorthFlux i−1.
                        EastFlux = t[1] * (T[i, j + 1] - T[i, j]);
                        NorthFlux = t[0] * (T[i - 1, j] - T[i, j]);
                        WestFlux = t[2] * (T[i + 1, j] - T[i, j]);
                        SouthFlux = t[3] * (T[i, j - 1] - T[i, j]);
                        // A term counts only across a face between different regions. Horizontal
                        // faces use area Hy·thickness over gap Hx, and vertical faces use
                        // Hx·thickness over Hy. Example: 237 × 55 × 0.00013 ≈ 1.69 per kelvin per
                        // face for square cells, so a 2 K difference adds about 3.39.
                        if (TubeNumNew[i, j] != TubeNumNew[i, j + 1])
                        {
                            FinFlux[TubeNumNew[i, j]] = FinFlux[TubeNumNew[i, j]] +
                                KCopper * Power * fin_thickness * Hy * EastFlux / Hx;
                        }

                        if (TubeNumNew[i, j] != TubeNumNew[i, j - 1])
                        {
                            FinFlux[TubeNumNew[i, j]] = FinFlux[TubeNumNew[i, j]] +
                                KCopper * Power * fin_thickness * Hy * SouthFlux / Hx;
                        }

                        if (TubeNumNew[i, j] != TubeNumNew[i + 1, j])
                        {
                            FinFlux[TubeNumNew[i, j]] = FinFlux[TubeNumNew[i, j]] +
                                KCopper * Power * fin_thickness * Hx * WestFlux / Hy;
                        }
                        if (TubeNumNew[i, j] != TubeNumNew[i - 1, j])
                        {
                            FinFlux[TubeNumNew[i, j]] = FinFlux[TubeNumNew[i, j]] +
                                KCopper * Power * fin_thickness * Hx * NorthFlux / Hy;
                        }
                    }
                }
            }

            // Same segment mapping as GetFinFlux; tubes of any other direction keep their QFin.
            for (i = 1; i <= tubes.Count; i++)
            {
                if (tubes[i].Direction == HXTubeDirection.InScreen)
                {
                    tubes[i].Segments[(nSegs - FinNum + 1)].QFin = FinFlux[i];
                }
                else if (tubes[i].Direction == HXTubeDirection.OutScreen)
                {
                    tubes[i].Segments[FinNum].QFin = FinFlux[i];
                }
            }
        }

        /// <summary>
        /// Same calculation as GetFourierFlux, but with conductivity 380 instead of 237. The result
        /// is written to QFin in the same way.
        /// </summary>
        public void GetFlux(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs, double[, ,] CUTS)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int nRows, nColumns;

            double Hx, Hy;
            Hx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            Hy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;

            double hxsqr, hysqr;

            hxsqr = Hx * Hx;
            hysqr = Hy * Hy;

            double xsqrinv, ysqrinv;
            xsqrinv = 1.0 / hxsqr;
            ysqrinv = 1.0 / hysqr;
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;
            double FPI = hxData.FinData.FPI;
            double Length = hxData.TubeFinGeometryData.TubeLength / hxData.NSegments;
            double Power = FPI * Length / 0.0254;
            double KCopper = 380.00;
            double finThickness = hxData.FinData.FinThickness;
            double fin_thickness = finThickness;
            int[,] TubeNumNew = new int[nRows, nColumns];
            int[] t = new int[4];
            double[] FinFlux = new double[tubes.Count + 1];
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    TubeNumNew[i, j] = Math.Abs(TubeNum[i, j]);
                }
            }

            for (i = 1; i < nRows - 1; i++)
            {
                for (j = 1; j < nColumns - 1; j++)
                {
                    t[0] = 1;
                    t[1] = 1;
                    t[2] = 1;
                    t[3] = 1;
                    if (TubeNumNew[i, j] != 0)
                    {
                        if (TubeNum[i - 1, j] == 0)
                        {
                            t[0] = 0;
                        }

                        if (TubeNum[i, j + 1] == 0)
                        {
                            t[1] = 0;
                        }

                        if (TubeNum[i, j - 1] == 0)
                        {
                            t[3] = 0;
                        }

                        if (TubeNum[i + 1, j] == 0)
                        {
                            t[2] = 0;
                        }
                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                        {
                            t[2] = 0;
                        }

                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                        {
                            t[0] = 0;
                        }

                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                        {
                            t[1] = 0;
                        }

                        if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                        {
                            t[3] = 0;
                        }

                        // ra, ua, la and bd hold the weighted differences to neighbours j+1, i−1,
                        // i+1 and j−1.
                        double bd, la, ra, ua;
                        ra = t[1] * (T[i, j + 1] - T[i, j]);
                        ua = t[0] * (T[i - 1, j] - T[i, j]);
                        la = t[2] * (T[i + 1, j] - T[i, j]);
                        bd = t[3] * (T[i, j - 1] - T[i, j]);
                        // Example with conductivity 380: 380 × 55 × 0.00013 ≈ 2.72 per kelvin per
                        // face for square cells, about 1.6 times the GetFourierFlux value.
                        if (TubeNumNew[i, j] != TubeNumNew[i, j + 1])
                        {
                            FinFlux[TubeNumNew[i, j]] = FinFlux[TubeNumNew[i, j]] +
                                KCopper * Power * fin_thickness * Hy * ra / Hx;
                        }
                        if (TubeNumNew[i, j] != TubeNumNew[i, j - 1])
                        {
                             FinFlux[TubeNumNew[i, j]] = FinFlux[TubeNumNew[i, j]] +
                                KCopper * Power * fin_thickness * Hy * bd / Hx;
                        }
                        if (TubeNumNew[i, j] != TubeNumNew[i + 1, j])
                        {
                            FinFlux[TubeNumNew[i, j]] = FinFlux[TubeNumNew[i, j]] +
                                KCopper * Power * fin_thickness * Hx * la / Hy;
                        }
                        if (TubeNumNew[i, j] != TubeNumNew[i - 1, j])
                        {
                            FinFlux[TubeNumNew[i, j]] = FinFlux[TubeNumNew[i, j]] +
                                KCopper * Power * fin_thickness * Hx * ua / Hy;
                        }
                    }
                }
            }

            for (i = 1; i <= tubes.Count; i++)
            {
                if (tubes[i].Direction == HXTubeDirection.InScreen)
                {
                    tubes[i].Segments[(nSegs - FinNum + 1)].QFin = FinFlux[i];
                }
                else if (tubes[i].Direction == HXTubeDirection.OutScreen)
                {
                    tubes[i].Segments[FinNum].QFin = FinFlux[i];
                }
            }
        }


        /// <summary>
        /// Sets one tube's fin efficiency for plate FinNum. It divides the summed excess of the
        /// tube's fin nodes over the mean air temperature by the same sum taken at the tube wall
        /// temperature. Only fin nodes tagged −Tube take part, and the segment is chosen by
        /// direction as elsewhere. nSegs comes from hxData.NSegments.
        /// </summary>
        public void GetFinEfficiency(HXData hxData, TubeList tubes, int Tube, int FinNum, int nXGrid, int nYGrid)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int nRows, nColumns;

            double dx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double dy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;
            int nSegs = hxData.NSegments;
            double TBase;
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;
            double TFinTube;
            double TexCnt = 0.00;
            double TexTCnt = 0.00;
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    if (TubeNum[i, j] == -1 * Tube)
                    {
                        if (tubes[Tube].Direction == HXTubeDirection.InScreen)
                        {
                            TBase = 0.5 * (tubes[Tube].Segments[nSegs - FinNum + 1].TAirIn + tubes[Tube].Segments[nSegs - FinNum + 1].TAirOut);
                            TFinTube = tubes[Tube].Segments[nSegs - FinNum + 1].TWall;
                        }
                        else
                        {
                            TBase = 0.5 * (tubes[Tube].Segments[FinNum].TAirIn + tubes[Tube].Segments[FinNum].TAirOut);
                            TFinTube = tubes[Tube].Segments[FinNum].TWall;
                        }
                        // Each fin node adds its own excess and one copy of the wall excess, so
                        // the ratio is the mean fin excess over the wall excess. Example: four
                        // nodes with excesses 8, 6, 5 and 5 against a wall excess of 10 give 24 /
                        // 40 = 0.6. A tube with no fin nodes gives 0 / 0, which is NaN.
                        TexCnt = T[i, j] - TBase + TexCnt;
                        TexTCnt = TFinTube - TBase + TexTCnt;
                    }
                }
            }
            if (tubes[Tube].Direction == HXTubeDirection.InScreen)
            {
                tubes[Tube].Segments[nSegs - FinNum + 1].FinEta = TexCnt / TexTCnt;
            }
            else
            {
                tubes[Tube].Segments[FinNum].FinEta = TexCnt / TexTCnt;
            }
        }

        /// <summary>
        /// Variant of the cut solver in which a fin node touching a tube node uses Avereage as its
        /// conductivity, while other fin nodes use 237. Conductivity appears only in g1 and in the
        /// air term, so it sets how strongly a node is pulled toward TAir. The loop stops at a
        /// largest relative change of 1e-6 and appends the result to str1.
        /// </summary>
        public void ConductionSolver_JAGGED_CUT_CONTACT(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs, double[, ,] CUTS)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int index = 0;
            int nRows, nColumns;
           
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;

            double Hx, Hy;

            Hx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            Hy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;

            double hxsqr, hysqr;

            hxsqr = Hx * Hx;
            hysqr = Hy * Hy;

            double xsqrinv, ysqrinv;
            xsqrinv = 1.0 / hxsqr;
            ysqrinv = 1.0 / hysqr;

            double[,] T1 = new double[nRows, nColumns];
            double[,] T0 = new double[nRows, nColumns];

            // Together these set the conductivity for fin nodes next to a tube. Avereage equals
            // KCopper while ContactTotal is zero, and Hx / ContactTotal otherwise.
            double ContactTotal = 0.00;
            double Avereage = 0.00;
            int ctr = 0;
            double HTC, TAir, g1;
            double KCopper = 380.00;
           
            double lf = 0.00013;
            int CurTube;
            int[] t = new int[4];

            // Counts fin nodes so MaximumChange has exactly one slot each, as in
            // ConductionSolver_JAGGED_CUT.
            int nFin = 0;
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    if (TubeNum[i, j] < 0)
                    {
                        nFin++;
                    }
                }
            }
            double[] MaximumChange = new double[nFin];

            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    T0[i, j] = this.T[i, j];
                    T1[i, j] = this.T[i, j];
                }
            }
            do
            {
                index = 0;

                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        if (TubeNum[i, j] < 0)
                        {
                            T0[i, j] = this.T[i, j];
                        }
                    }
                }
               
                ctr++;
                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        t[0] = 1;
                        t[1] = 1;
                        t[2] = 1;
                        t[3] = 1;
                        KCopper = 237.00;
                        if (ContactTotal == 0.00)
                        {
                            Avereage = KCopper;
                        }
                        else
                        {
                            Avereage = Hx / ContactTotal;
                        }
                        if (TubeNum[i, j] < 0)
                        {
                            CurTube = -1 * TubeNum[i, j];
                            if (tubes[CurTube].Direction == HXTubeDirection.InScreen)
                            {
                                HTC = tubes[CurTube].Segments[(nSegs - FinNum + 1)].AHTC;
                                TAir = 0.5 * (tubes[CurTube].Segments[(nSegs - FinNum + 1)].TAirIn + tubes[CurTube].Segments[(nSegs - FinNum + 1)].TAirOut);
                            }
                            else
                            {
                                HTC = tubes[CurTube].Segments[FinNum].AHTC;
                                TAir = 0.5 * (tubes[CurTube].Segments[FinNum].TAirIn + tubes[CurTube].Segments[FinNum].TAirOut);
                            }
                            if (i == 0 && j == 0)
                            {
                                if (TubeNum[i + 1, j] != 0)
                                {
                                    if (TubeNum[i + 1, j] == 0)
                                    {
                                        t[2] = 0;
                                    }
                                }
                                if (TubeNum[i, j + 1] != 0)
                                {
                                    if (TubeNum[i, j + 1] == 0)
                                    {
                                        t[1] = 0;
                                    }
                                }
                                // Any positive neighbour tag means the node touches a tube.
                                // Example: halving the conductivity doubles g1, which pulls that
                                // node twice as strongly toward TAir without changing its
                                // conduction weights.
                                if ((TubeNum[i + 1, j] > 0 || TubeNum[i, j + 1] > 0))
                                {
                                    KCopper = Avereage;
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = ((T[i, j + 1] * t[1] * xsqrinv + T[i + 1, j] * t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf))
                                   / (t[1] * xsqrinv + t[2] * ysqrinv + g1));

                            }
                            else if (i == nRows - 1 && j == 0)
                            {
                                if (TubeNum[i - 1, j] != 0)
                                {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }}
                                if (TubeNum[i, j + 1] != 0)
                                {
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }}
                                if ((TubeNum[i - 1, j] > 0 || TubeNum[i, j + 1] > 0))
                                {
                                    KCopper = Avereage;
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j + 1] * t[1] / (hxsqr) + T[i - 1, j] * t[0] / hysqr + 2.0 * HTC * TAir / (KCopper * lf)) / (t[1] * xsqrinv + t[0] * ysqrinv + g1);

                            }
                            else if (i == nRows - 1 && j == nColumns - 1)
                            {
                                if(TubeNum[i - 1, j] != 0)
                                {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }}
                                if (TubeNum[i, j - 1] != 0)
                                {
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }}
                                if ((TubeNum[i - 1, j] > 0 || TubeNum[i, j - 1] > 0))
                                {
                                    KCopper = Avereage;
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j - 1] * t[3] / (hxsqr) + T[i - 1, j] * t[0] / hysqr + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv * t[3] + ysqrinv * t[0] + g1);
                            }
                            else if (i == 0 && j == nColumns - 1)
                            {
                                if (TubeNum[i + 1, j] != 0)
                                {
                                    if (TubeNum[i + 1, j] == 0)
                                    {
                                        t[2] = 0;
                                    }
                                }
                                if (TubeNum[i, j - 1] != 0)
                                {
                                    if (TubeNum[i, j - 1] == 0)
                                    {
                                        t[3] = 0;
                                    }
                                }
                                if ((TubeNum[i + 1, j] > 0 || TubeNum[i, j - 1] > 0))
                                {
                                    KCopper = Avereage;
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j - 1] * t[3] / (hxsqr) + T[i + 1, j] * t[2] / hysqr + 2.0 * HTC * TAir / (KCopper * lf)) / (xsqrinv * t[3] + ysqrinv * t[2] + g1);
                            }
                            else if (i == 0)
                            {
                                // Edge and interior branches clear weights for empty neighbours,
                                // and for links cut in CUTS, exactly as
                                // ConductionSolver_JAGGED_CUT does; only the conductivity choice
                                // differs.
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                if (TubeNum[i, j + 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                                    {
                                        t[1] = 0;
                                    }
                                }
                                if (TubeNum[i, j - 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                                    {
                                        t[3] = 0;
                                    }
                                }
                                if (TubeNum[i + 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                                    {
                                        t[2] = 0;
                                    }
                                }
                                if ((TubeNum[i + 1, j] > 0 || TubeNum[i, j + 1] > 0 || TubeNum[i, j - 1] > 0))
                                {
                                    KCopper = Avereage;
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j - 1] * t[3] * xsqrinv + T[i, j + 1] * t[1] * xsqrinv + T[i + 1, j] * t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (t[3] * xsqrinv + t[1] * xsqrinv + t[2] * ysqrinv + g1);
                            }
                            else if (i == nRows - 1)
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                if (TubeNum[i, j + 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                                    {
                                        t[1] = 0;
                                    }
                                }
                                if (TubeNum[i, j - 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                                    {
                                        t[3] = 0;
                                    }
                                }
                                if (TubeNum[i - 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                                    {
                                        t[0] = 0;
                                    }
                                }
                                if ((TubeNum[i - 1, j] > 0 || TubeNum[i, j + 1] > 0 || TubeNum[i, j - 1] > 0))
                                {
                                    KCopper = Avereage;
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j - 1] * t[3] * xsqrinv + T[i, j + 1] * t[1] * xsqrinv + T[i - 1, j] * t[0] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (t[3] * xsqrinv + t[1] * xsqrinv + t[0] * ysqrinv + g1);
                            }
                            else if (j == nColumns - 1)
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                if (TubeNum[i + 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                                    {
                                        t[2] = 0;
                                    }
                                }
                                if (TubeNum[i - 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                                    {
                                        t[0] = 0;
                                    }
                                }
                                if (TubeNum[i, j - 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                                    {
                                        t[3] = 0;
                                    }
                                }
                                if ((TubeNum[i + 1, j] > 0 || TubeNum[i - 1, j] > 0 || TubeNum[i, j - 1] > 0))
                                {
                                    KCopper = Avereage;
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j - 1] * t[3] * xsqrinv + T[i - 1, j] * t[0] * ysqrinv + T[i + 1, j] *
                                    t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (t[3] * xsqrinv + t[0] * ysqrinv +
                                    t[2] * ysqrinv + g1);
                            }
                            else if (j == 0)
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                if (TubeNum[i + 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                                    {
                                        t[2] = 0;
                                    }
                                }
                                if (TubeNum[i - 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                                    {
                                        t[0] = 0;
                                    }
                                }
                                if (TubeNum[i, j + 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                                    {
                                        t[1] = 0;
                                    }
                                }
                                if ((TubeNum[i + 1, j] > 0 || TubeNum[i - 1, j] > 0 || TubeNum[i, j + 1] > 0))
                                {
                                    KCopper = Avereage;
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j + 1] * t[1] * xsqrinv + T[i - 1, j] * t[0] * ysqrinv + T[i + 1, j] *
                                    t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) / (t[1] * xsqrinv + t[2] * ysqrinv +
                                    t[0] * ysqrinv + g1);
                            }
                            else
                            {
                                if (TubeNum[i - 1, j] == 0)
                                {
                                    t[0] = 0;
                                }
                                if (TubeNum[i, j + 1] == 0)
                                {
                                    t[1] = 0;
                                }
                                if (TubeNum[i, j - 1] == 0)
                                {
                                    t[3] = 0;
                                }
                                if (TubeNum[i + 1, j] == 0)
                                {
                                    t[2] = 0;
                                }
                                if (TubeNum[i + 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i + 1, j])] == 0.00)
                                    {
                                        t[2] = 0;
                                    }
                                }
                                if (TubeNum[i - 1, j] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i - 1, j])] == 0.00)
                                    {
                                        t[0] = 0;
                                    }
                                }
                                if (TubeNum[i, j + 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j + 1])] == 0.00)
                                    {
                                        t[1] = 0;
                                    }
                                }
                                if (TubeNum[i, j - 1] != 0)
                                {
                                    if (CUTS[FinNum, System.Math.Abs(TubeNum[i, j]), System.Math.Abs(TubeNum[i, j - 1])] == 0.00)
                                    {
                                        t[3] = 0;
                                    }
                                }
                                if ((TubeNum[i + 1, j] > 0 || TubeNum[i - 1, j] > 0 || TubeNum[i, j - 1] > 0 || TubeNum[i, j + 1] > 0))
                                {
                                    KCopper = Avereage;
                                }
                                g1 = 2.00 * HTC / (KCopper * lf);
                                T[i, j] = (T[i, j + 1] * t[1] * xsqrinv + T[i, j - 1] * t[3] * xsqrinv
                               + T[i - 1, j] * t[0] * ysqrinv + T[i + 1, j] * t[2] * ysqrinv + 2.0 * HTC * TAir / (KCopper * lf)) /
                               (t[1] * xsqrinv + t[3] * xsqrinv + t[2] * ysqrinv + t[0] * ysqrinv + g1);
                            }
                        }
                    }
                }

                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        if (TubeNum[i, j] < 0)
                        {
                            T1[i, j] = this.T[i, j];
                        }
                    }
                }

                for (int KK = 0; KK < nRows; KK++)
                {
                    for (int LL = 0; LL < nColumns; LL++)
                    {
                        if (TubeNum[KK, LL] < 0)
                        {
                            MaximumChange[index] = Math.Abs((T1[KK, LL] - T0[KK, LL]) / T0[KK, LL]);
                            index = index + 1;
                        }
                    }
                }

                // The looser limit of 1e-6 stops the sweeps well before the 1e-9 limit of
                // ConductionSolver_JAGGED_CUT would.
                Array.Sort(MaximumChange);
            } while (MaximumChange[nFin-1] > 0.000001);
            TextWriter conduction = File.AppendText(str1);
            conduction.WriteLine("ZONE T= \"" + FinNum.ToString() + "\", I= " + nRows.ToString() + ", J= " + nColumns.ToString() + ", K= 1,  F= POINT");

            for (j = 0; j < nColumns; j++)
            {
                for (i = 0; i < nRows; i++)
                {
                    conduction.WriteLine(xGrid[j] + "\t" + yGrid[i] + "\t" + FinNum + "\t" + T[i, j]);
                }
            }

            conduction.Close();
        }


        /// <summary>
        /// Prepares the plate for solving. It allocates fresh T, Qfa and State arrays, and fixes
        /// each tube node at its segment's wall temperature. Each fin node gets an unknown number
        /// and a starting temperature of 300, and each segment's QAirFin is divided evenly over the
        /// tube's fin nodes. Needs CreateGrid for TubeNum and GetFinSpecs for FinExPoints. Calling
        /// it again discards any solution in T.
        /// </summary>
        public void AssignTWall(HXData hxData, TubeList tubes, int FinNum, int nXGrid, int nYGrid, int nSegs)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j, k;

            int nRows, nColumns;

            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;
           
            T = new double[nRows, nColumns];
            Qfa = new double[nRows, nColumns];
            State = new int[nRows, nColumns];
            int CurTube;

            k = 0;
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    CurTube = TubeNum[i, j];
                    // Tube nodes are marked −1, so the matrix solvers treat them as known. The
                    // wall temperature comes from the segment picked by direction, and a tube of
                    // any other direction keeps 0.
                    if (CurTube > 0)
                    {
                        State[i, j] = -1;
                        if (tubes[CurTube].Direction == HXTubeDirection.InScreen)
                        {
                            T[i, j] = tubes[CurTube].Segments[(nSegs - FinNum + 1)].TWall;
                        }
                        else if (tubes[CurTube].Direction == HXTubeDirection.OutScreen)
                        {
                            T[i, j] = tubes[CurTube].Segments[FinNum].TWall;
                        }
                    }
                    else if (CurTube < 0)
                    {
                        if (tubes[-1 * CurTube].Direction == HXTubeDirection.InScreen)
                        {
                            Qfa[i, j] = tubes[-1 * CurTube].Segments[(nSegs - FinNum + 1)].QAirFin / FinExPoints[-1 * CurTube];
                        }
                        else if (tubes[-1 * CurTube].Direction == HXTubeDirection.OutScreen)
                        {
                            Qfa[i, j] = tubes[-1 * CurTube].Segments[FinNum].QAirFin / FinExPoints[-1 * CurTube];
                        }
                        // Fin nodes are numbered 0, 1, 2, … in row-major order. Zero-tagged nodes
                        // are not visited here and keep State 0 and T 0.
                        State[i, j] = k;
                        
                        // 300 is the starting guess for the iterative solvers, and it keeps their
                        // relative-change divisor non-zero on the first sweep.
                        T[i, j] = 300.00;
                        k++;
                    }
                }
            }
        }

        /// <summary>
        /// Lays out the node grid and the tube positions. Node centres sit on a uniform grid across
        /// all tube pitches, and tube centres follow GridType: 1 and 2 are staggered, 0 is
        /// rectangular. When Jagged is 0, every node is tagged as inside a tube or by its nearest
        /// tube centre. Tube locations are also written into
        /// hxData.TubeFinGeometryData.TubeLocations, starting at index 1.
        /// </summary>
        public void CreateGrid(HXData hxData, int resParameter, int nXGrid, int nYGrid, int GridType, int Jagged)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j, k;

            int nRows, nColumns;

            // resParameter scales the node count per pitch. The other methods size the grid
            // without it, so they agree with these arrays only when resParameter is 1 or when
            // nXGrid and nYGrid are passed already scaled.
            nRows = nYTubes * nYGrid * resParameter;
            nColumns = nXTubes * nXGrid * resParameter;

            double Hx = hxData.TubeFinGeometryData.TubeHorizontalSpacing;
            double Hy = hxData.TubeFinGeometryData.TubeVerticalSpacing;
            double d = hxData.TubeFinGeometryData.TubeOD;

            // Diameters are copied from TubeODs starting at index 1, so dia[k] belongs to tube k +
            // 1. The placement loops index dia by the running position, which needs TotalTubes
            // equal to NRows × NColumns.
            double[] dia = new double[hxData.TotalTubes];

            for (k = 0; k < hxData.TotalTubes ; k++)
            { 
            dia[k] = hxData.TubeFinGeometryData.TubeODs[k+1]; 
            }
            xTube = new double[nYTubes * nXTubes];

            yTube = new double[nYTubes * nXTubes];

            xGrid = new double[nColumns];
            yGrid = new double[nRows];

            TubeNum = new int[nRows, nColumns];
            JaggedNum = new int[nRows, nColumns];

            FirstBank = new List<int>();
            double Xtotal = nXTubes * Hx;
            double YTotal = nYTubes * Hy;

            double Hx_grid;
            double Hy_grid;

            // Example: 2 columns at a pitch of 0.02 with 40 nodes per pitch give Xtotal 0.04, 80
            // columns and Hx_grid 0.0005. The first centre is at 0.00025 and the last at 0.03975.
            Hx_grid = Xtotal / nColumns;
            Hy_grid = YTotal / nRows;
            double x, y;
            
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    // Node centres sit half a cell in from the edge, so no node lies on the outer
                    // boundary. Each pass of the outer loops writes the same coordinates again.
                    x = .5 * Hx_grid + j * Hx_grid;
                    y = .5 * Hy_grid + i * Hy_grid;
                    xGrid[j] = x;
                    yGrid[i] = y;
                    TubeNum[i, j] = 0;
                }
            }
            
            int k1 = 0;
            // Tubes are numbered down each column, then across: tube number = column × NRows + row
            // + 1. Example with 3 rows: column 1, row 2 is tube 6. GridType 1 shifts odd columns
            // by half a vertical pitch. With Hx 0.02, Hy 0.025 and OD 0.01, column 1 row 0 sits at
            // x = 0.005 + 0.005 + 0.02 = 0.03 and y = 0.0015625 + 0.005 + 0.0125 = 0.0190625.
            if (GridType == 1)//Triangular pitch
            {
                for (i = 0; i < nXTubes; i++)
                {
                    for (j = 0; j < nYTubes; j++)
                    {
                        xTube[k1] = Hx / 4 + (dia[k1] /2) + ((i) * Hx);
             
                        yTube[k1] = Hy / (16) + (dia[k1] / 2) + ((j) * Hy) + (i % 2) * Hy / 2.00;
                        hxData.TubeFinGeometryData.TubeLocations[k1 + 1] = new MELTEREN.Geometry.PointD(xTube[k1], yTube[k1]);
                        k1++;
                    }
                }
            }
            // GridType 2 uses the same offsets but shifts even columns instead, so column 0 moves
            // up by half a pitch.
            if (GridType == 2)//Triangular pitch
            {
                for (i = 0; i < nXTubes; i++)
                {
                    for (j = 0; j < nYTubes; j++)
                    {
                        xTube[k1] = Hx / 4 + (dia[k1] / 2) + ((i) * Hx);
                        yTube[k1] = Hy / (16) + (dia[k1] / 2) + ((j) * Hy) + ((i + 1) % 2) * Hy / 2.00;
                        hxData.TubeFinGeometryData.TubeLocations[k1 + 1] = new MELTEREN.Geometry.PointD(xTube[k1], yTube[k1]);
                        k1++;
                    }
                }
            }
            // The rectangular layout puts each centre in the middle of its pitch cell. A GridType
            // other than 0, 1 or 2 leaves every centre at the origin and writes no TubeLocations.
            if (GridType == 0)//Rectangular
            {
                for (i = 0; i < nXTubes; i++)
                {
                    for (j = 0; j < nYTubes; j++)
                    {
                        xTube[k1] = Hx / 2 + ((i) * Hx);
                        yTube[k1] = Hy / 2 + ((j) * Hy);
                        hxData.TubeFinGeometryData.TubeLocations[k1 + 1] = new MELTEREN.Geometry.PointD(xTube[k1], yTube[k1]);
                        k1++;
                    }
                }
            }


            
            // Tagging runs only when Jagged is 0; otherwise TubeNum stays all zero.
            if (Jagged == 0)
            {
                double xdist;
                double ydist;
                double Dist;
                double Extra;
                int closestTube;
                double mindist;
                for (i = 0; i < nRows; i++)
                {
                    for (j = 0; j < nColumns; j++)
                    {
                        // A node strictly inside a tube's circle gets that tube's positive number.
                        // Where circles overlap, the tube later in the loop wins. A node exactly
                        // on the circle counts as fin.
                        for (int k2 = 0; k2 < nXTubes * nYTubes; k2++)
                        {
                            xdist = xGrid[j] - xTube[k2];
                            ydist = yGrid[i] - yTube[k2];

                            Dist = Math.Sqrt(xdist * xdist + ydist * ydist);
                            Extra = Dist - dia[k2] / 2;
                            if (Extra < 0.00)
                            {
                                TubeNum[i, j] = k2 + 1;
                            }
                        }
                        // A node outside every tube gets its nearest centre, with the grid
                        // diagonal as the starting bound. The strict comparison keeps the lower
                        // tube number on a tie. Only the centre distance matters here, not the
                        // diameter.
                        mindist = Math.Sqrt(YTotal * YTotal + Xtotal * Xtotal);
                        closestTube = 0;
                        for (int k2 = 0; k2 < nXTubes * nYTubes; k2++)
                        {
                            if (TubeNum[i, j] == 0)
                            {
                                xdist = xGrid[j] - xTube[k2];
                                ydist = yGrid[i] - yTube[k2];
                                Dist = Math.Sqrt(xdist * xdist + ydist * ydist);
                                if (Dist < mindist)
                                {
                                    mindist = Dist;
                                    closestTube = -1 * (k2 + 1);
                                }
                            }
                        }
                        // The nearest tube is stored negated, so the sign separates fin nodes from
                        // tube nodes.
                        if (TubeNum[i, j] == 0)
                        {
                            TubeNum[i, j] = closestTube;
                        }
                    }
                }
            }
        }


        /// <summary>
        /// Solves the fin nodes as one dense linear system of pure conduction, with no convection
        /// term. Each unknown node gets the five-point discrete Laplace equation, with missing grid
        /// neighbours left out, and tube-node temperatures move to the right-hand side. Needs
        /// AssignTWall for State and T. The solution overwrites T at the unknown nodes.
        /// </summary>
        public void ConductionSolver_Matrix(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1)
        {
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int i, j;
            int nRows, nColumns;
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;

            double Hx, Hy;
            Hx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            Hy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;

           

            double hxsqr, hysqr;

            hxsqr = Hx * Hx;
            hysqr = Hy * Hy;

            double xsqrinv, ysqrinv;
            xsqrinv = 1.0 / hxsqr;
            ysqrinv = 1.0 / hysqr;

            // kk is the row of this node's equation, and k is the column of its own unknown. Both
            // equal i·nColumns + j, and the neighbours sit at ±1 and ±nColumns.
            long kk,k;
            int nColumnsm1 = nColumns - 1;
            int nRowsm1 = nRows - 1;

            // Dense storage for every pair of nodes. An 80 × 100 grid has 8000 nodes, so
            // CoefficientMatrix alone holds 64 million doubles, about 512 MB.
            TUnknown = new double[nColumns * nRows];
            CoefficientMatrix = new double[nColumns*nRows, nColumns*nRows];
            Source = new double[nColumns*nRows];
            
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    // Only nodes with State ≥ 0 get an equation; tube nodes, with State −1, keep
                    // an all-zero row.
                    if (State[i, j] >= 0)
                    {
                        kk = i * nColumns + j;
                        k = kk;
                        Source[kk] = 0;
                        if (i == 0 && j == 0)
                        {
                            // The diagonal is minus the sum of 1/h² over the neighbours that exist
                            // in the grid. A corner has one x and one y neighbour. Example with
                            // 4.0e6 in both directions: −8.0e6.
                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv;

                            // A known neighbour (State < 0) moves to the right-hand side as
                            // −T·(1/h²). An unknown neighbour becomes an off-diagonal coefficient
                            // of 1/h².
                            if (State[i + 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i + 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + nColumns] = ysqrinv;
                            }

                            if (State[i, j + 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j + 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + 1] = xsqrinv;
                            }
                        }
                        else if (i == 0 && j == nColumnsm1)
                        {
                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv;

                            if (State[i + 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i + 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + nColumns] = ysqrinv ;
                            }

                            if (State[i, j - 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j - 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - 1] = xsqrinv ;
                            }
                        }
                        else if (i == nRowsm1 && j == nColumnsm1)
                        {
                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv;

                            if (State[i - 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i - 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - nColumns] = ysqrinv;
                            }

                            if (State[i, j - 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j - 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - 1] = xsqrinv;
                            }
                        }
                        else if (i == nRowsm1 && j == 0)
                        {
                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv;

                            if (State[i - 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i - 1, j] * ysqrinv ;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - nColumns] = ysqrinv;
                            }

                            if (State[i, j + 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j + 1] * xsqrinv ;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + 1] =xsqrinv ;
                            }
                        }
                        else if (i == 0 && j != 0 && j != nColumnsm1)
                        {
                            // First-row edge nodes have two x neighbours and one y neighbour, so
                            // the diagonal is −(2/Hx² + 1/Hy²).
                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv - 1 * xsqrinv;

                            if (State[i + 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i + 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + nColumns] = ysqrinv;
                            }

                            if (State[i, j - 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j - 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - 1] = xsqrinv;
                            }

                            if (State[i, j + 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j + 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + 1] = xsqrinv;
                            }
                        }
                        else if (i == nRowsm1 && j != 0 && j != nColumnsm1)
                        {

                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv - 1 * xsqrinv;
                            if (State[i - 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i - 1, j] * ysqrinv;
                            }
                            else
                            {

                                CoefficientMatrix[kk, k - nColumns] = ysqrinv;
                            }

                            if (State[i, j - 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j - 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - 1] = xsqrinv ;
                            }

                            if (State[i, j + 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j + 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + 1] = xsqrinv;
                            }
                        }
                        else if (j == 0 && i != 0 && i != nRowsm1)
                        {

                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv - 1 * ysqrinv;

                            if (State[i - 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i - 1, j] * ysqrinv ;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - nColumns] = ysqrinv;
                            }

                            if (State[i, j + 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j + 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + 1] = xsqrinv ;
                            }


                            if (State[i + 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i + 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + nColumns] = ysqrinv;
                            }
                        }
                        else if (j == nColumnsm1 && i != 0 && i != nRowsm1)
                        {
                            CoefficientMatrix[kk, k] = -1.00*xsqrinv - 1*ysqrinv - 1*ysqrinv;
                            if (State[i - 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1*T[i - 1, j]*ysqrinv ;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - nColumns] = ysqrinv;
                            }

                            if (State[i, j - 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 *T[i, j - 1]* xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - 1] = xsqrinv ;
                            }

                            if (State[i + 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i + 1, j] * ysqrinv ;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + nColumns] = ysqrinv ;
                            }
                        }
                        else
                        {
                            // Interior nodes use all four neighbours, giving a diagonal of −1.6e7
                            // with 4.0e6 in both directions. When all four neighbours are unknown
                            // the row sums to zero, so a uniform temperature satisfies it.
                            CoefficientMatrix[kk, k] = -1.00*xsqrinv - 1.00*xsqrinv - 1*ysqrinv - 1*ysqrinv;
                            if (State[i - 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1*T[i - 1, j]*ysqrinv ;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - nColumns] = ysqrinv ;
                            }

                            if (State[i, j - 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1*T[i, j - 1]* xsqrinv ;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - 1] = xsqrinv ;
                            }

                            if (State[i + 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i + 1, j] * ysqrinv ;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + nColumns] = ysqrinv ;
                            }

                            if (State[i, j + 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1*T[i, j + 1]* xsqrinv ;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + 1] =xsqrinv ;
                            }
                        }
                    }
                }
            }


            // Counts the unknowns; this is the size of the compressed system.
            int newrows = 0;
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    if (State[i, j] >= 0)
                    {
                        newrows = newrows + 1;
                    }
                }
            }

            TUnknownF = new double[newrows];
            CoefficientMatrixF = new double[newrows, newrows];
            SourceF = new double[newrows];

            // Counts the non-zero entries in each row and each column of the full matrix. The
            // compression below keeps a row or column exactly when its count is non-zero.
            double[] rowsum = new double[nRows * nColumns];
            double[] colsum = new double[nColumns * nRows];

            double sum, sum2;
            for (i = 0; i < nRows * nColumns; i++)
            {
                sum = 0.00;
                for (j = 0; j < nColumns * nRows; j++)
                {
                    if (CoefficientMatrix[i, j] != 0)
                    {
                        sum = sum + 1;
                    }
                }
                rowsum[i] = sum;
            }

            for (i = 0; i < nRows * nColumns; i++)
            {
                sum2 = 0.00;
                for (j = 0; j < nColumns * nRows; j++)
                {
                    if (CoefficientMatrix[j, i] != 0)
                    {
                        sum2 = sum2 + 1;
                    }
                }
                colsum[i] = sum2;
            }

            double[,] NewCMatr = new double[newrows, nColumns * nRows];
            int CurRow = 0;
            // Right-hand sides of the unknowns, in row-major order. This order matches the kept
            // rows because row kk belongs to node kk.
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    k = i * nColumns + j;
                    if (State[i, j] >= 0)
                    {
                        SourceF[CurRow] = Source[k];
                        TUnknownF[CurRow] = TUnknown[k];
                        CurRow = CurRow + 1;
                    }
                }
            }

            CurRow = 0;
            // Every unknown row holds its negative diagonal and every other row is empty. The rows
            // kept here are therefore exactly the newrows unknowns, in the same order as SourceF.
            for (j = 0; j < nColumns * nRows; j++)
            {
                if (rowsum[j] != 0)
                {
                    for (k = 0; k < nColumns * nRows; k++)
                    {
                        NewCMatr[CurRow, k] = CoefficientMatrix[j, k];
                    }
                    CurRow = CurRow + 1;
                }
            }

            CurRow = 0;
            // Columns of known nodes never get a coefficient, because their terms went to Source,
            // and each unknown column holds its own diagonal. Exactly newrows columns survive, so
            // CoefficientMatrixF is square and in the same node order.
            for (i = 0; i < nRows * nColumns; i++)
            {
                if (colsum[i] != 0)
                {
                    for (j = 0; j < newrows; j++)
                    {
                        CoefficientMatrixF[j, CurRow] = NewCMatr[j, i];
                    }
                    CurRow = CurRow + 1;
                }
            }
            CurRow = 0;

            // The compressed matrix and right-hand side go to the library routine. The code that
            // follows reads SourceF as the solved temperatures, so it relies on the call leaving
            // the solution in that array.
            MELTEREN.FenreRix.CEEEBLAS BLAS = new MELTEREN.FenreRix.CEEEBLAS();
            int nSolution = BLAS.SolveLU(newrows, newrows, CoefficientMatrixF, SourceF);
            CurRow = 0;

            // Source is reused as scratch. Each kept row receives its solved value in order, and
            // the rows of known nodes get 0.
            for (i = 0; i < nRows * nColumns; i++)
            {
                if (rowsum[i] == 0)
                {
                    Source[i] = 0.00;
                }
                else
                {
                    Source[i] = SourceF[CurRow];
                    CurRow = CurRow + 1;
                }
            }
            CurRow = 0;
            // Only non-zero entries are copied, so tube nodes keep the wall temperatures
            // AssignTWall set. An unknown whose solution is exactly 0 would also leave T
            // unchanged.
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    if (Source[CurRow] != 0)
                    {
                        T[i, j] = Source[CurRow];
                    }
                    CurRow = CurRow + 1;
                }
            }
        }

        /// <summary>
        /// Same assembly and compression as ConductionSolver_Matrix, plus a convection term. Each
        /// unknown node loses heat to the mean air temperature of its segment, using the segment's
        /// AHTC, conductivity 237 and thickness Specs. Tube nodes stay fixed at their wall
        /// temperatures.
        /// </summary>
        public void ConductionSolver_Matrix_TAir(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs)
        {
            // Specs plays the part that lf plays in the iterative solvers: it is the thickness in
            // 2·HTC/(KCopper·Specs).
            double Specs = 0.00022;
            int nXTubes = hxData.TubeFinGeometryData.NColumns;
            int nYTubes = hxData.TubeFinGeometryData.NRows;

            int nRows, nColumns;
            nRows = nYTubes * nYGrid;
            nColumns = nXTubes * nXGrid;
            double KCopper = 237.00;
            double Hx, Hy;
            Hx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            Hy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;

            double hxsqr, hysqr;

            hxsqr = Hx * Hx;
            hysqr = Hy * Hy;

            double xsqrinv, ysqrinv;
            xsqrinv = 1.0 / hxsqr;
            ysqrinv = 1.0 / hysqr;
            long kk,k;
            int nColumnsm1 = nColumns - 1;
            int nRowsm1 = nRows - 1;

            TUnknown = new double[nColumns * nRows];
            CoefficientMatrix = new double[nColumns * nRows, nColumns * nRows];
            Source = new double[nColumns * nRows];
            int i,j;
            int CurTube;
            double HTC, TAir;
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    if (State[i, j] >= 0)
                    {
                        // Unknown nodes carry negative fin tags, so negating the tag gives the
                        // tube whose segment supplies HTC and TAir.
                        CurTube = -1 * TubeNum[i, j];
                        if (tubes[CurTube].Direction == HXTubeDirection.InScreen)
                        {
                            HTC = tubes[CurTube].Segments[(nSegs - FinNum + 1)].AHTC;
                            TAir = 0.5 * (tubes[CurTube].Segments[(nSegs - FinNum + 1)].TAirIn + tubes[CurTube].Segments[(nSegs - FinNum + 1)].TAirOut);
                        }
                        else
                        {
                            HTC = tubes[CurTube].Segments[FinNum].AHTC;
                            TAir = 0.5 * (tubes[CurTube].Segments[FinNum].TAirIn + tubes[CurTube].Segments[FinNum].TAirOut);

                        }   
                        // Convection derivative, added to every diagonal. Example: an AHTC of 50
                        // gives −2 × 50 / (237 × 0.00022) = −100 / 0.05214 ≈ −1918.
                        double dFdT = -2.00 * HTC / (KCopper * Specs);
                        
                        kk = i * nColumns + j;
                        k = kk;
                        // The right-hand side starts at −2·HTC·TAir/(KCopper·Specs), so each row
                        // reads Σ(T_nb − T)/h² − (2·HTC/(KCopper·Specs))(T − TAir) = 0. Known
                        // neighbours are then subtracted as in ConductionSolver_Matrix.
                        Source[kk] = -2.00 * HTC * TAir / (KCopper * Specs);
                        if (i == 0 && j == 0)
                        {
                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv + dFdT;

                            if (State[i + 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i + 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + nColumns] = ysqrinv;
                            }

                            if (State[i, j + 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j + 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + 1] = xsqrinv;
                            }
                        }
                        else if (i == 0 && j == nColumnsm1)
                        {
                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv + dFdT;

                            if (State[i + 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i + 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + nColumns] = ysqrinv;
                            }

                            if (State[i, j - 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j - 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - 1] = xsqrinv;
                            }
                        }
                        else if (i == nRowsm1 && j == nColumnsm1)
                        {
                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv + dFdT;

                            if (State[i - 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i - 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - nColumns] = ysqrinv;
                            }

                            if (State[i, j - 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j - 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - 1] = xsqrinv;
                            }
                        }
                        else if (i == nRowsm1 && j == 0)
                        {
                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv + dFdT;

                            if (State[i - 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i - 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - nColumns] = ysqrinv;
                            }

                            if (State[i, j + 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j + 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + 1] = xsqrinv;
                            }
                        }
                        else if (i == 0 && j != 0 && j != nColumnsm1)
                        {
                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv - 1 * xsqrinv + dFdT;

                            if (State[i + 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i + 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + nColumns] = ysqrinv;
                            }

                            if (State[i, j - 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j - 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - 1] = xsqrinv;
                            }

                            if (State[i, j + 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j + 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + 1] = xsqrinv;
                            }
                        }
                        else if (i == nRowsm1 && j != 0 && j != nColumnsm1)
                        {

                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv - 1 * xsqrinv + dFdT;
                            if (State[i - 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i - 1, j] * ysqrinv;
                            }
                            else
                            {

                                CoefficientMatrix[kk, k - nColumns] = ysqrinv;
                            }

                            if (State[i, j - 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j - 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - 1] = xsqrinv;
                            }

                            if (State[i, j + 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j + 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + 1] = xsqrinv;
                            }
                        }
                        else if (j == 0 && i != 0 && i != nRowsm1)
                        {

                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv - 1 * ysqrinv + dFdT;

                            if (State[i - 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i - 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - nColumns] = ysqrinv;
                            }

                            if (State[i, j + 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j + 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + 1] = xsqrinv;
                            }


                            if (State[i + 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i + 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + nColumns] = ysqrinv;
                            }
                        }
                        else if (j == nColumnsm1 && i != 0 && i != nRowsm1)
                        {
                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1 * ysqrinv - 1 * ysqrinv + dFdT;
                            if (State[i - 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i - 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - nColumns] = ysqrinv;
                            }

                            if (State[i, j - 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j - 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - 1] = xsqrinv;
                            }

                            if (State[i + 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i + 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + nColumns] = ysqrinv;
                            }
                        }
                        else
                        {
                            // Example interior diagonal with 4.0e6 both ways and dFdT ≈ −1918:
                            // −1.6e7 − 1918. With a positive AHTC, this extra negative term makes
                            // every unknown row strictly diagonally dominant.
                            CoefficientMatrix[kk, k] = -1.00 * xsqrinv - 1.00 * xsqrinv - 1 * ysqrinv - 1 * ysqrinv + dFdT;
                            if (State[i - 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i - 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - nColumns] = ysqrinv;
                            }

                            if (State[i, j - 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j - 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k - 1] = xsqrinv;
                            }

                            if (State[i + 1, j] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i + 1, j] * ysqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + nColumns] = ysqrinv;
                            }

                            if (State[i, j + 1] < 0)
                            {
                                Source[kk] = Source[kk] + -1 * T[i, j + 1] * xsqrinv;
                            }
                            else
                            {
                                CoefficientMatrix[kk, k + 1] = xsqrinv;
                            }
                        }
                    }
                }
            }



            // Compression, solve and copy-back follow ConductionSolver_Matrix step for step, with
            // rowsum2 holding the row counts.
            int newrows = 0;
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    if (State[i, j] >= 0)
                    {
                        newrows = newrows + 1;
                    }
                }
            }

            TUnknownF = new double[newrows];
            CoefficientMatrixF = new double[newrows, newrows];
            SourceF = new double[newrows];

            double[] rowsum2 = new double[nRows * nColumns];
            double[] colsum = new double[nColumns * nRows];

            double sum, sum2;
            for (i = 0; i < nRows * nColumns; i++)
            {
                sum = 0.00;
                for (j = 0; j < nColumns * nRows; j++)
                {
                    if (CoefficientMatrix[i, j] != 0)
                    {
                        sum = sum + 1;
                    }
                }
                rowsum2[i] = sum;
            }

            for (i = 0; i < nRows * nColumns; i++)
            {
                sum2 = 0.00;
                for (j = 0; j < nColumns * nRows; j++)
                {
                    if (CoefficientMatrix[j, i] != 0)
                    {
                        sum2 = sum2 + 1;
                    }
                }
                colsum[i] = sum2;
            }

            double[,] NewCMatr = new double[newrows, nColumns * nRows];
            int CurRow = 0;
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    k = i * nColumns + j;
                    if (State[i, j] >= 0)
                    {
                        SourceF[CurRow] = Source[k];
                        TUnknownF[CurRow] = TUnknown[k];
                        CurRow = CurRow + 1;
                    }
                }
            }

            CurRow = 0;
            for (j = 0; j < nColumns * nRows; j++)
            {
                if (rowsum2[j] != 0)
                {
                    for (k = 0; k < nColumns * nRows; k++)
                    {
                        NewCMatr[CurRow, k] = CoefficientMatrix[j, k];
                    }
                    CurRow = CurRow + 1;
                }
            }

            CurRow = 0;
            for (i = 0; i < nRows * nColumns; i++)
            {
                if (colsum[i] != 0)
                {
                    for (j = 0; j < newrows; j++)
                    {
                        CoefficientMatrixF[j, CurRow] = NewCMatr[j, i];
                    }
                    CurRow = CurRow + 1;
                }
            }
            CurRow = 0;

            MELTEREN.FenreRix.CEEEBLAS BLAS = new MELTEREN.FenreRix.CEEEBLAS();
            int nSolution = BLAS.SolveLU(newrows, newrows, CoefficientMatrixF, SourceF);
            CurRow = 0;

            for (i = 0; i < nRows * nColumns; i++)
            {
                if (rowsum2[i] == 0)
                {
                    Source[i] = 0.00;
                }
                else
                {
                    Source[i] = SourceF[CurRow];
                    CurRow = CurRow + 1;
                }
            }
            CurRow = 0;
            for (i = 0; i < nRows; i++)
            {
                for (j = 0; j < nColumns; j++)
                {
                    if (Source[CurRow] != 0)
                    {
                        T[i, j] = Source[CurRow];
                    }
                    CurRow = CurRow + 1;
                }
            }
        }
    }
}
